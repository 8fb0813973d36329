''' <summary>
''' Line chart of the last samples, newest (index 0) at the right edge. Mostrar picks the series:
''' 1 input and output voltage (two lines), 2 load, 3 battery, 4 frequency, 5 temperature; any
''' other value draws only the frame. The scale runs from 0 to the largest sample shown.
''' </summary>
Public Class ctrGraficos

    ''' <summary>
    ''' Stays 0 until it is set, so a new chart draws only its frame.
    ''' </summary>
    Private varMostrar As Integer

    ''' <summary>
    ''' Index 0 is the newest sample. The setters keep the caller's array reference, so later
    ''' changes to that array appear on the next paint.
    ''' </summary>
    Private varTensaoEntrada() As Long
    Private varTensaoSaida() As Long
    Private varCarga() As Long
    Private varFrequencia() As Long
    Private varPorcentagemBateria() As Long
    Private varTemperatura() As Long

    ''' <summary>
    ''' Drawn in the top 20 px band, in the colour of the matching series.
    ''' </summary>
    Private varTensaoEntradaNome As String
    Private varTensaoSaidaNome As String
    Private varCargaNome As String
    Private varFrequenciaNome As String
    Private varPorcentagemBateriaNome As String
    Private varTemperaturaNome As String

    ''' <summary>
    ''' All five colours start as the Color default until they are set.
    ''' </summary>
    Private varCorBorda As Color
    Private varCorEscala As Color
    Private varCorFundo As Color
    Private varCorGrafico1 As Color
    Private varCorGrafico2 As Color

    Public Property Mostrar As Integer
        Get
            Return varMostrar
        End Get
        Set(value As Integer)
            varMostrar = value
        End Set
    End Property

    Public Property TensaoEntrada As Long()
        Get
            Return varTensaoEntrada
        End Get
        Set(value As Long())
            varTensaoEntrada = value
        End Set
    End Property

    Public Property TensaoSaida As Long()
        Get
            Return varTensaoSaida
        End Get
        Set(value As Long())
            varTensaoSaida = value
        End Set
    End Property

    Public Property Carga As Long()
        Get
            Return varCarga
        End Get
        Set(value As Long())
            varCarga = value
        End Set
    End Property

    Public Property Frequencia As Long()
        Get
            Return varFrequencia
        End Get
        Set(value As Long())
            varFrequencia = value
        End Set
    End Property

    Public Property PorcentagemBateria As Long()
        Get
            Return varPorcentagemBateria
        End Get
        Set(value As Long())
            varPorcentagemBateria = value
        End Set
    End Property

    Public Property Temperatura As Long()
        Get
            Return varTemperatura
        End Get
        Set(value As Long())
            varTemperatura = value
        End Set
    End Property

    Public Property TensaoEntradaNome As String
        Get
            Return varTensaoEntradaNome
        End Get
        Set(value As String)
            varTensaoEntradaNome = value
        End Set
    End Property

    Public Property TensaoSaidaNome As String
        Get
            Return varTensaoSaidaNome
        End Get
        Set(value As String)
            varTensaoSaidaNome = value
        End Set
    End Property

    Public Property CargaNome As String
        Get
            Return varCargaNome
        End Get
        Set(value As String)
            varCargaNome = value
        End Set
    End Property

    Public Property FrequenciaNome As String
        Get
            Return varFrequenciaNome
        End Get
        Set(value As String)
            varFrequenciaNome = value
        End Set
    End Property

    Public Property PorcentagemBateriaNome As String
        Get
            Return varPorcentagemBateriaNome
        End Get
        Set(value As String)
            varPorcentagemBateriaNome = value
        End Set
    End Property

    Public Property TemperaturaNome As String
        Get
            Return varTemperaturaNome
        End Get
        Set(value As String)
            varTemperaturaNome = value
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

    Public Property CorEscala As Color
        Get
            Return varCorEscala
        End Get
        Set(value As Color)
            varCorEscala = value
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

    Public Property CorGrafico1 As Color
        Get
            Return varCorGrafico1
        End Get
        Set(value As Color)
            varCorGrafico1 = value
        End Set
    End Property

    Public Property CorGrafico2 As Color
        Get
            Return varCorGrafico2
        End Get
        Set(value As Color)
            varCorGrafico2 = value
        End Set
    End Property

    ''' <summary>
    ''' Every paint redraws the whole control from the stored arrays. Nothing is kept between
    ''' paints.
    ''' </summary>
    Private Sub Graficos_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = e.Graphics

        g.FillRectangle(New SolidBrush(varCorFundo), 0, 0, Me.Width - 1, Me.Height - 1)
        ' The 3 px border is drawn over the filled background.
        g.DrawRectangle(New Pen(varCorBorda, 3), 0, 0, Me.Width - 1, Me.Height - 1)

        Dim Serie1() As Long = Nothing
        Dim Serie2() As Long = Nothing
        Dim Nome1 As String = Nothing
        Dim Nome2 As String = Nothing
        Select Case varMostrar
            Case 1
                Serie1 = varTensaoEntrada : Nome1 = varTensaoEntradaNome
                Serie2 = varTensaoSaida : Nome2 = varTensaoSaidaNome
            Case 2 : Serie1 = varCarga : Nome1 = varCargaNome
            Case 3 : Serie1 = varPorcentagemBateria : Nome1 = varPorcentagemBateriaNome
            Case 4 : Serie1 = varFrequencia : Nome1 = varFrequenciaNome
            Case 5 : Serie1 = varTemperatura : Nome1 = varTemperaturaNome
        End Select
        ' Leaves only the frame when Mostrar is outside 1 to 5, or when the selected array was
        ' never set.
        If Serie1 Is Nothing Then Exit Sub

        ' The plot area leaves 35 px at the left for the scale and 20 px at the top for the names.
        Dim Esquerda As Integer = 35
        ' Plot size example: a 300 x 200 control gives Largura 260 and Altura 170. The plot then
        ' runs from x 35 to 295 and from y 20 to 190.
        Dim Topo As Integer = 20
        Dim Largura As Integer = Me.Width - Esquerda - 5
        Dim Altura As Integer = Me.Height - Topo - 10

        ' The top of the scale is the largest sample shown, rounded up to a multiple of 10.
        Dim Maximo As Long = 10
        ' Starting at 10 keeps the scale at least 0 to 10. A series of only zeros therefore still
        ' divides by a nonzero Maximo in DesenhaSerie.
        For Each Valor As Long In Serie1
            If Valor > Maximo Then Maximo = Valor
        Next
        ' With two series, both share one scale so the lines can be compared.
        If Serie2 IsNot Nothing Then
            For Each Valor As Long In Serie2
                If Valor > Maximo Then Maximo = Valor
            Next
        End If
        ' The / gives a Double. A peak of 127 gives 12.7, rounds up to 13, and becomes 130, while
        ' 120 stays 120.
        Maximo = Math.Ceiling(Maximo / 10) * 10

        Dim penEscala As New Pen(varCorEscala, 1)
        Dim fontEscala As New Font("Arial", 7)
        Dim brushEscala As New SolidBrush(varCorEscala)
        ' Five grid lines at 0, 1/4, 1/2, 3/4 and all of Maximo. With Topo 20, Altura 160 and
        ' Maximo 120, they sit at y 180, 140, 100, 60 and 20, labelled 0, 30, 60, 90 and 120.
        For i = 0 To 4
            Dim y As Integer = Topo + Altura - CInt(Altura * i / 4)
            g.DrawLine(penEscala, Esquerda, y, Esquerda + Largura, y)
            ' Labels are drawn at x 2 inside the left margin, 6 px above their line so the 7 pt
            ' text is centred on it.
            g.DrawString(FormatNumber(Maximo * i / 4, 0), fontEscala, brushEscala, 2, y - 6)
        Next

        DesenhaSerie(g, Serie1, varCorGrafico1, Esquerda, Topo, Largura, Altura, Maximo)
        ' The first name starts at the left of the plot and the second at its middle, so the two
        ' do not overlap.
        g.DrawString(Nome1, New Font("Verdana", 8, FontStyle.Bold), New SolidBrush(varCorGrafico1), Esquerda, 4)
        If Serie2 IsNot Nothing Then
            DesenhaSerie(g, Serie2, varCorGrafico2, Esquerda, Topo, Largura, Altura, Maximo)
            g.DrawString(Nome2, New Font("Verdana", 8, FontStyle.Bold), New SolidBrush(varCorGrafico2), Esquerda + Largura \ 2, 4)
        End If
    End Sub

    ''' <summary>
    ''' Sample i is drawn i steps left of the right edge, so the oldest sample sits at the left.
    ''' </summary>
    Private Sub DesenhaSerie(ByVal g As Graphics, ByVal Serie() As Long, ByVal Cor As Color, ByVal Esquerda As Integer, ByVal Topo As Integer, ByVal Largura As Integer, ByVal Altura As Integer, ByVal Maximo As Long)
        ' DrawLines needs at least two points, and a single sample would make the divisor Length -
        ' 1 zero.
        If Serie Is Nothing OrElse Serie.Length < 2 Then Exit Sub
        Dim Pontos(Serie.Length - 1) As Point
        For i = 0 To Serie.Length - 1
            ' Samples are spread over the full width whatever their count. With Largura 260 and 14
            ' samples, sample 1 sits 20 px left of the right edge at x 275. With Altura 160 and
            ' Maximo 120, a value of 90 gives y = 20 + 160 - 120 = 60.
            Pontos(i) = New Point(Esquerda + Largura - CInt(Largura * i / (Serie.Length - 1)), Topo + Altura - CInt(Altura * Serie(i) / Maximo))
        Next
        g.DrawLines(New Pen(Cor, 1), Pontos)
    End Sub

End Class
