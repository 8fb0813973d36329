''' <summary>
''' The three ways frmMonitor talks to the UPS simulator, Detectar, and the
''' rules the readings rest on.
''' </summary>
Public Class TesteComunicacao

    <Fact>
    Public Sub TrueSerialLeAsLeiturasRefazOFEPerdeERecuperaAComunicacao()
        Dim Nobreak = IniciaNobreak("serial", 1)
        Dim Monitor = IniciaMonitor(3, 1, 1)
        Try
            Assert.True(Aguarda(Function() StatusComunicacaoOk AndAlso TensaoSaida = 220 AndAlso TensaoBateriaNominal = 24, 10))
            ' An "@" field is one the simulator does not report, and the program must read it as
            ' -1. The new nominal 12.00 is picked up only by a later F request.
            MudaNobreak("tensao_saida=@", "falha_rede=1", "nominal_bateria=12.00")
            Assert.True(Aguarda(Function() TensaoSaida = -1 AndAlso StatusUtilityFail, 5))
            ' F is asked again once every nine ticks.
            Assert.True(Aguarda(Function() TensaoBateriaNominal = 12, 12))
            ' With ligado=0 the simulator stops answering. The loss must show within 12 s, in line
            ' with the seven-missed-readings rule tested below.
            MudaNobreak("ligado=0")
            Assert.True(Aguarda(Function() Not StatusComunicacaoOk, 12))
            MudaNobreak("ligado=1")
            ' Recovery is checked on TensaoEntrada, a value that needs a fresh reading after the
            ' link comes back.
            Assert.True(Aguarda(Function() StatusComunicacaoOk AndAlso TensaoEntrada = 220, 8))
        Finally
            Encerra(Monitor)
            ParaNobreak(Nobreak)
        End Try
    End Sub

    <Fact>
    Public Sub UsbLeAsLeiturasEmRelatoriosEPerdeERecuperaODispositivo()
        Dim Nobreak = IniciaNobreak("usb")
        ' Mode 0 is USB, so no port is used and the monitor looks for the hid-device the simulator
        ' published.
        Dim Monitor = IniciaMonitor(3, 0)
        Try
            Assert.True(Aguarda(Function() StatusComunicacaoOk AndAlso TensaoSaida = 220 AndAlso PorcentagemBateria = 100, 10))
            MudaNobreak("tensao_bateria=24.0", "bypass=1")
            ' 24.0 V on a 24 V nominal gives 67 %, the same pair as in the percentage table below.
            ' The bypass flag arrives in the same report.
            Assert.True(Aguarda(Function() PorcentagemBateria = 67 AndAlso StatusBypassBoostBuckActive, 6))
            ' Still plugged in, but silent for 12 s: the program does not wait on it.
            Process.Start("sh", "-c ""kill -STOP " & Nobreak.Id & "; sleep 12; kill -CONT " & Nobreak.Id & """")
            Assert.True(Aguarda(Function() Not StatusComunicacaoOk, 10))
            ' After SIGCONT, after 12 s, the same device must be taken up again within the
            ' remaining time.
            Assert.True(Aguarda(Function() StatusComunicacaoOk, 20))
            MudaNobreak("ligado=0")
            Assert.True(Aguarda(Function() Not StatusComunicacaoOk, 20))
            MudaNobreak("ligado=1")
            Assert.True(Aguarda(Function() StatusComunicacaoOk AndAlso TensaoSaida = 220, 25))
        Finally
            Encerra(Monitor)
            ParaNobreak(Nobreak)
        End Try
    End Sub

    <Fact>
    Public Sub UsbSoAceitaODispositivoDoVendorEProductIdConfigurados()
        Dim Nobreak = IniciaNobreak("usb")
        ' Mode 2 on port 9, where nothing is published, keeps the monitor's own polling off the
        ' simulator, so FindTheHid is called only by the test.
        Dim Monitor = IniciaMonitor(3, 2, 9)
        Try
            ' The Product ID is changed after start-up, so the test relies on FindTheHid reading
            ' the setting on each call. Only the ID the simulator presents is accepted.
            SaveSetting("Power NT", "Configuracoes USB", "Product ID", &H36)
            Assert.False(Monitor.FindTheHid())
            SaveSetting("Power NT", "Configuracoes USB", "Product ID", &H35)
            Assert.True(Monitor.FindTheHid())
        Finally
            Encerra(Monitor)
            ParaNobreak(Nobreak)
        End Try
    End Sub

    <Fact>
    Public Sub StandardLeFalhaDeRedeNoCtsEBateriaBaixaNoDcd()
        Dim Nobreak = IniciaNobreak("standard", 2)
        ' The UPS is off before the monitor starts, so the first look at the port finds both
        ' status lines low.
        MudaNobreak("ligado=0")
        Dim Monitor = IniciaMonitor(3, 2, 2)
        Try
            ' With both lines low no UPS is taken to be attached, and the port is closed again.
            Aguarda(Function() False, 2)
            Assert.False(StatusComunicacaoOk)
            Assert.False(Monitor.serPrincipal.IsOpen)
            MudaNobreak("ligado=1")
            ' rts=1 in the simulator's state shows that the program raised RTS once it took a UPS
            ' to be attached.
            Assert.True(Aguarda(Function() StatusComunicacaoOk AndAlso EstadoNobreak("rts") = "1", 5))
            Assert.False(StatusUtilityFail)
            Assert.False(StatusBateriaBaixa)
            MudaNobreak("falha_rede=1")
            ' Mains failure comes from CTS alone and low battery from DCD alone. Each is checked
            ' with the other line low, so a swap of the two lines would fail.
            Assert.True(Aguarda(Function() StatusUtilityFail AndAlso Not StatusBateriaBaixa, 4))
            MudaNobreak("falha_rede=0", "bateria_baixa=1")
            Assert.True(Aguarda(Function() StatusBateriaBaixa AndAlso Not StatusUtilityFail, 4))
        Finally
            Encerra(Monitor)
            ParaNobreak(Nobreak)
        End Try
    End Sub

    <Fact>
    Public Sub DetectarAchaONobreakEmUsbTrueSerialEStandardEGravaAEscolha()
        ' Each case lists: simulator mode, its port, the mode Detectar must save, and the port it
        ' must save. For USB the saved port is 0.
        For Each Caso In {({"serial", "4", "1", "4"}), ({"standard", "5", "2", "5"}), ({"usb", "1", "0", "0"})}
            Dim Nobreak = IniciaNobreak(Caso(0), Caso(1))
            ' Beside the USB UPS a True-serial one, which the search must not reach once USB is taken.
            Dim Outro = If(Caso(0) = "usb", IniciaNobreak("serial", 3), Nothing)
            ' The monitor starts in USB mode on port 1, so the saved values in the serial cases
            ' can only come from Detectar's choice.
            Dim Monitor = IniciaMonitor(3, 0)
            Try
                Monitor.mnuMedidores.PerformClick()
                Dim Janela = Monitor.frmInterface1
                ClicaBarra(Janela, Janela.tbbStatus)
                ' Every question is answered Yes and counted.
                Dim Perguntas = 0
                Dim Resposta = ResponderMensagem(DialogResult.Yes)
                ' ResponderMensagem's handler, added first, runs first on each tick and stops its
                ' timer once it answers. This handler then sees it stopped, counts one answer and
                ' restarts it for any next box.
                AddHandler Resposta.Tick, Sub()
                                              If Not Resposta.Enabled Then Perguntas += 1 : Resposta.Start()
                                          End Sub
                ' Detectar's message boxes pump messages while open, which lets the timers answer
                ' them. PerformClick therefore returns only after the whole search ends.
                Janela.btnDetectar.PerformClick()
                Resposta.Stop()
                ' Exactly one question: the search stops at the first UPS found. In the USB case
                ' the serial simulator on COM3 is never asked about.
                Assert.Equal(1, Perguntas)
                Assert.Equal(Caso(2), GetSetting("Power NT", "Configuracoes", "USB0TrueSerial1Standard2", ""))
                Assert.Equal(Caso(3), GetSetting("Power NT", "Configuracoes", "PortaSerial", ""))
            Finally
                Encerra(Monitor)
                If Outro IsNot Nothing Then ParaNobreak(Outro)
                ParaNobreak(Nobreak)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub Q1MarcaComMenosUmOQueONobreakNaoInformaELeOsOitoBitsDeEstado()
        ' Port 9 has no simulator, so the only readings are the ones the test sets before calling
        ' each step directly.
        Dim Monitor = IniciaMonitor(3, 2, 9)
        Try
            ' Q1 reply: "@" fields must become -1. The last field's eight bits map in order onto
            ' the eight status flags asserted below, so 10100001 sets mains failure, bypass and
            ' beep.
            Q1Dados = "(@@@.@ 127.0 219.5 @@@ 60.0 27.0 @@.@ 10100001"
            Executa(Monitor, "Q1Pronto")
            Assert.Equal(-1.0, TensaoEntrada)
            Assert.Equal(127.0, TensaoEntrada2)
            Assert.Equal(219.5, TensaoSaida)
            Assert.Equal(-1L, Carga)
            Assert.Equal(60.0, Frequencia)
            Assert.Equal(27.0, TensaoBateria)
            Assert.Equal(-1.0, Temperatura)
            Assert.Equal({True, False, True, False, False, False, False, True}, {StatusUtilityFail, StatusBateriaBaixa, StatusBypassBoostBuckActive, StatusFalhaUPS, StatusUPSStandBy, StatusTesteEmProgresso, StatusShutdownAtivo, StatusBeepLigado})

            FDados = "#220.0 004 24.00 50.0"
            Executa(Monitor, "FPronto")
            Assert.Equal(24.0, TensaoBateriaNominal)
            Assert.Equal(50.0, FrequenciaNominal)
            ' A second F reply with 120.0 output and 012.0 battery shows that the fields are
            ' parsed as numbers, leading zero included, and that later replies overwrite earlier
            ' ones.
            FDados = "#120.0 004 012.0 60.0"
            Executa(Monitor, "FPronto")
            Assert.Equal(12.0, TensaoBateriaNominal)
            Assert.Equal(120.0, TensaoSaidaNominal)
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub PorcentagemDaBateriaVemDaTensaoNominalComLimitesELeituraPorCelula()
        Dim Monitor = IniciaMonitor(3, 2, 9)
        Try
            ' battery voltage, nominal voltage, percentage
            For Each Caso In {({24.0, 24.0, 67}), ({27.0, 24.0, 100}), ({19.0, 24.0, 0}), ({2.1, 24.0, 87}), ({24.0, 0.0, 0}), ({-1.0, 24.0, -1})}
                TensaoBateria = Caso(0)
                TensaoBateriaNominal = Caso(1)
                Executa(Monitor, "AtualizaValores")
                Assert.Equal(CInt(Caso(2)), PorcentagemBateria)
            Next
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub AComunicacaoCaiNaSetimaLeituraSemResposta()
        Dim Monitor = IniciaMonitor(3, 2, 9)
        Try
            ' The link starts as good with no failures counted. Each Finaliza call then counts one
            ' reading that got no reply.
            StatusComunicacaoOk = True
            StatusLastComunicacaoOk = True
            ContagemFalhaComunicacao = 0
            For i = 1 To 6
                Executa(Monitor, "Finaliza")
            Next
            Assert.True(StatusComunicacaoOk)
            ' Six misses keep the link. The seventh in a row drops it.
            Executa(Monitor, "Finaliza")
            Assert.False(StatusComunicacaoOk)
        Finally
            Encerra(Monitor)
        End Try
    End Sub

End Class
