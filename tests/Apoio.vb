Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' What the tests share: starting frmMonitor as the program does, the UPS simulator of stubs/, and
''' answering the dialogs and message boxes the program opens from a timer on the test's thread.
''' </summary>
Module Apoio

    ''' <summary>
    ''' Text of the last message box answered by ResponderMensagem.
    ''' </summary>
    Public UltimaMensagem As String

    ''' <summary>
    ''' Starts frmMonitor with empty settings but for the language (none when Idioma is 0), the
    ''' communication type and the port.
    ''' </summary>
    Public Function IniciaMonitor(Optional ByVal Idioma As Integer = 3, Optional ByVal Modo As Integer = 0, Optional ByVal Porta As Integer = 1, Optional ByVal Configuracoes As String = "") As frmMonitor
        Try
            DeleteSetting("Power NT")
        Catch
        End Try
        ' Windows always has this key; Mono's registry gets it here, as from the start script.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run").Close()
        If Idioma <> 0 Then SaveSetting("Power NT", "Configuracoes", "IdiomaPortugues1Spanol2English3", Idioma)
        SaveSetting("Power NT", "Configuracoes", "USB0TrueSerial1Standard2", Modo)
        SaveSetting("Power NT", "Configuracoes", "PortaSerial", Porta)
        ' More settings as "Section/Key=Value;...".
        For Each Item In Configuracoes.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim Partes = Item.Split({"/"c, "="c}, 3)
            SaveSetting("Power NT", Partes(0), Partes(1), Partes(2))
        Next
        Return MostraMonitor()
    End Function

    ''' <summary>
    ''' Starts frmMonitor as a new process of the program would: the shared flags start over.
    ''' </summary>
    Public Function MostraMonitor() As frmMonitor
        flagFormInterfaceExiste = False
        flagFechar = False
        flagPararTimer = False
        StatusComunicacaoOk = False : StatusLastComunicacaoOk = False : ContagemFalhaComunicacao = 0
        StatusUtilityFail = False : StatusLastUtilityFail = False
        StatusBateriaBaixa = False : StatusLastBateriaBaixa = False
        StatusTesteEmProgresso = False : StatusLastTesteEmProgresso = False
        StatusBeepLigado = False : StatusLastBeepLigado = False
        StatusBypassBoostBuckActive = False : StatusLastBypassBoostBuckActive = False
        StatusFalhaUPS = False : StatusLastFalhaUPS = False
        ContagemParaDesligamento = False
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
    ''' Pumps the program's messages until Condicao holds or Segundos pass; returns Condicao.
    ''' </summary>
    Public Function Aguarda(ByVal Condicao As Func(Of Boolean), ByVal Segundos As Integer) As Boolean
        Dim Limite = Now.AddSeconds(Segundos)
        Do Until Condicao() OrElse Now > Limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return Condicao()
    End Function

    ''' <summary>
    ''' Starts the UPS simulator with a fresh state in the working folder, where the program opens
    ''' COM ports and the stand-ins look for their files, and waits until it is published.
    ''' </summary>
    Public Function IniciaNobreak(ByVal Modo As String, Optional ByVal Porta As Integer = 1) As Process
        IO.File.Delete("nobreak.ini")
        Dim Nobreak = Process.Start(New ProcessStartInfo("python3", Environment.GetEnvironmentVariable("POWERNT_STUBS") & "/nobreak.py run " & Modo & " " & Porta) With {.UseShellExecute = False})
        Dim Publicado = If(Modo = "usb", "hid-device", "COM" & Porta)
        Aguarda(Function() IO.File.Exists(Publicado) AndAlso IO.File.Exists("nobreak.ini"), 10)
        Return Nobreak
    End Function

    ''' <summary>
    ''' Stops the simulator and takes away what it published, as unplugging it would.
    ''' </summary>
    Public Sub ParaNobreak(ByVal Nobreak As Process)
        Nobreak.Kill()
        Nobreak.WaitForExit()
        IO.File.Delete("hid-device")
        For Each Porta In IO.Directory.GetFiles(".", "COM*")
            IO.File.Delete(Porta)
        Next
    End Sub

    ''' <summary>
    ''' Changes the simulator's state as a tester editing nobreak.ini would.
    ''' </summary>
    Public Sub MudaNobreak(ByVal ParamArray Valores() As String)
        Process.Start(New ProcessStartInfo("python3", Environment.GetEnvironmentVariable("POWERNT_STUBS") & "/nobreak.py set " & String.Join(" ", Valores)) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>
    ''' The event codes logged so far in log.txt, in order.
    ''' </summary>
    Public Function EventosRegistrados() As List(Of Integer)
        Dim Codigos As New List(Of Integer)
        If IO.File.Exists("log.txt") Then
            For Each Linha In IO.File.ReadAllLines("log.txt")
                Codigos.Add(CInt(Linha.Split(","c)(1)))
            Next
        End If
        Return Codigos
    End Function

    Public Function Arquivo(ByVal Nome As String) As String
        Return If(IO.File.Exists(Nome), IO.File.ReadAllText(Nome), "")
    End Function

    Public Function EstadoNobreak(ByVal Chave As String) As String
        For Each Linha In IO.File.ReadAllLines("nobreak.ini")
            If Linha.StartsWith(Chave & "=") Then Return Linha.Substring(Chave.Length + 1)
        Next
        Return Nothing
    End Function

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
    ''' Answers the next message box with Resposta, keeping its text in UltimaMensagem.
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
                        Janela.DialogResult = Resposta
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

    ''' <summary>
    ''' Raises LostFocus on a box as leaving it with the keyboard or mouse would.
    ''' </summary>
    Public Sub PerdeFoco(ByVal Caixa As Control)
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Caixa, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Types Texto into a box one key at a time, as the keyboard does: each character comes to the
    ''' box as WM_CHAR, through its KeyPress.
    ''' </summary>
    Public Sub Digita(ByVal Caixa As TextBox, ByVal Texto As String)
        Dim WndProc = GetType(TextBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each Letra As Char In Texto
            WndProc.Invoke(Caixa, {Message.Create(Caixa.Handle, &H102, New IntPtr(AscW(Letra)), IntPtr.Zero)})
        Next
    End Sub

    ''' <summary>
    ''' Calls one of frmMonitor's own private steps, as its timers do.
    ''' </summary>
    Public Sub Executa(ByVal Monitor As frmMonitor, ByVal Metodo As String)
        GetType(frmMonitor).GetMethod(Metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Monitor, Nothing)
    End Sub

End Module
