Imports Microsoft.Win32

''' <summary>
''' The panels of the window frmMonitor opens.
''' </summary>
Public Class TestePaineis

    ''' <summary>
    ''' Opens the window through the meters menu item, then switches to the panel of the button the
    ''' selector picks from that window, and returns the window for the asserts.
    ''' </summary>
    Private Function AbreJanela(ByVal Monitor As frmMonitor, ByVal Botao As Func(Of frmInterface, ToolBarButton)) As frmInterface
        Monitor.mnuMedidores.PerformClick()
        Dim Janela = Monitor.frmInterface1
        ClicaBarra(Janela, Botao(Janela))
        Return Janela
    End Function

    <Fact>
    Public Sub MedidoresTemFaixasEEscondemOQueONobreakNaoInforma()
        Dim Monitor = IniciaMonitor()
        Try
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbMedidores)
            ' The input voltage scale is split into 4 regions and the frequency scale into 7.
            Assert.Equal(4, Janela.gauTensaoEntrada.RegioesEscala.Count)
            Assert.Equal(7, Janela.gauFrequencia.RegioesEscala.Count)
            ' A negative input voltage, -1 here, hides both the input gauge and its label after a
            ' refresh, while the load gauge stays visible with 35.
            TensaoEntrada = -1
            Carga = 35
            Janela.AtualizaValoresInterface()
            Assert.False(Janela.gauTensaoEntrada.Visible)
            Assert.False(Janela.labTensaoEntrada.Visible)
            Assert.True(Janela.gauCarga.Visible)
            Assert.Equal(35.0, Janela.gauCarga.Valor)
            ' A plain refresh with 220 is enough to bring the gauge back with that value, with no
            ' panel switch.
            TensaoEntrada = 220
            Janela.AtualizaValoresInterface()
            Assert.True(Janela.gauTensaoEntrada.Visible)
            Assert.Equal(220.0, Janela.gauTensaoEntrada.Valor)
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub StatusMostraConexaoRedeBateriaEContagem()
        Dim Monitor = IniciaMonitor()
        Try
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbStatus)
            ' Before any flag is set, the connection shows "no" and the detect button is offered.
            Janela.AtualizaBarraDeStatus()
            Assert.Equal("no", Janela.labStatusConectado1.Text)
            Assert.True(Janela.btnDetectar.Visible)

            ' With communication up, mains failure and low battery set, one refresh fills the
            ' connection, mains and battery texts in both the panel labels and the status bar, and
            ' hides the detect button.
            StatusComunicacaoOk = True
            StatusUtilityFail = True
            StatusBateriaBaixa = True
            Janela.AtualizaBarraDeStatus()
            Assert.Equal("Connected", Janela.pnlConectado.Text)
            Assert.Equal("failure", Janela.labStatusRedeEletrica1.Text)
            Assert.Equal("Running on battery", Janela.pnlMensagemRede.Text)
            Assert.Equal("low", Janela.labStatusBateria1.Text)
            Assert.False(Janela.btnDetectar.Visible)

            ' The countdown is shown as hours, minutes and seconds: 75 s = 0 h 1 min 15 s, so
            ' "00:01:15", written by InterrupcaoLeitura to both the status label and the status
            ' bar panel.
            ContagemParaDesligamento = True
            TempoDesligamento = 75
            Janela.InterrupcaoLeitura()
            Assert.Equal("00:01:15", Janela.labStatusDesligamento1.Text)
            Assert.Equal("00:01:15", Janela.pnlTempoDesligamento.Text)
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub GraficoDesenhaASerieEscolhida()
        Dim Monitor = IniciaMonitor()
        Try
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbGraficos)
            ' All 401 points, indexes 0 to 400, get constant values: load 50, input voltage 0 and
            ' output voltage 220, so every curve is a flat line.
            For i = 0 To 400
                GraficoCarga(i) = 50
                GraficoTensaoEntrada(i) = 0
                GraficoTensaoSaida(i) = 220
            Next
            ' Renders the chart into a bitmap and counts the pixels whose ARGB equals the given
            ' colour. More than 300 matches is taken as a drawn line, and 0 as no line.
            Dim Cor = Function(c As Color)
                          Dim Imagem As New Bitmap(Janela.grfPrincipal.Width, Janela.grfPrincipal.Height)
                          Janela.grfPrincipal.DrawToBitmap(Imagem, New Rectangle(0, 0, Imagem.Width, Imagem.Height))
                          Dim Pontos = 0
                          For x = 0 To Imagem.Width - 1
                              For y = 0 To Imagem.Height - 1
                                  If Imagem.GetPixel(x, y).ToArgb = c.ToArgb Then Pontos += 1
                              Next
                          Next
                          Return Pontos
                      End Function
            ' Load mode sets Mostrar to 2 and the load name, and only the first colour is drawn.
            Janela.rbtCarga.Checked = True
            Janela.AtualizaGraficoInterface()
            Assert.Equal(2, Janela.grfPrincipal.Mostrar)
            Assert.Equal("Output load", Janela.grfPrincipal.CargaNome)
            Assert.True(Cor(Janela.grfPrincipal.CorGrafico1) > 300)
            Assert.Equal(0, Cor(Janela.grfPrincipal.CorGrafico2))

            ' Switching to input and output voltages sets Mostrar to 1, and the second colour now
            ' appears.
            Janela.rbtTensoesEntradaSaida.Checked = True
            Janela.AtualizaGraficoInterface()
            Assert.Equal(1, Janela.grfPrincipal.Mostrar)
            Assert.True(Cor(Janela.grfPrincipal.CorGrafico2) > 300)
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub RelatorioFiltraPorDataETipoAvisaArquivoCorrompidoEApaga()
        ' Five events with codes 4, 3, 12, 99 and 1; the last one falls in February.
        IO.File.WriteAllLines("log.txt", {
            "#2026-01-10 10:00:00#,4,220,220,60,35,100,30",
            "#2026-01-20 10:00:00#,3,220,220,60,35,100,30",
            "#2026-01-20 11:00:00#,12,220,220,60,35,100,30",
            "#2026-01-31 23:00:00#,99,220,220,60,35,100,30",
            "#2026-02-01 10:00:00#,1,220,220,60,35,100,30"})
        Dim Monitor = IniciaMonitor()
        Try
            ' Turning off RedeOk drops the code 3 event, so the panel opens with 4 of the 5 rows.
            GravaConfigBoolean("RelatorioFiltro", "RedeOk", False)
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbRelatorios)
            Assert.Equal(4, dtaRelatorio.Rows.Count)
            ' The dates as the user types them, day first.
            Janela.btnRelatoriosFiltrar.PerformClick()
            Janela.chkRelatoriosFiltroData.Checked = True
            ' Typed as 15012026, the date reads 15/01/2026 once the field loses focus.
            Digita(Janela.txtRelatoriosFiltroDataDe.txtData, "15012026")
            PerdeFoco(Janela.txtRelatoriosFiltroDataDe.txtData)
            Digita(Janela.txtRelatoriosFiltroDataA.txtData, "31012026")
            PerdeFoco(Janela.txtRelatoriosFiltroDataA.txtData)
            Assert.Equal("15/01/2026", Janela.txtRelatoriosFiltroDataDe.Text)
            ' Traced: 10/01 is before the range, 20/01 10:00 is code 3 and hidden, and 01/02 is
            ' after the range. That leaves code 12 at 20/01 11:00 and code 99 at 31/01 23:00, so
            ' the end date covers its whole day.
            Janela.btnRelatoriosFiltroAplicar.PerformClick()
            ' Kept: the bypass (no filter box) and the unknown code, inside the dates.
            Assert.Equal(2, dtaRelatorio.Rows.Count)
            Assert.Equal("Bypass mode:", dtaRelatorio.Rows(0)(1))
            Assert.Equal("Filter applied", Janela.labFiltroAplicado.Text)
            Assert.Equal("Time", Janela.dgcHorario.HeaderText)

            ' A line that is not an event makes the reload, forced by leaving and re-entering the
            ' panel, report a corrupt file and hide the grid.
            IO.File.AppendAllText("log.txt", "não é um evento" & vbCrLf)
            ClicaBarra(Janela, Janela.tbbStatus)
            ClicaBarra(Janela, Janela.tbbRelatorios)
            Assert.Equal("The event file is corrupt", Janela.labRelatorioErro.Text)
            Assert.False(Janela.grdRelatorio.Visible)

            ' The queued Yes answers the confirmation, and log.txt is then emptied to zero bytes
            ' while the file itself remains.
            ResponderMensagem(DialogResult.Yes)
            Janela.btnRelatoriosApagar.PerformClick()
            Assert.Equal("Delete all events?", UltimaMensagem)
            Assert.Equal(0L, New IO.FileInfo("log.txt").Length)
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub CadaTipoDeEventoDeUmAOnzeTemSeuFiltro()
        Dim Linhas As New List(Of String)
        ' Event n is stamped at minute n, so a row's minute tells its code. Codes 12 and 13 have
        ' no entry in the filter list.
        For Codigo = 1 To 13
            Linhas.Add("#2026-01-20 10:" & Codigo.ToString("00") & ":00#," & Codigo & ",220,220,60,35,100,30")
        Next
        IO.File.WriteAllLines("log.txt", Linhas)
        Dim Monitor = IniciaMonitor()
        Try
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbStatus)
            Dim Filtros = {"ComunicacaoOk", "FalhaComunicacao", "RedeOk", "FalhaRede", "BateriaOk", "BateriaBaixa", "DesligamentoSistema", "HibernacaoSistema", "RetornoSistema", "TesteSolicitado", "RetornoTeste"}
            ' For each code from 1 to 11 only its own filter, Filtros(code - 1), is turned off,
            ' for example code 3 with RedeOk. Reopening the panel reloads it, leaving 12 of the 13
            ' rows and none at that minute; switching to status between rounds forces that reload.
            For Codigo = 1 To 11
                For Each Filtro In Filtros
                    GravaConfigBoolean("RelatorioFiltro", Filtro, Filtro <> Filtros(Codigo - 1))
                Next
                ClicaBarra(Janela, Janela.tbbRelatorios)
                Assert.Equal(12, dtaRelatorio.Rows.Count)
                For Each Linha As DataRow In dtaRelatorio.Rows
                    Assert.NotEqual(Codigo, CDate(Linha(0)).Minute)
                Next
                ClicaBarra(Janela, Janela.tbbStatus)
            Next
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub ImpressaoPoeCadaValorSobSeuCabecalhoEQuebraAPaginaPelaAlturaDoPapel()
        Dim Linhas As New List(Of String)
        ' 200 identical events whose values 221, 222, 60, 35, 99 and 30 all differ, so a value
        ' printed under the wrong header would not match.
        For i = 1 To 200
            Linhas.Add("#2026-01-20 10:00:00#,4,221,222,60,35,99,30")
        Next
        IO.File.WriteAllLines("log.txt", Linhas)
        Dim Monitor = IniciaMonitor()
        Try
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbRelatorios)
            Dim Altura = Janela.prnPrincipal.DefaultPageSettings.PaperSize.Height
            ' The row and page counters carry over between page calls, so they are reset before
            ' the first page.
            PrintingRow = 0
            PrintingPage = 0
            Dim Folha As Bitmap = Nothing
            ' Each call draws one page into a fresh 850 px wide bitmap by invoking the non-public
            ' PrintPage handler through reflection, and returns whether the handler asked for
            ' another page.
            Dim Imprime = Function()
                              Folha = New Bitmap(850, Altura)
                              Dim Pagina As New Printing.PrintPageEventArgs(Graphics.FromImage(Folha), New Rectangle(0, 0, 850, Altura), New Rectangle(0, 0, 850, Altura), Janela.prnPrincipal.DefaultPageSettings)
                              GetType(frmInterface).GetMethod("prnPrincipal_PrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Janela, {Janela.prnPrincipal, Pagina})
                              Return Pagina.HasMorePages
                          End Function
            ' Rows go 10 px apart; a page ends once they pass the paper height less 300 px.
            Dim PorPagina = (Altura - 300) \ 10 + 1
            ' With a 1100 px paper height, for example, (1100 - 300) \ 10 + 1 = 81 rows fill the
            ' first page and more pages follow.
            Assert.True(Imprime())
            Assert.Equal(PorPagina, PrintingRow)
            Assert.Equal(1, PrintingPage)

            ' Under the header at x, the first row (y = 120) shows the value of that header's column.
            Dim Fonte As New Font("Verdana", 8, FontStyle.Regular)
            ' X holds the header positions indexed by column number. Only columns 2 to 7, at 400
            ' to 650, are checked: the expected value is drawn alone at its place and a 46 by 11
            ' pixel area is compared pixel for pixel.
            Dim X = {50, 200, 400, 450, 500, 550, 600, 650}
            For n = 2 To 7
                Dim Valor = CStr(dtaRelatorio.Rows(0)(Janela.dgtRelatorio.GridColumnStyles(n).MappingName))
                Dim Esperada As New Bitmap(850, Altura)
                Graphics.FromImage(Esperada).DrawString(Valor, Fonte, Brushes.Black, X(n), 120)
                Dim Tinta = 0
                For px = X(n) To X(n) + 45
                    For py = 120 To 130
                        Assert.Equal(Esperada.GetPixel(px, py), Folha.GetPixel(px, py))
                        If Esperada.GetPixel(px, py).A > 0 Then Tinta += 1
                    Next
                Next
                ' At least one inked pixel makes sure the compared area is not blank in both
                ' images.
                Assert.True(Tinta > 0)
            Next

            ' The remaining pages must use up all 200 rows, and the page counter rises at each
            ' break. At 81 per page the pages hold 81, 81 and 38 rows, giving (200 - 1) \ 81 = 2.
            Do While Imprime()
            Loop
            Assert.Equal(200, PrintingRow)
            Assert.Equal((200 - 1) \ PorPagina, PrintingPage)
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub ConfiguracoesLevamMinutosESegundosGravamEPerguntamAntesDeSair()
        Dim Monitor = IniciaMonitor()
        Try
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbConfiguracoes)
            ' The field opens at 20 minutes. Entering 135 minutes and leaving the field carries
            ' the whole hours, since 135 = 2 h 15 min; in the same way, 75 s becomes 1 min 15 s.
            Assert.Equal("20", Janela.txtDeslFalhaRedeMin.Text)
            Janela.txtDeslFalhaRedeMin.Text = "135"
            PerdeFoco(Janela.txtDeslFalhaRedeMin.TextBox1)
            Assert.Equal("2", Janela.txtDeslFalhaRedeH.Text)
            Assert.Equal("15", Janela.txtDeslFalhaRedeMin.Text)
            Janela.txtDeslBateriaBaixaSeg.Text = "75"
            PerdeFoco(Janela.txtDeslBateriaBaixaSeg.TextBox1)
            Assert.Equal("1", Janela.txtDeslBateriaBaixaMin.Text)
            Assert.Equal("15", Janela.txtDeslBateriaBaixaSeg.Text)
            ' A value of 15 for the UPS shutdown delay is rewritten as 10 when the field loses
            ' focus.
            Janela.txtDeslNobreak.Text = "15"
            PerdeFoco(Janela.txtDeslNobreak.TextBox1)
            Assert.Equal("10", Janela.txtDeslNobreak.Text)

            ' Applying with autostart checked writes the executable path under the machine Run
            ' key, and unchecking it and applying again removes that value. The empty SMTP port
            ' does not keep the account and other settings from being stored.
            Janela.chkAutoIniciar.Checked = True
            Janela.txtPortaSMTP.Text = ""
            Janela.txtConta.Text = "conta"
            Janela.btnConfiguracoesAplicar.PerformClick()
            Assert.Equal("conta", GetSetting("Power NT", "Configuracoes", "Conta", ""))
            Dim Run = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
            Assert.Equal(Application.ExecutablePath, Registry.LocalMachine.OpenSubKey(Run).GetValue("Power NT"))
            Assert.Equal("2", GetSetting("Power NT", "Configuracoes", "ShutDownFalhaRedeH", ""))
            Assert.Equal("10", GetSetting("Power NT", "Configuracoes", "DesligamentoNobreak", ""))
            Janela.chkAutoIniciar.Checked = False
            Janela.btnConfiguracoesAplicar.PerformClick()
            Assert.Null(Registry.LocalMachine.OpenSubKey(Run).GetValue("Power NT"))

            ' An unsaved edit raises "Save the changes?" when the panel is left. Answering No
            ' discards it, so Computador stays unstored.
            Janela.txtComputador.Text = "servidor"
            ResponderMensagem(DialogResult.No)
            ClicaBarra(Janela, Janela.tbbStatus)
            Assert.Equal("Save the changes?", UltimaMensagem)
            Assert.Equal("", GetSetting("Power NT", "Configuracoes", "Computador", ""))
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub MensagensEscondemOsTestesNoStandardEGravam()
        ' With these start arguments the test-related message fields are hidden, the bypass text
        ' shows its default, and Apply stays disabled until something changes.
        Dim Monitor = IniciaMonitor(3, 2, 9)
        Try
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbMensagens)
            Assert.False(Janela.txtTesteSolicitado.Visible)
            Assert.False(Janela.chkRegistrarRetornoTeste.Visible)
            Assert.Equal("Bypass mode:", Janela.txtBypass.Text)
            Assert.False(Janela.btnMensagensAplicar.Enabled)
            ' Applying stores the text under Mensagens and the warning choice as "False" under
            ' MensagensAvisos, and sets flagAtualizarVariaveis.
            Janela.txtBypass.Text = "Nobreak em bypass"
            Janela.chkAvisarBypass.Checked = False
            Janela.btnMensagensAplicar.PerformClick()
            Assert.Equal("Nobreak em bypass", GetSetting("Power NT", "Mensagens", "Bypass", ""))
            Assert.Equal("False", GetSetting("Power NT", "MensagensAvisos", "Bypass", ""))
            Assert.True(flagAtualizarVariaveis)
        Finally
            Encerra(Monitor)
        End Try
    End Sub

    <Fact>
    Public Sub AjudaSemNavegadorAvisaEEncerrarPerguntaAntes()
        Dim Monitor = IniciaMonitor()
        Try
            Dim Janela = AbreJanela(Monitor, Function(j) j.tbbStatus)
            ' The help button reports "Help is unavailable", and the queued OK dismisses that
            ' message.
            ResponderMensagem(DialogResult.OK)
            ClicaBarra(Janela, Janela.tbbAjuda)
            Assert.Equal("Help is unavailable", UltimaMensagem)

            ' Exit asks first: answering No leaves flagFechar False, and answering Yes sets it.
            ResponderMensagem(DialogResult.No)
            ClicaBarra(Janela, Janela.tbbEncerrar)
            Assert.Equal("Exit Power NT?", UltimaMensagem)
            Assert.False(flagFechar)
            ResponderMensagem(DialogResult.Yes)
            ClicaBarra(Janela, Janela.tbbEncerrar)
            Assert.True(flagFechar)
        Finally
            ' flagFechar is shared state, so it is reset whatever the outcome, which keeps later
            ' tests unaffected.
            flagFechar = False
            Encerra(Monitor)
        End Try
    End Sub

End Class
