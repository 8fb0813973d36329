Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' What the tests share: starting frmMonitor as the program does, and answering the dialogs and
''' message boxes it opens from a timer on the test's own thread.
''' </summary>
Module Apoio

    ''' <summary>
    ''' Text of the last message box answered by ResponderMensagem.
    ''' </summary>
    Public UltimaMensagem As String

    ''' <summary>
    ''' Starts frmMonitor with empty settings and, unless Idioma is 0, the language already chosen.
    ''' </summary>
    Public Function IniciaMonitor(Optional ByVal Idioma As Integer = 3) As frmMonitor
        Try
            DeleteSetting("Power NT")
        Catch
        End Try
        ' Windows always has this key; Mono's registry gets it here, as from the start script.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run").Close()
        If Idioma <> 0 Then SaveSetting("Power NT", "Configuracoes", "IdiomaPortugues1Spanol2English3", Idioma)
        Return MostraMonitor()
    End Function

    Public Function MostraMonitor() As frmMonitor
        flagFormInterfaceExiste = False
        flagFechar = False
        Dim Monitor As New frmMonitor
        Monitor.Show()
        Return Monitor
    End Function

    Public Sub Encerra(ByVal Monitor As frmMonitor)
        If flagFormInterfaceExiste Then Monitor.frmInterface1.Close()
        Monitor.tmrPrincipal.Enabled = False
        Monitor.nfiPrincipal.Visible = False
        Monitor.Close()
        Monitor.Dispose()
    End Sub

    ''' <summary>
    ''' Runs Acao on the next form of type T that is shown. The returned timer may be stopped to
    ''' give up waiting.
    ''' </summary>
    Public Function Responder(Of T As Form)(ByVal Acao As Action(Of T)) As Timer
        Dim Relogio As New Timer With {.Interval = 100}
        AddHandler Relogio.Tick,
            Sub()
                For Each Janela As Form In Application.OpenForms
                    If TypeOf Janela Is T AndAlso Janela.Visible Then
                        Relogio.Stop()
                        Acao(DirectCast(CObj(Janela), T))
                        Exit For
                    End If
                Next
            End Sub
        Relogio.Start()
        Return Relogio
    End Function

    ''' <summary>
    ''' Answers the next message box with the button that gives Resposta, keeping its text in
    ''' UltimaMensagem.
    ''' </summary>
    Public Function ResponderMensagem(ByVal Resposta As DialogResult) As Timer
        Dim Tipo As Type = GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic)
        UltimaMensagem = Nothing
        Dim Relogio As New Timer With {.Interval = 100}
        AddHandler Relogio.Tick,
            Sub()
                For Each Janela As Form In Application.OpenForms
                    If Janela.GetType() Is Tipo AndAlso Janela.Visible Then
                        Relogio.Stop()
                        UltimaMensagem = Tipo.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Janela)
                        For Each Botao As Button In Tipo.GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Janela)
                            If Botao IsNot Nothing AndAlso Botao.DialogResult = Resposta Then Botao.PerformClick()
                        Next
                        Exit For
                    End If
                Next
            End Sub
        Relogio.Start()
        Return Relogio
    End Function

    ''' <summary>
    ''' Clicks a toolbar button the way the toolbar itself reports a click.
    ''' </summary>
    Public Sub ClicaBarra(ByVal Janela As frmInterface, ByVal Botao As ToolBarButton)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Janela.tlbPrincipal, {New ToolBarButtonClickEventArgs(Botao)})
    End Sub

End Module
