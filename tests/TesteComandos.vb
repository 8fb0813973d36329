''' <summary>
''' The Comandos panel sends its commands to the UPS simulator and follows the state it
''' reports.
''' </summary>
Public Class TesteComandos

    ''' <summary>
    ''' Compares with the last command the simulator wrote to nobreak.ini, so each check proves the
    ''' command reached the UPS and not only that the form changed.
    ''' </summary>
    Private Function Recebido(ByVal Comando As String) As Boolean
        Return EstadoNobreak("ultimo_comando") = Comando
    End Function

    <Fact>
    Public Sub CadaBotaoChegaAoNobreakEOsBotoesSeguemOEstado()
        ' The simulator runs first, on COM3 in True serial mode, so its port file exists before
        ' the monitor opens it with the same mode 1 and port 3.
        Dim Nobreak = IniciaNobreak("serial", 3)
        Dim Monitor = IniciaMonitor(3, 1, 3)
        Try
            ' The panel is opened only after a first full reading, so the buttons already reflect
            ' the UPS state.
            Assert.True(Aguarda(Function() StatusLastComunicacaoOk AndAlso TensaoSaida = 220, 10))
            Monitor.mnuMedidores.PerformClick()
            Dim Janela = Monitor.frmInterface1
            ClicaBarra(Janela, Janela.tbbComandos)

            Janela.btnTeste10s.PerformClick()
            ' The buttons follow StatusTesteEmProgresso as read back from the UPS: while a test
            ' runs, cancel is enabled and the 10 s test is not.
            Assert.True(Aguarda(Function() Recebido("T") AndAlso StatusTesteEmProgresso AndAlso Janela.btnCancelaTestes.Enabled AndAlso Not Janela.btnTeste10s.Enabled, 5))
            Janela.btnCancelaTestes.PerformClick()
            Assert.True(Aguarda(Function() Recebido("CT") AndAlso Not StatusTesteEmProgresso AndAlso Janela.btnTeste10s.Enabled, 5))

            Janela.btnTesteBateriaBaixa.PerformClick()
            Assert.True(Aguarda(Function() Recebido("TL") AndAlso StatusTesteEmProgresso, 5))
            Janela.btnCancelaTestes.PerformClick()
            Assert.True(Aguarda(Function() Recebido("CT") AndAlso Janela.btnTesteNMin.Enabled, 5))

            Janela.nudTestarNMin.Value = 5
            Janela.btnTesteNMin.PerformClick()
            Assert.True(Aguarda(Function() Recebido("T05"), 5))
            ' The minutes are kept when the panel is left, and shown again when it comes back.
            ClicaBarra(Janela, Janela.tbbStatus)
            ' Leaving the panel saves the minutes under Comandos/TempoDesligamento. Setting 1
            ' before coming back shows that the 5 is read again from that setting.
            Assert.Equal("5", GetSetting("Power NT", "Comandos", "TempoDesligamento", ""))
            Janela.nudTestarNMin.Value = 1
            ClicaBarra(Janela, Janela.tbbComandos)
            Assert.Equal(5D, Janela.nudTestarNMin.Value)

            ' The simulator starts with the beep on. After Q, both the group title and the button
            ' caption must flip.
            Assert.True(Aguarda(Function() Janela.grpBeep.Text = "Beep on", 3))
            Janela.btnLigarDesligarBeep.PerformClick()
            Assert.True(Aguarda(Function() Recebido("Q") AndAlso Janela.grpBeep.Text = "Beep off" AndAlso Janela.btnLigarDesligarBeep.Text = "Turn beep on", 5))
        Finally
            Encerra(Monitor)
            ParaNobreak(Nobreak)
        End Try
    End Sub

End Class
