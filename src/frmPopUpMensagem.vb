''' <summary>
''' Shows a message popup that slides down from above the screen top, holds still, slides back up,
''' then raises TempoEsgotado and closes itself. Ordem and Imagem must be set before Load, which
''' uses them for the resting position and the image index. Load picks the sliding timer when the OS
''' major version is 5 or more. Otherwise it places the form directly and uses a second timer that
''' only raises the event and closes.
''' </summary>
Public Class frmPopUpMensagem

    Private TamanhoTelaX As Integer
    Private TamanhoTelaY As Integer
    Private TamanhoBarraTarefasHeight As Integer
    Private TamanhoBarraTarefasWidth As Integer
    Private varImagem As Integer
    Private yInicial As Integer
    Private yFinal As Integer
    Public Contador As Integer = 0
    Private varOrdem As Integer = 0

    '-------------------------------------------------------------------------------
    'Eventos
    '-------------------------------------------------------------------------------
    Public Event TempoEsgotado()


    '-------------------------------------------------------------------------------
    'Propriedades
    '-------------------------------------------------------------------------------
    Public Property Mensagem() As String
        Get
            Return labMensagem.Text
        End Get

        Set(ByVal sMensagem As String)
            labMensagem.Text = sMensagem
        End Set
    End Property


    Public Property Imagem() As Integer
        Get
            Return varImagem
        End Get
        Set(ByVal sImage As Integer)
            varImagem = sImage
        End Set
    End Property


    Public Property Ordem() As Integer
        Get
            Return varOrdem
        End Get
        Set(ByVal sOrdem As Integer)
            varOrdem = sOrdem
        End Set
    End Property


    Private Sub tmrPopUpMensagem_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPopUpMensagem.Tick

        Contador += 1

        ' Past tick 200 the slide-in, hold and slide-out cycle is over.
        If Contador > 200 Then
            tmrPopUpMensagem.Enabled = False
            RaiseEvent TempoEsgotado()
            Me.Close()
        End If

        If Contador <= 20 Then
            ' Ticks 1 to 20 move the form linearly from yInicial to yFinal; e.g. with Height 100
            ' and Ordem 1, tick 10 gives -100 + 200/20*10 = 0.
            Me.Top = CInt(yInicial + ((yFinal - yInicial) / 20 * Contador))
        End If

        If Contador > 180 Then
            ' Ticks 181 to 200 mirror the slide-in, so tick 190 returns to the tick-10 position
            ' and tick 200 reaches yInicial again.
            Me.Top = CInt(yInicial + ((yFinal - yInicial) / 20 * (200 - Contador)))
        End If

        Application.DoEvents()
    End Sub

    Private Sub tmrPopUpMensagem1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPopUpMensagem1.Tick

        tmrPopUpMensagem1.Enabled = False
        RaiseEvent TempoEsgotado()
        Me.Close()

    End Sub

    Private Sub frmPopUpMensagem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Ordem stacks popups one form height apart, so Ordem 0 rests at the screen top.
        yFinal = varOrdem * Me.Height
        yInicial = -Me.Height
        Me.Top = -Me.Height
        Me.Left = 10

        picPopUp.Image = imlLumini.Images.Item(varImagem)

        If (System.Environment.OSVersion.Version.Major >= 5) Then
            '5.0 Indica Win2000  5.1 indica WinXp
            tmrPopUpMensagem.Enabled = True
        Else
            Me.Top = yFinal
            tmrPopUpMensagem1.Enabled = True
        End If


    End Sub
End Class
