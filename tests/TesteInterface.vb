''' <summary>
''' The window that the tray menu opens, its panels and its languages.
''' </summary>
Public Class TesteInterface

    <Fact>
    Public Sub CadaBotaoDaBarraAbreSeuPainelEAJanelaReabreDepoisDeFechada()
        Dim Monitor = IniciaMonitor()
        Monitor.mnuConfiguracoes.PerformClick()
        Dim Janela = Monitor.frmInterface1
        Assert.True(Janela.Visible)
        Assert.True(Janela.pnlConfiguracoes.Visible)

        Dim Paineis As Panel() = {Janela.pnlStatus, Janela.pnlMedidores, Janela.pnlGraficos, Janela.pnlComandos, Janela.pnlRelatorios, Janela.pnlConfiguracoes, Janela.pnlMensagens}
        Dim Botoes As ToolBarButton() = {Janela.tbbStatus, Janela.tbbMedidores, Janela.tbbGraficos, Janela.tbbComandos, Janela.tbbRelatorios, Janela.tbbConfiguracoes, Janela.tbbMensagens}
        ' Each pass clicks button i and requires that only panel j = i is visible and that the
        ' button stays pushed, so both arrays must list panels and buttons in the same order.
        For i = 0 To Botoes.Length - 1
            ClicaBarra(Janela, Botoes(i))
            For j = 0 To Paineis.Length - 1
                Assert.Equal(i = j, Paineis(j).Visible)
            Next
            Assert.True(Botoes(i).Pushed)
        Next

        ' Closing the window clears flagFormInterfaceExiste, so the next menu click builds a new
        ' instance instead of reusing the closed one, and that instance opens on the panel of the
        ' menu item used.
        Janela.Close()
        Assert.False(flagFormInterfaceExiste)
        Monitor.mnuMedidores.PerformClick()
        Assert.NotSame(Janela, Monitor.frmInterface1)
        Assert.True(Monitor.frmInterface1.Visible)
        Assert.True(Monitor.frmInterface1.pnlMedidores.Visible)
        Encerra(Monitor)
    End Sub

    <Fact>
    public Sub AplicarOutroIdiomaMudaOsTextosNaHora()
        Dim Monitor = IniciaMonitor(1)
        Monitor.mnuConfiguracoes.PerformClick()
        Dim Janela = Monitor.frmInterface1
        Assert.Equal("Porta serial:", Janela.labPortaSerial.Text)
        Assert.Equal("Avisar", Janela.chkAvisarBypass.Text)

        ' Choosing Spanish and applying rewrites labels and toolbar tooltips at once, without
        ' reopening the window, and stores "2" as the language.
        Janela.rbtIdiomaSpanol.Checked = True
        Janela.btnConfiguracoesAplicar.PerformClick()

        Assert.Equal("Puerto serie:", Janela.labPortaSerial.Text)
        Assert.Equal("Estado", Janela.tbbStatus.ToolTipText)
        Assert.Equal("2", GetSetting("Power NT", "Configuracoes", "IdiomaPortugues1Spanol2English3", ""))
        Encerra(Monitor)
    End Sub

    <Fact>
    Public Sub UmRegistroIncompletoEmIdiomasNaoPrendeOArquivo()
        Dim Idiomas = IO.File.ReadAllBytes("idiomas.txt")
        Try
            ' A record with only two quoted fields must make the lookup throw. Restoring the file
            ' and reading again must then succeed, which shows the failed read did not keep the
            ' file held.
            IO.File.WriteAllText("idiomas.txt", Chr(34) & "mnuEncerrar" & Chr(34) & "," & Chr(34) & "Encerrar" & Chr(34) & vbCrLf)
            Assert.ThrowsAny(Of Exception)(Function() ObtemMensagemIdioma("mnuEncerrar", 3))
            IO.File.WriteAllBytes("idiomas.txt", Idiomas)
            Assert.Equal("Exit Power NT", ObtemMensagemIdioma("mnuEncerrar", 3))
        Finally
            IO.File.WriteAllBytes("idiomas.txt", Idiomas)
            ' File number 2 is closed whatever happened, so a failed run does not leave
            ' idiomas.txt held for later tests.
            FileClose(2)
        End Try
    End Sub

End Class
