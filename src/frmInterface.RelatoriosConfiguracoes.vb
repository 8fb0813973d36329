' Runs the main form's reports and settings pages. Report filter choices live in the
' "RelatorioFiltro" configuration section. AtualizaVariaveisRelatorio reads them into form-level
' variables, the filter group displays them, and applying writes them back and refreshes the
' report panel. Printing walks dtaRelatorio across pages, and the print button and the PrintPage
' handler share the PrintingRow, PrintingPage and PrintingTime counters to do it. On the settings
' page, showing the panel copies global values into the controls, any edit enables Apply, and
' Apply saves every field to "Configuracoes", syncs the Windows Run registry entry, closes the
' serial port when its settings change and switches the language.
Imports System.Security
Imports system.runtime.InteropServices
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports Microsoft.Win32

Partial Public Class frmInterface
    Inherits System.Windows.Forms.Form

#Region "PAGINA RELATORIOS"
    ''' <summary>
    ''' Switches the reports page into filter-editing mode: it hides the grid and its buttons, shows
    ''' the filter group, and loads the saved filter into the controls. The values are reread from
    ''' configuration first, so the form shows what was last saved rather than any unapplied edits.
    ''' </summary>
    Private Sub btnRelatoriosFiltrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelatoriosFiltrar.Click
        'ESCONDE BOTOES DE RELATORIOS
        btnRelatoriosFiltrar.Visible = False
        btnRelatoriosImprimir.Visible = False
        btnRelatoriosApagar.Visible = False
        btnRelatoriosSelecionarTudo.Visible = False
        labFiltroAplicado.Visible = False
        labRelatorioErro.Visible = False
        grdRelatorio.Visible = False
        'MOSTRA BOTOES DE FILTRO DE RELATORIOS
        grpFiltroRelatorio.Visible = True
        ' Must run before the assignments below, because they copy from the variables this call
        ' refreshes.
        AtualizaVariaveisRelatorio()
        'FORMATA ELEMENTOS NA TELA
        chkRelatoriosFiltroData.Checked = RelatoriosFiltroData
        ' A date equal to CDate("0:0:0"), which is midnight of the minimum date, marks "no date",
        ' so the box is left empty instead of showing that placeholder.
        txtRelatoriosFiltroDataDe.Text = IIf(RelatoriosFiltroDataDe <> CDate("0:0:0"), Format(RelatoriosFiltroDataDe, "dd/MM/yyyy"), "")
        txtRelatoriosFiltroDataA.Text = IIf(RelatoriosFiltroDataA <> CDate("0:0:0"), Format(RelatoriosFiltroDataA, "dd/MM/yyyy"), "")
        chkRelatoriosFiltroComunicacaoOk.Checked = RelatoriosFiltroComunicacaoOk
        chkRelatoriosFiltroFalhaComunicacao.Checked = RelatoriosFiltroFalhaComunicacao
        chkRelatoriosFiltroRedeOk.Checked = RelatoriosFiltroRedeOk
        chkRelatoriosFiltroFalhaRede.Checked = RelatoriosFiltroFalhaRede
        chkRelatoriosFiltroBateriaOk.Checked = RelatoriosFiltroBateriaOk
        chkRelatoriosFiltroBateriaBaixa.Checked = RelatoriosFiltroBateriaBaixa
        chkRelatoriosFiltroTesteSolicitado.Checked = RelatoriosFiltroTesteSolicitado
        chkRelatoriosFiltroRetornoTeste.Checked = RelatoriosFiltroRetornoTeste
        chkRelatoriosFiltroHibernacaoSistema.Checked = RelatoriosFiltroHibernacaoSistema
        chkRelatoriosFiltroDesligamentoSistema.Checked = RelatoriosFiltroDesligamentoSistema
        chkRelatoriosFiltroRetornoSistema.Checked = RelatoriosFiltroRetornoSistema
    End Sub

    ''' <summary>
    ''' Selects grid rows by index from 0 to the table's row count minus one, assuming the grid
    ''' shows exactly the rows of dtaRelatorio in the same order. An empty table selects nothing.
    ''' </summary>
    Private Sub btnRelatoriosSelecionarTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelatoriosSelecionarTudo.Click
        'SELECIONA TUDO
        Dim i As Integer
        For i = 0 To dtaRelatorio.Rows.Count - 1
            grdRelatorio.Select(i)
        Next
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default button, and does nothing unless the user
    ''' answers Yes.
    ''' </summary>
    Private Sub btnRelatoriosApagar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelatoriosApagar.Click
        'APAGA ARQUIVO
        If MessageBox.Show(ObtemMensagemIdioma("msgApagarTodosEventos", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
            ' Opening log.txt in Output mode truncates it to zero length, and closing it straight
            ' away leaves an empty file, which erases every stored event.
            FileOpen(1, GetPath() & "log.txt", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
            FileClose(1)
            ' Reruns the reports panel's VisibleChanged handler so the page reflects the emptied
            ' log, the same step the filter-apply path ends with.
            pnlRelatorios_VisibleChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Prints only when the printer dialog returns OK.
    ''' </summary>
    Private Sub btnRelatoriosImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelatoriosImprimir.Click
        If prdPrincipal.ShowDialog() = Windows.Forms.DialogResult.OK Then
            prnPrincipal.DocumentName = "Power NT"
            ' The counters are reset before each print job because prnPrincipal_PrintPage is
            ' raised once per page and resumes from PrintingRow. PrintingTime is captured once so
            ' that every page header carries the same timestamp.
            PrintingRow = 0
            PrintingPage = 0
            PrintingTime = Now
            prnPrincipal.Print()
        End If
    End Sub

    ''' <summary>
    ''' Prints dtaRelatorio in eight columns. The x positions (50, 200, 400, 450, 500, 550, 600,
    ''' 650) are shared by the headers and the rows. GridColumnStyles 4 to 6 are Carga, Bateria and
    ''' Frequencia, while data columns 4 to 6 are Frequencia, Carga and Bateria, so each row draws
    ''' data column 5, 6 and 4 under them.
    ''' </summary>
    Private Sub prnPrincipal_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prnPrincipal.PrintPage
        Dim YPos As Integer
        Dim LinesPerPage As Integer

        ' The fonts and brush are created again on every page event.
        Dim fntTexto As New Font("Verdana", 8, FontStyle.Regular)
        Dim fntCabecalho As New Font("Verdana", 8, FontStyle.Bold)
        Dim objBrush As New SolidBrush(Color.Black)

        e.Graphics.DrawString("Power NT", fntTexto, objBrush, 0, 0)
        ' YPos is the vertical offset inside the current page, and LinesPerPage is added to it as
        ' the top margin of the data rows, so the first row sits at y = 120, below the headers at
        ' y = 100.
        YPos = 0
        LinesPerPage = 120
        While PrintingRow < dtaRelatorio.Rows.Count()
            ' YPos is 0 only on the first pass of each page event, so the title line and column
            ' headers are drawn once at the top of every page.
            If YPos = 0 Then
                ' The title joins the localized report caption, the print time, the localized page
                ' caption and PrintingPage. PrintingPage starts at 0, so the first page is
                ' labelled 0.
                e.Graphics.DrawString(ObtemMensagemIdioma("msgRelatorioEventos", IdiomaPortugues1Spanol2English3) & PrintingTime.ToString & ObtemMensagemIdioma("msgPagina", IdiomaPortugues1Spanol2English3) & PrintingPage.ToString, fntCabecalho, objBrush, 50, 50)
                e.Graphics.DrawString(dgtRelatorio.GridColumnStyles(0).HeaderText, fntCabecalho, objBrush, 50, 100)
                e.Graphics.DrawString(dgtRelatorio.GridColumnStyles(1).HeaderText, fntCabecalho, objBrush, 200, 100)
                e.Graphics.DrawString(dgtRelatorio.GridColumnStyles(2).HeaderText, fntCabecalho, objBrush, 400, 100)
                e.Graphics.DrawString(dgtRelatorio.GridColumnStyles(3).HeaderText, fntCabecalho, objBrush, 450, 100)
                e.Graphics.DrawString(dgtRelatorio.GridColumnStyles(4).HeaderText, fntCabecalho, objBrush, 500, 100)
                e.Graphics.DrawString(dgtRelatorio.GridColumnStyles(5).HeaderText, fntCabecalho, objBrush, 550, 100)
                e.Graphics.DrawString(dgtRelatorio.GridColumnStyles(6).HeaderText, fntCabecalho, objBrush, 600, 100)
                e.Graphics.DrawString(dgtRelatorio.GridColumnStyles(7).HeaderText, fntCabecalho, objBrush, 650, 100)
            End If
            ' Rows are drawn 10 units apart at YPos + 120. Items 5, 6 and 4 are printed out of
            ' order so that they line up under their headers.
            e.Graphics.DrawString(dtaRelatorio.Rows(PrintingRow).Item(0), fntTexto, objBrush, 50, YPos + LinesPerPage)
            e.Graphics.DrawString(dtaRelatorio.Rows(PrintingRow).Item(1), fntTexto, objBrush, 200, YPos + LinesPerPage)
            e.Graphics.DrawString(dtaRelatorio.Rows(PrintingRow).Item(2), fntTexto, objBrush, 400, YPos + LinesPerPage)
            e.Graphics.DrawString(dtaRelatorio.Rows(PrintingRow).Item(3), fntTexto, objBrush, 450, YPos + LinesPerPage)
            e.Graphics.DrawString(dtaRelatorio.Rows(PrintingRow).Item(5), fntTexto, objBrush, 500, YPos + LinesPerPage)
            e.Graphics.DrawString(dtaRelatorio.Rows(PrintingRow).Item(6), fntTexto, objBrush, 550, YPos + LinesPerPage)
            e.Graphics.DrawString(dtaRelatorio.Rows(PrintingRow).Item(4), fntTexto, objBrush, 600, YPos + LinesPerPage)
            e.Graphics.DrawString(dtaRelatorio.Rows(PrintingRow).Item(7), fntTexto, objBrush, 650, YPos + LinesPerPage)
            PrintingRow = PrintingRow + 1
            YPos = YPos + 10
            ' HasMorePages is cleared after every row, so if the table runs out inside this loop
            ' the job ends on this page.
            e.HasMorePages = False
            ' PaperSize.Height is in hundredths of an inch. For a height of 1100 the threshold is
            ' 800: the check first passes when YPos reaches 810, after 81 rows drawn from y = 120
            ' to y = 920. Control then leaves with HasMorePages set, and the next page event
            ' continues at the saved PrintingRow.
            If YPos > prnPrincipal.DefaultPageSettings.PaperSize.Height - 300 Then
                YPos = 0
                e.HasMorePages = True
                PrintingPage = PrintingPage + 1
                Exit Sub
            End If
        End While
    End Sub

    ''' <summary>
    ''' Persists every filter control and then returns to the report view. The date filter itself is
    ''' saved from its checkbox, and each date is saved only when it parses.
    ''' </summary>
    Private Sub btnRelatoriosFiltroAplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelatoriosFiltroAplicar.Click
        'GRAVA CADA UMA DAS OPCOES
        GravaConfigBoolean("RelatorioFiltro", "Data", chkRelatoriosFiltroData.Checked)
        ' Blank or unparseable text is stored as the CDate("0:0:0") marker, which
        ' btnRelatoriosFiltrar_Click later shows as an empty box. For example, "31/02/2020" fails
        ' IsDate and is saved as the marker.
        If IsDate(txtRelatoriosFiltroDataDe.Text) = True Then
            GravaConfigData("RelatorioFiltro", "DataDe", CDate(txtRelatoriosFiltroDataDe.Text))
        Else
            GravaConfigData("RelatorioFiltro", "DataDe", CDate("0:0:0"))
        End If
        If IsDate(txtRelatoriosFiltroDataA.Text) = True Then
            GravaConfigData("RelatorioFiltro", "DataA", CDate(txtRelatoriosFiltroDataA.Text))
        Else
            GravaConfigData("RelatorioFiltro", "DataA", CDate("0:0:0"))
        End If
        GravaConfigBoolean("RelatorioFiltro", "ComunicacaoOk", chkRelatoriosFiltroComunicacaoOk.Checked)
        GravaConfigBoolean("RelatorioFiltro", "FalhaComunicacao", chkRelatoriosFiltroFalhaComunicacao.Checked)
        GravaConfigBoolean("RelatorioFiltro", "RedeOk", chkRelatoriosFiltroRedeOk.Checked)
        GravaConfigBoolean("RelatorioFiltro", "FalhaRede", chkRelatoriosFiltroFalhaRede.Checked)
        GravaConfigBoolean("RelatorioFiltro", "BateriaOk", chkRelatoriosFiltroBateriaOk.Checked)
        GravaConfigBoolean("RelatorioFiltro", "BateriaBaixa", chkRelatoriosFiltroBateriaBaixa.Checked)
        GravaConfigBoolean("RelatorioFiltro", "TesteSolicitado", chkRelatoriosFiltroTesteSolicitado.Checked)
        GravaConfigBoolean("RelatorioFiltro", "RetornoTeste", chkRelatoriosFiltroRetornoTeste.Checked)
        GravaConfigBoolean("RelatorioFiltro", "HibernacaoSistema", chkRelatoriosFiltroHibernacaoSistema.Checked)
        GravaConfigBoolean("RelatorioFiltro", "DesligamentoSistema", chkRelatoriosFiltroDesligamentoSistema.Checked)
        GravaConfigBoolean("RelatorioFiltro", "RetornoSistema", chkRelatoriosFiltroRetornoSistema.Checked)

        ' Reuses the cancel handler to restore the grid and buttons, then reruns the panel's
        ' VisibleChanged handler so the report is rebuilt with the new filter.
        btnRelatoriosFiltroCancelar_Click(sender, e)
        pnlRelatorios_VisibleChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Restores the report view without saving anything, so edits made in the filter group are
    ''' dropped until the next filter click reloads the saved values. labRelatorioErro is hidden by
    ''' the filter click but not shown again here.
    ''' </summary>
    Private Sub btnRelatoriosFiltroCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelatoriosFiltroCancelar.Click
        'ESCONDE BOTOES DE FILTRO
        btnRelatoriosFiltrar.Visible = True
        btnRelatoriosImprimir.Visible = True
        btnRelatoriosSelecionarTudo.Visible = True
        btnRelatoriosApagar.Visible = True
        labFiltroAplicado.Visible = True
        grdRelatorio.Visible = True
        grpFiltroRelatorio.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps the date labels and text boxes usable only while the date filter is checked. The
    ''' handler has no parameters, which Handles allows through relaxed delegate binding.
    ''' </summary>
    Private Sub chkRelatoriosFiltroData_CheckedChanged() Handles chkRelatoriosFiltroData.CheckedChanged
        'EVENTO DE AJUSTE DE CAMPOS DATA
        labRelatoriosFiltroDataDe.Enabled = chkRelatoriosFiltroData.Checked
        labRelatoriosFiltroDataA.Enabled = chkRelatoriosFiltroData.Checked
        txtRelatoriosFiltroDataDe.Enabled = chkRelatoriosFiltroData.Checked
        txtRelatoriosFiltroDataA.Enabled = chkRelatoriosFiltroData.Checked
    End Sub

    ''' <summary>
    ''' Maps an event code to its label text in the current language. A code with no Case here, for
    ''' example a value outside EventosEnum, leaves the function's return value as Nothing.
    ''' </summary>
    Private Function DescricaoEvento(ByVal Evento As Integer) As String
        'DETERMINA FUNCAO DE CADA NUMERO NO RELATORIO
        Select Case Evento
            Case EventosEnum.ComunicacaoOK : DescricaoEvento = ObtemMensagemIdioma("labComunicacaoOk", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.FalhaComunicacao : DescricaoEvento = ObtemMensagemIdioma("labFalhaComunicacao", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.RedeOK : DescricaoEvento = ObtemMensagemIdioma("labRedeOk", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.FalhaRede : DescricaoEvento = ObtemMensagemIdioma("labFalhaRede", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.BateriaOK : DescricaoEvento = ObtemMensagemIdioma("labBateriaOk", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.BateriaBaixa : DescricaoEvento = ObtemMensagemIdioma("labBateriaBaixa", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.DesligamentoSistema : DescricaoEvento = ObtemMensagemIdioma("labDesligamentoSistema", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.HibernacaoSistema : DescricaoEvento = ObtemMensagemIdioma("labHibernacaoSistema", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.RetornoSistema : DescricaoEvento = ObtemMensagemIdioma("labRetornoSistema", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.TesteSolicitado : DescricaoEvento = ObtemMensagemIdioma("labTesteSolicitado", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.RetornoTeste : DescricaoEvento = ObtemMensagemIdioma("labRetornoTeste", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.Bypass : DescricaoEvento = ObtemMensagemIdioma("labBypass", IdiomaPortugues1Spanol2English3)
            Case EventosEnum.Anormalidade : DescricaoEvento = ObtemMensagemIdioma("labAnormalidade", IdiomaPortugues1Spanol2English3)
        End Select
    End Function

    ''' <summary>
    ''' Loads the saved report filter into the form-level variables. With no saved configuration,
    ''' the date filter is off, both dates are the "no date" marker, and every event type is
    ''' included.
    ''' </summary>
    Private Sub AtualizaVariaveisRelatorio()
        'ATUALIZA AS VARIAVEIS DE FILTRO INTERNO DO PROGRAMA
        RelatoriosFiltroData = LeConfigBoolean("RelatorioFiltro", "Data", False)
        RelatoriosFiltroDataDe = LeConfigData("RelatorioFiltro", "DataDe", CDate("0:0:0"))
        RelatoriosFiltroDataA = LeConfigData("RelatorioFiltro", "DataA", CDate("0:0:0"))
        RelatoriosFiltroComunicacaoOk = LeConfigBoolean("RelatorioFiltro", "ComunicacaoOk", True)
        RelatoriosFiltroFalhaComunicacao = LeConfigBoolean("RelatorioFiltro", "FalhaComunicacao", True)
        RelatoriosFiltroRedeOk = LeConfigBoolean("RelatorioFiltro", "RedeOk", True)
        RelatoriosFiltroFalhaRede = LeConfigBoolean("RelatorioFiltro", "FalhaRede", True)
        RelatoriosFiltroBateriaOk = LeConfigBoolean("RelatorioFiltro", "BateriaOk", True)
        RelatoriosFiltroBateriaBaixa = LeConfigBoolean("RelatorioFiltro", "BateriaBaixa", True)
        RelatoriosFiltroTesteSolicitado = LeConfigBoolean("RelatorioFiltro", "TesteSolicitado", True)
        RelatoriosFiltroRetornoTeste = LeConfigBoolean("RelatorioFiltro", "RetornoTeste", True)
        RelatoriosFiltroHibernacaoSistema = LeConfigBoolean("RelatorioFiltro", "HibernacaoSistema", True)
        RelatoriosFiltroDesligamentoSistema = LeConfigBoolean("RelatorioFiltro", "DesligamentoSistema", True)
        RelatoriosFiltroRetornoSistema = LeConfigBoolean("RelatorioFiltro", "RetornoSistema", True)
    End Sub

#End Region

#Region "PAGINA CONFIGURACOES"
    ''' <summary>
    ''' Copies the global settings into the controls only when the panel becomes visible, and skips
    ''' the copy when it is hidden. Several of the assignments below raise TextChanged or
    ''' CheckedChanged handlers that turn Apply on, which is why Apply is disabled at the end.
    ''' </summary>
    Private Sub pnlConfiguracoes_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlConfiguracoes.VisibleChanged
        'QUANDO MOSTRA A PAGINA DE CONFIGURACAO, TRAS OS VALORES PARA DENTRO DO APP

        'SE A PAGINA ESTIVER MOSTRA, CARREGA VALORES
        If pnlConfiguracoes.Visible = True Then

            'TIPO DE COMUNICACAO
            Select Case USB0TrueSerial1Standard2
                ' A value outside 0 to 2 checks no radio button, so the controls keep whatever
                ' selection they already had.
                Case 0 : rbtComunicacaoUSB.Checked = True
                Case 1 : rbtComunicacaoTrueSerial.Checked = True
                Case 2 : rbtComunicacaoStandard.Checked = True
            End Select
            ' Called directly so that whatever that handler adjusts matches the loaded
            ' communication type, even when setting Checked above did not raise it.
            rbtTrueSerial_CheckedChanged(sender, e)
            txtPortaSerial.Text = PortaSerial

            'FINAL DA COMUNICACAO
            txtDeslFalhaRedeMin.Text = DeslFalhaRedeMin
            txtDeslFalhaRedeH.Text = DeslFalhaRedeH
            txtDeslBateriaBaixaMin.Text = DeslBateriaBaixaMin
            txtDeslBateriaBaixaSeg.Text = DeslBateriaBaixaSeg
            txtDeslNobreak.Text = DesligamentoNobreak
            chkDesligarNobreak.Checked = DesligarNobreak

            'ENVIAR EMAIL
            chkAtivarEmail.Checked = AtivarEmail
            chkEnviarMensagens.Checked = EnviarMensagens
            txtComputador.Text = Computador
            ' Auto-start is read from the machine-wide Run key. A missing "Power NT" value yields
            ' the "" default and leaves the box unchecked.
            If Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run").GetValue("Power NT", "") = "" Then
                chkAutoIniciar.Checked = False
            Else
                chkAutoIniciar.Checked = True
            End If

            'SELECAO DE FINAL E LINGUAGEM
            If HibernarTrueDesligarFalse Then
                rbtFinalHibernar.Checked = True
            Else
                rbtFinalDesligar.Checked = True
            End If
            ' Only the values 1, 2 and 3 select a language button, and any other value leaves the
            ' current selection.
            If IdiomaPortugues1Spanol2English3 = 1 Then rbtIdiomaPortugues.Checked = True
            If IdiomaPortugues1Spanol2English3 = 2 Then rbtIdiomaSpanol.Checked = True
            If IdiomaPortugues1Spanol2English3 = 3 Then rbtIdiomaEnglish.Checked = True

            'TRAZ VALORES DO EMAIL
            txtRemetente.Text = Remetente
            txtDestinatario.Text = Destinatario
            txtCabecalho.Text = Cabecalho
            txtServidorSMTP.Text = Servidor
            txtPortaSMTP.Text = PortaSMTP
            txtConta.Text = Conta
            txtSenha.Text = Senha
            chkAutenticacao.Checked = Autenticacao

            'FORMATA ELEMENTOS NA TELA
            grpConfigEmail.Enabled = chkAtivarEmail.Checked
            labComputador.Enabled = chkEnviarMensagens.Checked
            txtComputador.Enabled = chkEnviarMensagens.Checked
            txtConta.Enabled = chkAutenticacao.Checked
            txtSenha.Enabled = chkAutenticacao.Checked
            ' This must stay after every assignment above, since those assignments re-enable Apply
            ' through their change handlers.
            btnConfiguracoesAplicar.Enabled = False

            'PARA FICAR EM CIMA DA TELA
            grpTipoComunicacao.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Saves every setting from the controls, then raises flags for the rest of the program. The
    ''' serial port is closed only when the communication type or the port number changes.
    ''' </summary>
    Private Sub btnConfiguracoesAplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfiguracoesAplicar.Click
        'EVENTO - SALVA VALORES NO ARQUIVO DE CONFIGURACAO, ATUALIZA VARIAVEIS GLOBAIS E ATIVA LEITURAS DA SERIAL
        Dim TipoComunicacao As Integer

        'SALVA E APLICA VALORES DE COMUNICACAO
        If rbtComunicacaoUSB.Checked Then TipoComunicacao = 0
        If rbtComunicacaoTrueSerial.Checked Then TipoComunicacao = 1
        If rbtComunicacaoStandard.Checked Then TipoComunicacao = 2
        GravaConfigLong("Configuracoes", "USB0TrueSerial1Standard2", TipoComunicacao)
        ' The comparison is against the global value still in memory, since the globals are not
        ' reloaded here. A change in type closes the port so it is not left open with the old
        ' settings.
        If TipoComunicacao <> USB0TrueSerial1Standard2 Then frmMon.serPrincipal.Close()
        GravaConfigLong("Configuracoes", "PortaSerial", Val(txtPortaSerial.Text))
        ' Val reads the leading number in the text, so "3a" compares as 3 and a blank box as 0.
        If Val(txtPortaSerial.Text) <> PortaSerial Then frmMon.serPrincipal.Close()

        'SALVA E APLICA VALORES DE DESLIGAMENTO
        GravaConfigLong("Configuracoes", "ShutDownFalhaRedeH", Val(txtDeslFalhaRedeH.Text))
        GravaConfigLong("Configuracoes", "ShutDownFalhaRedeMin", Val(txtDeslFalhaRedeMin.Text))
        GravaConfigLong("Configuracoes", "ShutDownBateriaBaixaMin", Val(txtDeslBateriaBaixaMin.Text))
        GravaConfigLong("Configuracoes", "ShutDownBateriaBaixaSeg", Val(txtDeslBateriaBaixaSeg.Text))
        GravaConfigLong("Configuracoes", "DesligamentoNobreak", Val(txtDeslNobreak.Text))
        GravaConfigBoolean("Configuracoes", "DesligarNobreak", chkDesligarNobreak.Checked)

        'SALVA E APLICA VALORES DE EMAIL
        GravaConfigBoolean("Configuracoes", "AtivarEmail", chkAtivarEmail.Checked)
        GravaConfigBoolean("Configuracoes", "EnviarMensagens", chkEnviarMensagens.Checked)
        GravaConfigString("Configuracoes", "Computador", txtComputador.Text)
        Dim idioma As Integer
        Dim regKey As RegistryKey
        ' The Run key is opened read-only for the checks and reopened writable only when an entry
        ' must be added or removed.
        regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", False)
        ' When the entry is missing and auto-start is wanted, the executable's path is written. If
        ' writing to HKLM is refused, a message appears and the box is unchecked again.
        If regKey.GetValue("Power NT", "") = "" And chkAutoIniciar.Checked = True Then
            Try
                regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                regKey.SetValue("Power NT", Application.ExecutablePath)
            Catch ex As Exception
                MsgBox(ObtemMensagemIdioma("msgErroPermissaoAutoIniciar", IdiomaPortugues1Spanol2English3), MsgBoxStyle.Critical)
                chkAutoIniciar.Checked = False
            End Try
        End If
        ' After a successful write, regKey now holds the written value and the box is still
        ' checked, so this removal branch is skipped in the same call. The entry is removed only
        ' when it exists and the box is clear, and a refusal re-checks the box.
        If regKey.GetValue("Power NT", "") <> "" And chkAutoIniciar.Checked = False Then
            Try
                regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                regKey.DeleteValue("Power NT")
            Catch ex As Exception
                MsgBox(ObtemMensagemIdioma("msgErroPermissaoAutoIniciar", IdiomaPortugues1Spanol2English3), MsgBoxStyle.Critical)
                chkAutoIniciar.Checked = True
            End Try
        End If

        'SALVA E APLICA PREFERENCIAS DO USUARIO - SE SELECIONADO O DE DESLIGAMENTO, INCLUI IDIOMA
        GravaConfigBoolean("Configuracoes", "HibernarTrueDesligarFalse", rbtFinalHibernar.Checked)
        ' If no language button is checked, idioma stays 0 and 0 is saved.
        If rbtIdiomaPortugues.Checked Then idioma = 1
        If rbtIdiomaSpanol.Checked Then idioma = 2
        If rbtIdiomaEnglish.Checked Then idioma = 3
        GravaConfigLong("Configuracoes", "IdiomaPortugues1Spanol2English3", idioma)

        'SALVA E APLICA VALORES DE CONEXAO
        GravaConfigString("Configuracoes", "Remetente", txtRemetente.Text)
        GravaConfigString("Configuracoes", "Destinatario", txtDestinatario.Text)
        GravaConfigString("Configuracoes", "Cabecalho", txtCabecalho.Text)
        GravaConfigString("Configuracoes", "Servidor", txtServidorSMTP.Text)
        GravaConfigLong("Configuracoes", "PortaSMTP", Val(txtPortaSMTP.Text))
        GravaConfigString("Configuracoes", "Conta", txtConta.Text)
        GravaConfigString("Configuracoes", "Senha", txtSenha.Text)
        GravaConfigString("Configuracoes", "Autenticacao", chkAutenticacao.Checked)

        'ATUALIZA AS VARIAVEIS DO SISTEMA
        flagAtualizarVariaveis = True

        'ATUALIZA IMEDIATAMENTE A LINGUAGEM SELECIONADA
        If rbtIdiomaPortugues.Checked Then SelecionaIdioma(1)
        If rbtIdiomaSpanol.Checked Then SelecionaIdioma(2)
        If rbtIdiomaEnglish.Checked Then SelecionaIdioma(3)
        ' Apply is disabled last, because unchecking or re-checking auto-start in the Catch blocks
        ' raises its change handler and enables Apply again.
        btnConfiguracoesAplicar.Enabled = False
        ' Raised so the status bar is redrawn with the new settings.
        AtualizarBarraDeStatus = True
    End Sub

    ''' <summary>
    ''' This handler and the ones below mark the settings as changed by enabling Apply, and they
    ''' also fire while pnlConfiguracoes_VisibleChanged loads the values.
    ''' </summary>
    Private Sub txtPortaSerial_TextChanged() Handles txtPortaSerial.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtDeslFalhaRedeH_TextChanged() Handles txtDeslFalhaRedeH.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtDeslFalhaRedeMin_TextChanged() Handles txtDeslFalhaRedeMin.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtDeslBateriaBaixaMin_TextChanged() Handles txtDeslBateriaBaixaMin.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtDeslBateriaBaixaSeg_TextChanged() Handles txtDeslBateriaBaixaSeg.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtDeslNobreak_TextChanged() Handles txtDeslNobreak.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub chkAutoIniciar_CheckedChanged() Handles chkAutoIniciar.CheckedChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub chkDesligarNobreak_CheckedChanged() Handles chkDesligarNobreak.CheckedChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    ''' <summary>
    ''' Besides enabling Apply, the e-mail group follows the checkbox, the same rule the panel
    ''' applies when it loads.
    ''' </summary>
    Private Sub chkAtivarEmail_CheckedChanged() Handles chkAtivarEmail.CheckedChanged
        grpConfigEmail.Enabled = chkAtivarEmail.Checked
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    ''' <summary>
    ''' The account and password fields are editable only while authentication is checked.
    ''' </summary>
    Private Sub chkAutenticacao_CheckedChanged() Handles chkAutenticacao.CheckedChanged
        txtSenha.Enabled = chkAutenticacao.Checked
        txtConta.Enabled = chkAutenticacao.Checked
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    ''' <summary>
    ''' The computer name field is editable only while sending messages is checked.
    ''' </summary>
    Private Sub chkEnviarMensagens_CheckedChanged() Handles chkEnviarMensagens.CheckedChanged
        txtComputador.Enabled = chkEnviarMensagens.Checked
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtComputador_TextChanged() Handles txtComputador.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtRemetente_TextChanged() Handles txtRemetente.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtDestinatario_TextChanged() Handles txtDestinatario.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtCabecalho_TextChanged() Handles txtCabecalho.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtServidorSMTP_TextChanged() Handles txtServidorSMTP.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

#End Region

End Class
