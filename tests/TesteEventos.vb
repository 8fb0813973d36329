Imports System.Reflection

''' <summary>
''' Events and their notices, and the automatic shutdown, with the UPS simulator, the
''' NET/MSG and Windows API stand-ins and a real SMTP server.
''' </summary>
Public Class TesteEventos

    ''' <summary>
    ''' smtp.py takes the port and an optional "account password" pair. There is no readiness
    ''' signal, so a fixed 1.5 s pause lets it start listening.
    ''' </summary>
    Private Function IniciaSmtp(ByVal Porta As Integer, Optional ByVal Conta As String = "") As Process
        Dim Smtp = Process.Start(New ProcessStartInfo("/usr/bin/python3", Environment.GetEnvironmentVariable("POWERNT_STUBS") & "/smtp.py " & Porta & " " & Conta) With {.UseShellExecute = False})
        Threading.Thread.Sleep(1500)
        Return Smtp
    End Function

    ''' <summary>
    ''' Reads the text of every open notice popup, so the checks see what the user would be shown.
    ''' </summary>
    Private Function Popups() As List(Of String)
        Dim Textos As New List(Of String)
        For Each Janela As Form In Application.OpenForms
            If TypeOf Janela Is frmPopUpMensagem Then Textos.Add(DirectCast(Janela, frmPopUpMensagem).Mensagem)
        Next
        Return Textos
    End Function

    ''' <summary>
    ''' Each received mail is one file in the email folder. They are joined so a single Contains can
    ''' search them all.
    ''' </summary>
    Private Function Emails() As String
        If Not IO.Directory.Exists("email") Then Return ""
        Return String.Join(vbLf, Array.ConvertAll(IO.Directory.GetFiles("email"), Function(f) IO.File.ReadAllText(f)))
    End Function

    <Fact>
    Public Sub CadaTransicaoDaUmAvisoUmaLinhaUmaMensagemDeRedeEUmEmailConformeAsMensagens()
        ' The old log is removed so that the event codes counted belong to this test only.
        IO.File.Delete("log.txt")
        Dim Smtp = IniciaSmtp(2526)
        Dim Nobreak = IniciaNobreak("serial", 6)
        ' These settings send network messages to "servidor" and e-mail through the local SMTP
        ' server on 2526. Low battery is turned off both as a notice and as a log entry.
        Dim Monitor = IniciaMonitor(3, 1, 6, "Configuracoes/EnviarMensagens=True;Configuracoes/Computador=servidor;Configuracoes/AtivarEmail=True;Configuracoes/Servidor=127.0.0.1;Configuracoes/PortaSMTP=2526;Configuracoes/Remetente=nobreak@teste;Configuracoes/Destinatario=admin@teste;Configuracoes/Cabecalho=Power NT;MensagensAvisos/BateriaBaixa=False;MensagensRegistro/BateriaBaixa=False")
        Try
            ' NET and MSG are started without waiting for them.
            Assert.True(Aguarda(Function() EventosRegistrados.Contains(1) AndAlso Arquivo("mensagens.log").Contains("MSG servidor"), 10))
            Assert.Contains("Communication ok:", Popups)
            Assert.Contains("NET SEND servidor Communication ok:", Arquivo("mensagens.log"))
            Assert.Contains("MSG servidor Communication ok:", Arquivo("mensagens.log"))
            ' The X-Envelope-To header in the stored mail shows the configured recipient was used.
            Assert.Contains("X-Envelope-To: admin@teste", Emails)
            Assert.Contains("Communication ok:", Emails)

            MudaNobreak("falha_rede=1")
            ' A mains failure is logged as code 4 and sent as a network message.
            Assert.True(Aguarda(Function() EventosRegistrados.Contains(4) AndAlso Arquivo("mensagens.log").Contains("Mains failure:"), 5))
            Assert.Contains("Mains failure:", Popups)
            ' Low battery is set neither to notify nor to log.
            MudaNobreak("bateria_baixa=1")
            Assert.True(Aguarda(Function() StatusBateriaBaixa, 5))
            ' The 2 s pause gives any late notice time to appear before the absence checks.
            Aguarda(Function() False, 2)
            ' Low battery must not log a second mains-failure entry, and code 6 must not appear at
            ' all.
            Assert.Single(EventosRegistrados.FindAll(Function(c) c = 4))
            Assert.DoesNotContain(6, EventosRegistrados)
            Assert.DoesNotContain("Low battery:", Arquivo("mensagens.log"))
            Assert.DoesNotContain("Low battery:", Popups)
        Finally
            Encerra(Monitor)
            ParaNobreak(Nobreak)
            Smtp.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub EmailComAutenticacaoEErroDeEnvioComACaixaDoPrograma()
        ' This server accepts only the account "conta" with "senha".
        Dim Smtp = IniciaSmtp(2527, "conta senha")
        Dim Monitor = IniciaMonitor(3, 2, 9, "Configuracoes/Servidor=127.0.0.1;Configuracoes/PortaSMTP=2527;Configuracoes/Remetente=nobreak@teste;Configuracoes/Cabecalho=Power NT;Configuracoes/Autenticacao=True;Configuracoes/Conta=conta;Configuracoes/Senha=senha")
        Try
            ' The stored mail is checked right after the call returns, so the test expects sending
            ' to finish inside MandaEmail.
            Monitor.MandaEmail("admin@teste", "Teste autenticado")
            Assert.Contains("X-Auth: yes", Emails)
            Assert.Contains("Teste autenticado", Emails)
            ' A server that refuses the connection.
            SaveSetting("Power NT", "Configuracoes", "PortaSMTP", 2599)
            ' Changing the saved port alone is not enough: AtualizaVariaveis must read it again
            ' before the next send.
            Monitor.AtualizaVariaveis()
            ' The error box is shown from MandaEmail on this thread, so it is answered by the
            ' timer while the box pumps messages.
            ResponderMensagem(DialogResult.OK)
            Monitor.MandaEmail("admin@teste", "Recusado")
            Assert.StartsWith("The e-mail could not be sent.", UltimaMensagem)
            ' The main timer must still run after the error, so monitoring goes on.
            Assert.True(Monitor.tmrPrincipal.Enabled)
        Finally
            Encerra(Monitor)
            Smtp.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub FalhaDeRedeContaBateriaBaixaCortaRetornoCancelaEOFimDesligaONobreakEOSistema()
        IO.File.Delete("log.txt")
        Dim Nobreak = IniciaNobreak("serial", 7)
        ' Shutdown after 1 minute of mains failure or 4 s of low battery. The UPS switch-off is
        ' enabled with a value of 3.
        Dim Monitor = IniciaMonitor(3, 1, 7, "Configuracoes/ShutDownFalhaRedeMin=1;Configuracoes/ShutDownBateriaBaixaSeg=4;Configuracoes/DesligamentoNobreak=3;Configuracoes/DesligarNobreak=True")
        Try
            Assert.True(Aguarda(Function() StatusLastComunicacaoOk, 10))
            MudaNobreak("falha_rede=1")
            ' The countdown starts at 60 s and begins to drop, so the tray text shows 00:00:5x.
            Assert.True(Aguarda(Function() ContagemParaDesligamento AndAlso TempoDesligamento < 60, 5))
            Assert.StartsWith("Shutdown in 00:00:5", Monitor.nfiPrincipal.Text)
            MudaNobreak("falha_rede=0")
            Assert.True(Aguarda(Function() Not ContagemParaDesligamento, 5))
            ' When mains returns, the countdown stops and goes back to the full 60 s.
            Assert.Equal(60L, TempoDesligamento)
            ' Resting at 60 with no countdown gives no one-minute warning.
            Aguarda(Function() False, 2)
            Assert.DoesNotContain("The system will shut down in 1 minute", Popups)

            MudaNobreak("falha_rede=1")
            Assert.True(Aguarda(Function() ContagemParaDesligamento, 5))
            MudaNobreak("bateria_baixa=1")
            ' Low battery cuts the remaining time to its 4 s, however much of the 60 s was left.
            Assert.True(Aguarda(Function() TempoDesligamento <= 4, 5))
            ' At zero the program asks Windows to shut down, sends S03 to the UPS, saves
            ' Status/Ligado as False and logs event 7.
            Assert.True(Aguarda(Function() Arquivo("winapi.log").Contains("ExitWindowsEx"), 10))
            Assert.Equal("S03", EstadoNobreak("ultimo_comando"))
            Assert.Equal("False", GetSetting("Power NT", "Status", "Ligado", ""))
            Assert.Contains(7, EventosRegistrados)
            ' Closing the form and calling MostraMonitor, which resets the shared flags, plays the
            ' part of the next program start.
            Encerra(Monitor)

            ' The next start reports the return, and the session's end switches the UPS off.
            Monitor = MostraMonitor()
            ' Because Ligado was saved as False, the start logs the return (event 9) and sets
            ' Ligado to True again.
            Assert.Contains(9, EventosRegistrados)
            Assert.Equal("True", GetSetting("Power NT", "Status", "Ligado", ""))
            ' Clearing the last command means any later S03 must come from the session's end.
            MudaNobreak("ultimo_comando=")
            Assert.True(Aguarda(Function() Monitor.serPrincipal.IsOpen, 5))
            ' WndProc is called by reflection so that WM_ENDSESSION (&H16) reaches the form as
            ' Windows would send it.
            Dim WndProc = GetType(frmMonitor).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' A session that goes on (WParam 0) keeps the UPS on.
            WndProc.Invoke(Monitor, {Message.Create(Monitor.Handle, &H16, IntPtr.Zero, IntPtr.Zero)})
            Aguarda(Function() False, 2)
            Assert.Equal("", EstadoNobreak("ultimo_comando"))
            ' WParam 1 means the session really ends, and the UPS is sent S03 with the configured
            ' value 3.
            WndProc.Invoke(Monitor, {Message.Create(Monitor.Handle, &H16, New IntPtr(1), IntPtr.Zero)})
            Assert.True(Aguarda(Function() EstadoNobreak("ultimo_comando") = "S03", 5))
            ' The form handles each message once: a close that is refused is asked once.
            Dim Pedidos = 0
            Dim Recusa As FormClosingEventHandler = Sub(s, e)
                                                        Pedidos += 1
                                                        e.Cancel = True
                                                    End Sub
            AddHandler Monitor.FormClosing, Recusa
            ' WM_CLOSE (&H10) goes through WndProc once. The refusing handler must be asked
            ' exactly once, not again by a second handling of the same message.
            WndProc.Invoke(Monitor, {Message.Create(Monitor.Handle, &H10, IntPtr.Zero, IntPtr.Zero)})
            RemoveHandler Monitor.FormClosing, Recusa
            Assert.Equal(1, Pedidos)
        Finally
            Encerra(Monitor)
            ParaNobreak(Nobreak)
        End Try
    End Sub

    <Fact>
    Public Sub HibernarQueFalhaDesligaOSistema()
        IO.File.Delete("log.txt")
        ' Hibernation is chosen instead of shutdown. Port 9 has no UPS, so only the shutdown step
        ' runs, called directly.
        Dim Monitor = IniciaMonitor(3, 2, 9, "Configuracoes/HibernarTrueDesligarFalse=True")
        Try
            ' While the file suspend-fails exists, the logged SetSuspendState call fails.
            IO.File.WriteAllText("suspend-fails", "")
            IO.File.Delete("winapi.log")
            ContagemParaDesligamento = True
            TempoDesligamento = 0
            ' With the countdown on and 0 s left, GerenciaDesligamento acts at once, without
            ' waiting for a timer.
            Executa(Monitor, "GerenciaDesligamento")
            Assert.Contains("SetSuspendState", Arquivo("winapi.log"))
            Assert.Contains("ExitWindowsEx", Arquivo("winapi.log"))
            ' When hibernation fails, the program falls back to ExitWindowsEx and logs event 8.
            Assert.Contains(8, EventosRegistrados)

            IO.File.Delete("suspend-fails")
            IO.File.Delete("winapi.log")
            ContagemParaDesligamento = True
            TempoDesligamento = 0
            Executa(Monitor, "GerenciaDesligamento")
            Assert.Contains("SetSuspendState", Arquivo("winapi.log"))
            ' When hibernation succeeds, there is no shutdown call.
            Assert.DoesNotContain("ExitWindowsEx", Arquivo("winapi.log"))
        Finally
            Encerra(Monitor)
        End Try
    End Sub

End Class
