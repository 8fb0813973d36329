''' <summary>
''' Draws a 90-degree dial gauge made of coloured scale bands, minor and major ticks with labels, a
''' needle, and the value and unit as text. The dial is drawn at fixed pixel positions around a
''' pivot at (80, 100), and only the background and border follow Width and Height. The properties
''' only store settings, and only Valor repaints, so other changes appear at the next paint.
''' Gauge_Paint turns each scale value into its fraction of the EscalaInicio to EscalaFim span, then
''' into an angle from 45 degrees left of vertical (scale start) to 45 degrees right (scale end).
''' </summary>
Public Class ctrGauge

    ''' <summary>
    ''' Scale bounds in the same units as Valor. EscalaFim may be below EscalaInicio, which gives a
    ''' reversed scale, and equal bounds are reset to 0-100 on paint.
    ''' </summary>
    Private varEscalaInicio As Double
    Private varEscalaFim As Double
    Private varValor As Double

    Private varCorPonteiro As Color = Color.Black
    Private varWidthPonteiro As Integer
    Private varCorBorda As Color
    Private varCorFundo As Color

    ''' <summary>
    ''' Bands drawn as arcs. Each item must be a RegioesEscala, or the typed For Each in Gauge_Paint
    ''' fails on the cast, and the collection must not be Nothing when painting.
    ''' </summary>
    Private varRegioesEscala As New Collection

    ''' <summary>
    ''' Distance between major ticks in scale units, with its sign ignored; 0 draws no major ticks
    ''' or labels.
    ''' </summary>
    Private varDivisaoPrincipal As Double
    Private varDivisaoPrincipalCor As Color

    ''' <summary>
    ''' Distance between minor ticks in scale units, with its sign ignored; 0 draws none.
    ''' </summary>
    Private varDivisaoSecundaria As Double
    Private varDivisaoSecundariaCor As Color

    Private varUnidadeDeMedida As String

    ''' <summary>
    ''' Decimal places passed to FormatNumber, for the tick labels here and for the printed value
    ''' below; 0 shows whole numbers.
    ''' </summary>
    Private varCasasDecimaisEscala As Integer = 0
    Private varCasasDecimaisValor As Integer = 0

    Public Property EscalaInicio As Double
        Get
            Return varEscalaInicio
        End Get
        Set(value As Double)
            varEscalaInicio = value
        End Set
    End Property

    Public Property EscalaFim As Double
        Get
            Return varEscalaFim
        End Get
        Set(value As Double)
            varEscalaFim = value
        End Set
    End Property

    Public Property Valor As Double
        Get
            Return varValor
        End Get
        Set(value As Double)
            ' Refresh invalidates and redraws at once, so the needle and printed value follow each
            ' assignment.
            varValor = value
            Me.Refresh()
        End Set
    End Property

    Public Property CorBorda As Color
        Get
            Return varCorBorda
        End Get
        Set(value As Color)
            varCorBorda = value
        End Set
    End Property

    Public Property CorFundo As Color
        Get
            Return varCorFundo
        End Get
        Set(value As Color)
            varCorFundo = value
        End Set
    End Property

    Public Property RegioesEscala As Collection
        Get
            Return varRegioesEscala
        End Get
        Set(value As Collection)
            ' Only the reference is stored, so later edits to the same Collection show at the next
            ' paint.
            varRegioesEscala = value
        End Set
    End Property

    Public Property CorPonteiro As Color
        Get
            Return varCorPonteiro
        End Get
        Set(value As Color)
            varCorPonteiro = value
        End Set
    End Property

    Public Property WidthPonteiro As Integer
        Get
            Return varWidthPonteiro
        End Get
        Set(value As Integer)
            varWidthPonteiro = value
        End Set
    End Property

    Public Property DivisaoPrincipal As Double
        Get
            Return varDivisaoPrincipal
        End Get
        Set(value As Double)
            varDivisaoPrincipal = value
        End Set
    End Property

    Public Property DivisaoPrincipalCor As Color
        Get
            Return varDivisaoPrincipalCor
        End Get
        Set(value As Color)
            varDivisaoPrincipalCor = value
        End Set
    End Property

    Public Property DivisaoSecundaria As Double
        Get
            Return varDivisaoSecundaria
        End Get
        Set(value As Double)
            varDivisaoSecundaria = value
        End Set
    End Property

    Public Property DivisaoSecundariaCor As Color
        Get
            Return varDivisaoSecundariaCor
        End Get
        Set(value As Color)
            varDivisaoSecundariaCor = value
        End Set
    End Property

    Public Property UnidadeDeMedida As String
        Get
            Return varUnidadeDeMedida
        End Get
        Set(value As String)
            varUnidadeDeMedida = value
        End Set
    End Property

    Public Property CasasDecimaisEscala As Integer
        Get
            Return varCasasDecimaisEscala
        End Get
        Set(value As Integer)
            varCasasDecimaisEscala = value
        End Set
    End Property

    Public Property CasasDecimaisValor As Integer
        Get
            Return varCasasDecimaisValor
        End Get
        Set(value As Integer)
            varCasasDecimaisValor = value
        End Set
    End Property

    Private Sub Gauge_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = e.Graphics

        If varEscalaFim = varEscalaInicio Then
            ' An empty span would divide by zero in the bands, divisions and percent below. These
            ' fields are overwritten, so later paints and the getters report 0-100.
            varEscalaFim = 100
            varEscalaInicio = 0
        End If

        ' The background and border use the control's size, while everything drawn after them uses
        ' fixed coordinates.
        Dim recFundo As New RectangleF(0, 0, Me.Width - 1I, Me.Height - 1I)
        Dim backBrush As New SolidBrush(varCorFundo)
        g.FillRectangle(backBrush, recFundo)

        Dim penBorda As New Pen(varCorBorda, 3)
        Dim rec As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        g.DrawRectangle(penBorda, rec)

            Dim fontUnidadeDeMedida As New Font("Verdana", 10, FontStyle.Bold)
            Dim drawBrushUnidadeDeMedida As New SolidBrush(Color.Black)
            ' The unit is printed at a fixed point to the right of the pivot.
            g.DrawString(varUnidadeDeMedida, fontUnidadeDeMedida, drawBrushUnidadeDeMedida, 120.0F, 90.0F)

            'Regioes de escala
            Dim regiaoEscala As New RegioesEscala
            For Each regiaoEscala In varRegioesEscala

                Dim regiaoEscalaPen = New Pen(regiaoEscala.Cor, 5)

                ' Band ends become GDI+ angles: the scale start maps to 135 degrees and the end to
                ' 45. On a 0-100 scale a band from 50 to 100 gives BL = 90 and TR = 45, each
                ' rounded into Integer.
                Dim graduacaoBL As Integer = 135 - ((regiaoEscala.Inicio - varEscalaInicio) / (varEscalaFim - varEscalaInicio)) * 90
                Dim graduacaoTR As Integer = 135 - ((regiaoEscala.Fim - varEscalaInicio) / (varEscalaFim - varEscalaInicio)) * 90

            ' GDI+ counts angles clockwise from the x-axis, so -90 is the top, and the sweep of
            ' -(45 - 90) = 45 runs clockwise toward the upper right. The ellipse box is centred at
            ' (80, 102.5), near the tick pivot.
            g.DrawArc(regiaoEscalaPen, 15, 30, 130, 145, 0 - graduacaoBL, 0 - (graduacaoTR - graduacaoBL))


            Next

            'Divisao de escala secundaria
            Dim divisaoEscalaSecundariaPen = New Pen(varDivisaoSecundariaCor, 1)

            If varDivisaoSecundaria <> 0 Then

                ' Step as a percent of the scale. Divisions of 5 on a 0-50 scale give 10, so ticks
                ' fall at 0, 10 ... 100; on a reversed scale the step stays positive.
                Dim intervaloO2 As Single = Math.Abs((varDivisaoSecundaria / (varEscalaFim - varEscalaInicio)) * 100)
                Dim i2 As Single = 0
                ' Walks from 0 up to 100 percent of the scale in steps of intervaloO2, drawing one
                ' minor tick per step.
                Do While intervaloO2 >= 0 And i2 <= 100 Or intervaloO2 < 0 And i2 >= 100
                    ' The percent becomes an angle from vertical of (i2*45/100 - 22.5)*2 degrees,
                    ' so 0 gives -45, 50 gives 0 and 100 gives +45. Sine gives x and cosine the
                    ' upward y about the pivot (80, 100), and minor ticks run from radius 80 in to
                    ' 75.
                    Dim igrauO2 As Integer = 80 + CInt(80 * Math.Sin((i2 * 45 / 100 - 22.5) * 2 * Math.PI / 180))
                    Dim jgrauO2 As Integer = 100 - CInt(80 * Math.Cos((i2 * 45 / 100 - 22.5) * 2 * Math.PI / 180))

                    Dim iO2 As Integer = 80 + CInt(75 * Math.Sin((i2 * 45 / 100 - 22.5) * 2 * Math.PI / 180))
                    Dim jO2 As Integer = 100 - CInt(75 * Math.Cos((i2 * 45 / 100 - 22.5) * 2 * Math.PI / 180))
                    g.DrawLine(divisaoEscalaSecundariaPen, igrauO2, jgrauO2, iO2, jO2)
                    i2 += intervaloO2
                Loop
            End If

            'Divisao de escala principal
            Dim divisaoEscalaPrincipalPen = New Pen(varDivisaoPrincipalCor, 1)
        Dim fonteDivisaoPrincipal As Font

        If varDivisaoPrincipal <> 0 Then
                Dim i As Single = 0
                Do While i <= 100
                    ' Major ticks use the same angle mapping but start at radius 85, so they reach
                    ' 5 pixels beyond the minor ticks.
                    Dim igrau As Integer = 80 + CInt(85 * Math.Sin((i * 45 / 100 - 22.5) * 2 * Math.PI / 180))
                    Dim jgrau As Integer = 100 - CInt(85 * Math.Cos((i * 45 / 100 - 22.5) * 2 * Math.PI / 180))

                    Dim iO2 As Integer = 80 + CInt(75 * Math.Sin((i * 45 / 100 - 22.5) * 2 * Math.PI / 180))
                    Dim jO2 As Integer = 100 - CInt(75 * Math.Cos((i * 45 / 100 - 22.5) * 2 * Math.PI / 180))

                    g.DrawLine(divisaoEscalaPrincipalPen, igrau, jgrau, iO2, jO2)

                    fonteDivisaoPrincipal = New Font("Arial", 7)
                    Dim drawBrush = New SolidBrush(Color.Black)

                    Dim vetorX As Integer
                    ' Labels right of the pivot shift 4 pixels left, those at or left of it shift
                    ' 10, and all sit 10 pixels above the tick's outer end.
                    If igrau > 80 Then
                        vetorX = -4
                    Else
                        vetorX = -10
                    End If

                    ' Converts the percent back to scale units; on a 0-200 scale, i = 25 reads
                    ' 25*200/100 + 0 = 50.
                    g.DrawString(FormatNumber(i * (varEscalaFim - varEscalaInicio) / 100 + varEscalaInicio, varCasasDecimaisEscala).ToString, fonteDivisaoPrincipal, drawBrush, igrau + vetorX, jgrau - 10)
                    ' Steps by the major division as a percent of the span, with the sign dropped;
                    ' 50 on a 0-200 scale gives 25, so the labels read 0, 50, 100, 150, 200.
                    i = i + Math.Abs(varDivisaoPrincipal / (varEscalaFim - varEscalaInicio) * 100)
                Loop
            End If

        'Escala

        Dim percent As Integer = ((varValor - varEscalaInicio) / (varEscalaFim - varEscalaInicio)) * 100

            ' percent is the value's share of the span, rounded into Integer. Values outside the
            ' scale pin the needle to the nearer end.
            If percent < 0 Then
                percent = 0
            End If

            If percent > 100 Then
                percent = 100
            End If

            ' The needle pen's width comes from WidthPonteiro and its colour from CorPonteiro.
            Dim penPonteiro As Pen = New Pen(varCorPonteiro, varWidthPonteiro)

            Dim x1 As Integer = 80
            Dim y1 As Integer = 100

            ' The needle tip sits on radius 80 with the tick angle mapping. On a 0-200 scale,
            ' Valor 50 gives percent 25 and an angle of -22.5 degrees, so x = 80 + CInt(-30.6) =
            ' 49 and y = 100 - CInt(73.9) = 26.
            Dim x As Integer = 80 + CInt(80 * Math.Sin((percent * 45 / 100 - 22.5) * 2 * Math.PI / 180))
            Dim y As Integer = 100 - CInt(80 * Math.Cos((percent * 45 / 100 - 22.5) * 2 * Math.PI / 180))

            g.DrawLine(penPonteiro, x1, y1, x, y)

        Dim fontValor As Font = New Font("Verdana", 10, FontStyle.Bold)
            Dim drawBrushValor As SolidBrush = New SolidBrush(Color.Black)

            ' The value is printed unclamped, left of the pivot, so it still shows readings beyond
            ' the scale where the needle stops at an end.
            g.DrawString(FormatNumber(varValor, varCasasDecimaisValor), fontValor, drawBrushValor, 10.0F, 90.0F)


    End Sub


End Class

''' <summary>
''' One coloured band, drawn as a 5-pixel arc from Inicio to Fim in scale units. The Integer fields
''' cannot hold fractional bounds.
''' </summary>
Public Class RegioesEscala
    Public Inicio As Integer
    Public Fim As Integer
    Public Cor As Color
End Class
