' Switches the main window between its panels and copies live readings and status flags onto the
' screen. Toolbar clicks go through tlbPrincipal_ButtonClick, which offers to save pending message
' or configuration edits and stores the Comandos test minutes before EscolhePainel shows one panel
' and presses its matching toolbar button. AtualizaValoresInterface, AtualizaBarraDeStatus and
' InterrupcaoLeitura copy shared readings and status flags into gauges, labels and status-bar
' panels, with -1 marking a reading that is not available. The Comandos buttons send text commands
' ending in a carriage return through EnviaComando. Showing the Relatorios panel reads log.txt
' into dtaRelatorio, filtered by the RelatoriosFiltro flags, and binds it to the grid.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing


Partial Public Class frmInterface
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the save steps below before the switch, because EscolhePainel hides the current panel
    ''' and its pending values would otherwise be left behind.
    ''' </summary>
    Private Sub tlbPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbPrincipal.ButtonClick

        ' An enabled Apply button is taken as the sign of unsaved edits on the visible panel.
        ' Answering Yes runs its Apply handler before the panel is hidden. Answering No leaves the
        ' edits unapplied, and the switch still goes ahead.
        If pnlMensagens.Visible And btnMensagensAplicar.Enabled Then
            If MsgBox(ObtemMensagemIdioma("msgDesejaSalvar", IdiomaPortugues1Spanol2English3), vbYesNo + vbQuestion, "Power NT") = vbYes Then
                btnMensagensAplicar_Click(sender, e)
            End If
        End If

        ' Same check and prompt for the configuration panel, using its own Apply handler.
        If pnlConfiguracoes.Visible And btnConfiguracoesAplicar.Enabled Then
            If MsgBox(ObtemMensagemIdioma("msgDesejaSalvar", IdiomaPortugues1Spanol2English3), vbYesNo + vbQuestion, "Power NT") = vbYes Then
                btnConfiguracoesAplicar_Click(sender, e)
            End If
        End If

        ' The test-minutes value is stored whenever the Comandos panel is on screen, whatever
        ' toolbar button was clicked. This lets it survive leaving the panel.
        ' pnlComandos_VisibleChanged reads it back with a default of 1.
        If pnlComandos.Visible Then
            GravaConfigLong("Comandos", "TempoDesligamento", nudTestarNMin.Value)
        End If

        ' The clicked button's Tag selects the action, so Encerrar and Ajuda also pass through the
        ' save steps above.
        EscolhePainel(e.Button.Tag)
    End Sub

    ''' <summary>
    ''' Shows the panel named by Tag, hides the other six, and sets each toolbar button's Pushed
    ''' state so only the matching one looks pressed; tbbEncerrar is released in every panel case. A
    ''' Tag with no matching case, such as an empty string, changes nothing. AtualizaBarraDeStatus
    ''' also calls it directly, which skips the save prompts of the toolbar handler.
    ''' </summary>
    Public Sub EscolhePainel(ByVal Tag As String)

        Select Case Tag
            Case "Status"

                ' Changing Visible here raises the VisibleChanged handlers further down. Showing
                ' Comandos reloads the saved test minutes, showing Relatorios rereads the log, and
                ' hiding Relatorios drops dtaRelatorio.
                pnlStatus.Visible = True
                pnlMedidores.Visible = False
                pnlComandos.Visible = False
                pnlGraficos.Visible = False
                pnlRelatorios.Visible = False
                pnlConfiguracoes.Visible = False
                pnlMensagens.Visible = False

                tbbStatus.Pushed = True
                tbbMedidores.Pushed = False
                tbbComandos.Pushed = False
                tbbGraficos.Pushed = False
                tbbRelatorios.Pushed = False
                tbbConfiguracoes.Pushed = False
                tbbMensagens.Pushed = False
                tbbEncerrar.Pushed = False
            Case "Medidores"

                pnlStatus.Visible = False
                pnlMedidores.Visible = True
                pnlComandos.Visible = False
                pnlGraficos.Visible = False
                pnlRelatorios.Visible = False
                pnlConfiguracoes.Visible = False
                pnlMensagens.Visible = False

                tbbStatus.Pushed = False
                tbbMedidores.Pushed = True
                tbbComandos.Pushed = False
                tbbGraficos.Pushed = False
                tbbRelatorios.Pushed = False
                tbbConfiguracoes.Pushed = False
                tbbMensagens.Pushed = False
                tbbEncerrar.Pushed = False
            Case "Graficos"

                pnlStatus.Visible = False
                pnlMedidores.Visible = False
                pnlComandos.Visible = False
                pnlGraficos.Visible = True
                pnlRelatorios.Visible = False
                pnlConfiguracoes.Visible = False
                pnlMensagens.Visible = False

                tbbStatus.Pushed = False
                tbbMedidores.Pushed = False
                tbbGraficos.Pushed = True
                tbbComandos.Pushed = False
                tbbRelatorios.Pushed = False
                tbbConfiguracoes.Pushed = False
                tbbMensagens.Pushed = False
                tbbEncerrar.Pushed = False
            Case "Comandos"

                pnlStatus.Visible = False
                pnlMedidores.Visible = False
                pnlComandos.Visible = True
                pnlGraficos.Visible = False
                pnlRelatorios.Visible = False
                pnlConfiguracoes.Visible = False
                pnlMensagens.Visible = False

                tbbStatus.Pushed = False
                tbbMedidores.Pushed = False
                tbbComandos.Pushed = True
                tbbGraficos.Pushed = False
                tbbRelatorios.Pushed = False
                tbbConfiguracoes.Pushed = False
                tbbMensagens.Pushed = False
                tbbEncerrar.Pushed = False
            Case "Relatorios"

                pnlStatus.Visible = False
                pnlMedidores.Visible = False
                pnlComandos.Visible = False
                pnlGraficos.Visible = False
                pnlRelatorios.Visible = True
                pnlConfiguracoes.Visible = False
                pnlMensagens.Visible = False

                tbbStatus.Pushed = False
                tbbMedidores.Pushed = False
                tbbComandos.Pushed = False
                tbbGraficos.Pushed = False
                tbbRelatorios.Pushed = True
                tbbConfiguracoes.Pushed = False
                tbbMensagens.Pushed = False
                tbbEncerrar.Pushed = False
            Case "Configuracoes"

                pnlStatus.Visible = False
                pnlMedidores.Visible = False
                pnlComandos.Visible = False
                pnlGraficos.Visible = False
                pnlRelatorios.Visible = False
                pnlConfiguracoes.Visible = True
                pnlMensagens.Visible = False

                tbbStatus.Pushed = False
                tbbMedidores.Pushed = False
                tbbComandos.Pushed = False
                tbbGraficos.Pushed = False
                tbbRelatorios.Pushed = False
                tbbConfiguracoes.Pushed = True
                tbbMensagens.Pushed = False
                tbbEncerrar.Pushed = False
            Case "Mensagens"

                pnlStatus.Visible = False
                pnlMedidores.Visible = False
                pnlComandos.Visible = False
                pnlGraficos.Visible = False
                pnlRelatorios.Visible = False
                pnlConfiguracoes.Visible = False
                pnlMensagens.Visible = True

                tbbStatus.Pushed = False
                tbbMedidores.Pushed = False
                tbbComandos.Pushed = False
                tbbGraficos.Pushed = False
                tbbRelatorios.Pushed = False
                tbbConfiguracoes.Pushed = False
                tbbMensagens.Pushed = True
                tbbEncerrar.Pushed = False
            ' Encerrar leaves panels and buttons untouched and only sets flagFechar when the
            ' answer is Yes. The default button is No, so pressing Enter keeps the program
            ' running.
            Case "Encerrar"

                If MessageBox.Show(ObtemMensagemIdioma("msgDesejaEncerrar", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
                    flagFechar = True
                End If

            Case "Ajuda"
                Try
                    ' GetPath() is joined directly to the relative name, so it has to end with a
                    ' path separator. Any failure to launch lands in the Catch and shows the
                    ' help-unavailable message instead of raising, whether the file is missing or
                    ' no program is associated with it.
                    System.Diagnostics.Process.Start(GetPath() & "ajuda\ajuda.htm")
                Catch
                    MessageBox.Show(ObtemMensagemIdioma("msgAjudaIndisponivel", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Copies the countdown state into the status bar and the Status panel labels. While
    ''' ContagemParaDesligamento is set, TempoDesligamento is shown through ConverteSparaHMS in both
    ''' places. Otherwise the bar text is cleared and both labels are hidden; labStatusDesligamento1
    ''' keeps its last text until the next countdown overwrites it.
    ''' </summary>
    Public Sub InterrupcaoLeitura()

        If ContagemParaDesligamento Then
            pnlTempoDesligamento.Text = ConverteSparaHMS(TempoDesligamento)
            labStatusDesligamento1.Text = ConverteSparaHMS(TempoDesligamento)
            labStatusDesligamento.Visible = True
            labStatusDesligamento1.Visible = True
        Else
            pnlTempoDesligamento.Text = ""
            labStatusDesligamento.Visible = False
            labStatusDesligamento1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Pushes six shared readings into their gauges using one pattern each. Valor is assigned only
    ''' when the reading differs from the Last copy kept from the previous call. The Last copy is
    ''' then updated. Finally the gauge, its label and, for every reading except the two voltages,
    ''' its rbt control are shown or hidden depending on whether the reading is -1.
    ''' </summary>
    Public Sub AtualizaValoresInterface()

        If LastTensaoEntrada <> TensaoEntrada Then
            ' Example: a reading going from 220 to -1 is still assigned to the gauge, and the
            ' block below then hides it. When it later returns to 220, the gauge gets the new
            ' value and reappears.
            gauTensaoEntrada.Valor = TensaoEntrada
        End If
        ' Updated on every call, so the comparison above always compares against the value from
        ' the previous call.
        LastTensaoEntrada = TensaoEntrada
        If TensaoEntrada <> -1 Then
            gauTensaoEntrada.Visible = True
            labTensaoEntrada.Visible = True
        Else
            gauTensaoEntrada.Visible = False
            labTensaoEntrada.Visible = False

        End If

        ' Output voltage, like input voltage, has only a gauge and a label to toggle and no rbt
        ' control.
        If LastTensaoSaida <> TensaoSaida Then
            gauTensaoSaida.Valor = TensaoSaida
        End If
        LastTensaoSaida = TensaoSaida
        If TensaoSaida <> -1 Then
            gauTensaoSaida.Visible = True
            labTensaoSaida.Visible = True
        Else
            gauTensaoSaida.Visible = False
            labTensaoSaida.Visible = False

        End If

        If LastCarga <> Carga Then
            gauCarga.Valor = Carga
        End If
        LastCarga = Carga
        If Carga <> -1 Then
            gauCarga.Visible = True
            labCargaSaida.Visible = True
            rbtCarga.Visible = True
        Else
            gauCarga.Visible = False
            labCargaSaida.Visible = False
            rbtCarga.Visible = False
        End If

        If LastFrequencia <> Frequencia Then
            gauFrequencia.Valor = Frequencia
        End If
        LastFrequencia = Frequencia
        If Frequencia <> -1 Then
            gauFrequencia.Visible = True
            labFrequencia.Visible = True
            rbtFrequencia.Visible = True
        Else
            gauFrequencia.Visible = False
            labFrequencia.Visible = False
            rbtFrequencia.Visible = False
        End If

        If LastPorcentagemBateria <> PorcentagemBateria Then
            gauBateria.Valor = PorcentagemBateria
        End If
        LastPorcentagemBateria = PorcentagemBateria
        If PorcentagemBateria <> -1 Then
            gauBateria.Visible = True
            labBateria.Visible = True
            rbtBateria.Visible = True
        Else
            gauBateria.Visible = False
            labBateria.Visible = False
            rbtBateria.Visible = False
        End If

        If LastTemperatura <> Temperatura Then
            gauTemperatura.Valor = Temperatura
        End If
        LastTemperatura = Temperatura
        If Temperatura <> -1 Then
            gauTemperatura.Visible = True
            labTemperatura.Visible = True
            rbtTemperatura.Visible = True
        Else
            gauTemperatura.Visible = False
            labTemperatura.Visible = False
            rbtTemperatura.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the three status-bar panels and the matching Status panel labels from the shared
    ''' status flags, taking icons from the Icones table by index. Panel 0 follows the connection
    ''' state, panel 1 the mains messages and panel 2 the battery messages. When connected, mains
    ''' and battery are worked out separately. When disconnected, the detail labels are hidden and
    ''' the detect button is shown.
    ''' </summary>
    Public Sub AtualizaBarraDeStatus()

        Dim ListaDeIcones As ListaIcones

        If StatusComunicacaoOk Then
            pnlConectado.Text = ObtemMensagemIdioma("msgConectado", IdiomaPortugues1Spanol2English3)
            labStatusConectado1.Text = ObtemMensagemIdioma("msgSim", IdiomaPortugues1Spanol2English3)
            labStatusConectado1.ForeColor = Color.Green
            labStatusConectado.Visible = True
            labStatusConectado1.Visible = True
            labStatusRedeEletrica.Visible = True
            labStatusRedeEletrica1.Visible = True
            labStatusBateria.Visible = True
            labStatusBateria1.Visible = True
            ' Each Icones entry is copied into a ListaIcones local, and only its Icone member is
            ' used.
            ListaDeIcones = Icones(2)
            stbPrincipal.Panels(0).Icon = ListaDeIcones.Icone
            btnDetectar.Visible = False

            ' Bypass and UPS failure are checked one after the other. When both flags are set, the
            ' failure block runs last, so its text and icon 12 are what remain. Bypass reuses icon
            ' 4, the same icon as the mains-ok case below.
            If StatusBypassBoostBuckActive Then
                pnlMensagemRede.Text = ObtemMensagemIdioma("msgBypass", IdiomaPortugues1Spanol2English3)
                labStatusRedeEletrica1.Text = ObtemMensagemIdioma("msgBypass", IdiomaPortugues1Spanol2English3)
                labStatusRedeEletrica1.ForeColor = Color.Red
                ListaDeIcones = Icones(4)
                stbPrincipal.Panels(1).Icon = ListaDeIcones.Icone
            End If

            If StatusFalhaUPS Then
                pnlMensagemRede.Text = ObtemMensagemIdioma("msgAnormalidade", IdiomaPortugues1Spanol2English3)
                labStatusRedeEletrica1.Text = ObtemMensagemIdioma("msgAnormalidade", IdiomaPortugues1Spanol2English3)
                labStatusRedeEletrica1.ForeColor = Color.Red
                ListaDeIcones = Icones(12)
                stbPrincipal.Panels(1).Icon = ListaDeIcones.Icone
            End If

            ' The mains state is decided only when neither bypass nor failure applies. A utility
            ' failure or a test in progress both show battery operation with icon 6; anything else
            ' shows mains ok with icon 4.
            If (StatusBypassBoostBuckActive = False) And (StatusFalhaUPS = False) Then

                If StatusUtilityFail Or StatusTesteEmProgresso Then
                    pnlMensagemRede.Text = ObtemMensagemIdioma("msgOperandoBateria", IdiomaPortugues1Spanol2English3)
                    labStatusRedeEletrica1.Text = ObtemMensagemIdioma("msgFalha", IdiomaPortugues1Spanol2English3)
                    labStatusRedeEletrica1.ForeColor = Color.Red
                    ListaDeIcones = Icones(6)
                    stbPrincipal.Panels(1).Icon = ListaDeIcones.Icone
                Else
                    pnlMensagemRede.Text = ObtemMensagemIdioma("msgOperandoRede", IdiomaPortugues1Spanol2English3)
                    labStatusRedeEletrica1.Text = ObtemMensagemIdioma("msgOk", IdiomaPortugues1Spanol2English3)
                    labStatusRedeEletrica1.ForeColor = Color.Green
                    ListaDeIcones = Icones(4)
                    stbPrincipal.Panels(1).Icon = ListaDeIcones.Icone
                End If
            End If

            ' Battery state is set independently of the mains branch above. Low battery shares
            ' icon 6 with battery operation, and a good battery uses icon 5.
            If StatusBateriaBaixa Then
                pnlMensagemBateria.Text = ObtemMensagemIdioma("msgBateriaBaixa", IdiomaPortugues1Spanol2English3)
                labStatusBateria1.Text = ObtemMensagemIdioma("msgBaixa", IdiomaPortugues1Spanol2English3)
                labStatusBateria1.ForeColor = Color.Red
                ListaDeIcones = Icones(6)
                stbPrincipal.Panels(2).Icon = ListaDeIcones.Icone
            Else
                pnlMensagemBateria.Text = ObtemMensagemIdioma("msgBateriaOk", IdiomaPortugues1Spanol2English3)
                labStatusBateria1.Text = ObtemMensagemIdioma("msgOk", IdiomaPortugues1Spanol2English3)
                labStatusBateria1.ForeColor = Color.Green
                ListaDeIcones = Icones(5)
                stbPrincipal.Panels(2).Icon = ListaDeIcones.Icone
            End If


        Else

            ' Losing communication forces the Status panel into view so the disconnected state is
            ' visible. This goes straight to EscolhePainel rather than through the toolbar
            ' handler, so no save prompt is offered.
            EscolhePainel("Status")

            pnlConectado.Text = ObtemMensagemIdioma("msgNaoConectado", IdiomaPortugues1Spanol2English3)
            labStatusConectado1.Text = ObtemMensagemIdioma("msgNao", IdiomaPortugues1Spanol2English3)
            labStatusConectado1.ForeColor = Color.Red
            labStatusConectado.Visible = True
            labStatusConectado1.Visible = True
            labStatusRedeEletrica.Visible = False
            labStatusRedeEletrica1.Visible = False
            labStatusBateria.Visible = False
            labStatusBateria1.Visible = False
            ' Icon 3 goes on the connection panel, and icon 1 goes on both the mains and battery
            ' panels, whose texts are cleared.
            ListaDeIcones = Icones(3)
            stbPrincipal.Panels(0).Icon = ListaDeIcones.Icone
            ListaDeIcones = Icones(1)
            stbPrincipal.Panels(1).Icon = ListaDeIcones.Icone
            stbPrincipal.Panels(2).Icon = ListaDeIcones.Icone
            pnlMensagemRede.Text = ""
            pnlMensagemBateria.Text = ""

            btnDetectar.Visible = True
        End If

        ' Cleared on both branches once the bar has been rebuilt.
        AtualizarBarraDeStatus = False
    End Sub

    ''' <summary>
    ''' Reloads the stored test minutes each time the Comandos panel becomes visible, defaulting to
    ''' 1 when nothing is stored; this pairs with the save in tlbPrincipal_ButtonClick. A stored
    ''' value outside the control's Minimum and Maximum makes the Value assignment throw.
    ''' </summary>
    Private Sub pnlComandos_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlComandos.VisibleChanged
        If pnlComandos.Visible Then
            nudTestarNMin.Value = LeConfigLong("Comandos", "TempoDesligamento", 1)
         End If
    End Sub

    ''' <summary>
    ''' Each test button sends its command, then disables all three test buttons and enables only
    ''' the cancel button. Nothing in these handlers re-enables the test buttons,
    ''' btnCancelaTestes_Click included.
    ''' </summary>
    Private Sub btnTeste10s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTeste10s.Click
        EnviaComando("T" & vbCr)
        btnTeste10s.Enabled = False
        btnTesteBateriaBaixa.Enabled = False
        btnTesteNMin.Enabled = False
        btnCancelaTestes.Enabled = True
    End Sub

    Private Sub btnTesteBateriaBaixa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTesteBateriaBaixa.Click
        EnviaComando("TL" & vbCr)
        btnTeste10s.Enabled = False
        btnTesteBateriaBaixa.Enabled = False
        btnTesteNMin.Enabled = False
        btnCancelaTestes.Enabled = True
    End Sub

    Private Sub btnTesteNMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTesteNMin.Click
        ' The minutes are padded to two digits. For 5, Str gives " 5", Trim gives "5", "00" & "5"
        ' is "005", and Right keeps "05", so "T05" plus a carriage return is sent. For 120 only
        ' "20" would be kept.
        EnviaComando("T" & Microsoft.VisualBasic.Right("00" & Str(nudTestarNMin.Value).Trim, 2) & vbCr)
        btnTeste10s.Enabled = False
        btnTesteBateriaBaixa.Enabled = False
        btnTesteNMin.Enabled = False
        btnCancelaTestes.Enabled = True
    End Sub

    Private Sub btnLigarDesligarBeep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLigarDesligarBeep.Click
        ' Sends the same command on every click; the form keeps no record of whether it was sent.
        EnviaComando("Q" & vbCr)
    End Sub

    Private Sub btnShutdownMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Pads DesligamentoNobreak to two digits the same way as the test minutes: 3 gives "S03",
        ' and a value of 100 or more keeps only its last two digits.
        EnviaComando("S" & Microsoft.VisualBasic.Right("00" & DesligamentoNobreak.ToString.Trim, 2) & vbCr)
    End Sub

    Private Sub btnShutdownRetorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sends a fixed command string that does not depend on any form state.
        EnviaComando("S01R0001" & vbCr)
    End Sub

    Private Sub btnCancelaShutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EnviaComando("C" & vbCr)
    End Sub

    Private Sub btnCancelaTestes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelaTestes.Click
        EnviaComando("CT" & vbCr)
    End Sub

    ''' <summary>
    ''' Runs on both show and hide. On show, it reads every record of log.txt, keeps those passing
    ''' the date and event-type filters, and binds them to grdRelatorio. It reports a missing log
    ''' and an unreadable log with different messages. On hide, it releases the table.
    ''' </summary>
    Public Sub pnlRelatorios_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlRelatorios.VisibleChanged

        Dim dtaTabela As New DataTable
        Dim HorarioRelatorio As Date
        Dim StatusRelatorioEvento As Integer
        Dim TensaoEntradaRelatorio As Double
        Dim TensaoSaidaRelatorio As Double
        Dim FrequenciaRelatorio As Double
        Dim CargaRelatorio As Double
        Dim BateriaRelatorio As Double
        Dim TemperaturaRelatorio As Double
        Dim drwNovaLinha As DataRow
        Dim blnLinhaAtendeAoFiltro As Boolean

        ' The wait cursor is set first and restored at the very end, after both the shown and
        ' hidden paths.
        Cursor = Cursors.WaitCursor
        ' A fresh table replaces the previous one on every visibility change, so rows never pile
        ' up across visits.
        dtaRelatorio = New DataTable

        If pnlRelatorios.Visible Then

            ' Runs the filter-cancel handler, exactly as if its button had been pressed, before
            ' anything is read from the log.
            btnRelatoriosFiltroCancelar_Click(sender, e)
            labRelatorioErro.Visible = False

            AtualizaVariaveisRelatorio()

            ' Column headers are re-read in the current language each time the panel opens, so a
            ' language change shows up on the next visit.
            dgcHorario.HeaderText = ObtemMensagemIdioma("msgHorario", IdiomaPortugues1Spanol2English3)
            dgcEvento.HeaderText = ObtemMensagemIdioma("msgEvento", IdiomaPortugues1Spanol2English3)
            dgcTensaoEntrada.HeaderText = ObtemMensagemIdioma("msgEnt", IdiomaPortugues1Spanol2English3)
            dgcTensaoSaida.HeaderText = ObtemMensagemIdioma("msgSaida", IdiomaPortugues1Spanol2English3)
            dgcCarga.HeaderText = ObtemMensagemIdioma("msgCarga", IdiomaPortugues1Spanol2English3)
            dgcBateria.HeaderText = ObtemMensagemIdioma("msgBat", IdiomaPortugues1Spanol2English3)
            dgcFrequencia.HeaderText = ObtemMensagemIdioma("msgFreq", IdiomaPortugues1Spanol2English3)
            dgcTemperatura.HeaderText = ObtemMensagemIdioma("msgTemp", IdiomaPortugues1Spanol2English3)

            Try
                ' File number 1 is fixed, so nothing else may hold number 1 open while this runs;
                ' otherwise FileOpen fails and the outer Catch reports that there are no records.
                ' OpenShare.Shared allows other opens of the same file at the same time.
                FileOpen(1, GetPath() & "log.txt", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

                dtaRelatorio.Columns.Add("Horario")
                dtaRelatorio.Columns.Add("Evento")
                dtaRelatorio.Columns.Add("TensaoEntrada")
                dtaRelatorio.Columns.Add("TensaoSaida")
                dtaRelatorio.Columns.Add("Frequencia")
                dtaRelatorio.Columns.Add("Carga")
                dtaRelatorio.Columns.Add("Bateria")
                dtaRelatorio.Columns.Add("Temperatura")
                dtaRelatorio.TableName = "Relatorio"
                ' Column types are set before any row is added, so cells hold DateTime and Double
                ' values rather than text.
                dtaRelatorio.Columns(0).DataType = System.Type.GetType("System.DateTime")
                dtaRelatorio.Columns(1).DataType = System.Type.GetType("System.String")
                dtaRelatorio.Columns(2).DataType = System.Type.GetType("System.Double")
                dtaRelatorio.Columns(3).DataType = System.Type.GetType("System.Double")
                dtaRelatorio.Columns(4).DataType = System.Type.GetType("System.Double")
                dtaRelatorio.Columns(5).DataType = System.Type.GetType("System.Double")
                dtaRelatorio.Columns(6).DataType = System.Type.GetType("System.Double")
                dtaRelatorio.Columns(7).DataType = System.Type.GetType("System.Double")

                Dim flagRegistrosFiltrados As Boolean = False
                Try

                    ' Each record is eight fields read with Input in this fixed order. A field
                    ' that cannot be converted to its variable's type, or a file that ends partway
                    ' through a record, raises an exception that the inner Catch reports as a
                    ' corrupt file.
                    Do Until EOF(1)
                        Input(1, HorarioRelatorio)
                        Input(1, StatusRelatorioEvento)
                        Input(1, TensaoEntradaRelatorio)
                        Input(1, TensaoSaidaRelatorio)
                        Input(1, FrequenciaRelatorio)
                        Input(1, CargaRelatorio)
                        Input(1, BateriaRelatorio)
                        Input(1, TemperaturaRelatorio)

                        blnLinhaAtendeAoFiltro = True
                        If RelatoriosFiltroData Then
                            ' Only the date part of the record is compared, so both bounds are
                            ' whole days and inclusive; a record stamped late on the From day is
                            ' kept. A bound equal to CDate("0:0:0") is ignored, so either side of
                            ' the range can be left open.
                            If HorarioRelatorio.Date < RelatoriosFiltroDataDe And RelatoriosFiltroDataDe <> CDate("0:0:0") Then
                                blnLinhaAtendeAoFiltro = False
                            End If
                            If HorarioRelatorio.Date > RelatoriosFiltroDataA And RelatoriosFiltroDataA <> CDate("0:0:0") Then
                                blnLinhaAtendeAoFiltro = False
                            End If
                        End If

                        ' Each known event type is dropped when its filter flag is False. An event
                        ' code matching none of these checks is always kept.
                        If Not RelatoriosFiltroComunicacaoOk And StatusRelatorioEvento = EventosEnum.ComunicacaoOK Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroFalhaComunicacao And StatusRelatorioEvento = EventosEnum.FalhaComunicacao Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroRedeOk And StatusRelatorioEvento = EventosEnum.RedeOK Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroFalhaRede And StatusRelatorioEvento = EventosEnum.FalhaRede Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroBateriaOk And StatusRelatorioEvento = EventosEnum.BateriaOK Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroBateriaBaixa And StatusRelatorioEvento = EventosEnum.BateriaBaixa Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroDesligamentoSistema And StatusRelatorioEvento = EventosEnum.DesligamentoSistema Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroHibernacaoSistema And StatusRelatorioEvento = EventosEnum.HibernacaoSistema Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroRetornoSistema And StatusRelatorioEvento = EventosEnum.RetornoSistema Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroTesteSolicitado And StatusRelatorioEvento = EventosEnum.TesteSolicitado Then
                            blnLinhaAtendeAoFiltro = False
                        End If
                        If Not RelatoriosFiltroRetornoTeste And StatusRelatorioEvento = EventosEnum.RetornoTeste Then
                            blnLinhaAtendeAoFiltro = False
                        End If

                        If blnLinhaAtendeAoFiltro Then

                            drwNovaLinha = dtaRelatorio.NewRow
                            drwNovaLinha(0) = HorarioRelatorio
                            drwNovaLinha(1) = DescricaoEvento(StatusRelatorioEvento)
                            ' A -1 reading is stored as 0 in the report, so a
                            ' TensaoEntradaRelatorio of -1 shows 0, while 127.5 is stored
                            ' unchanged.
                            drwNovaLinha(2) = IIf(TensaoEntradaRelatorio = -1, 0, TensaoEntradaRelatorio)
                            drwNovaLinha(3) = IIf(TensaoSaidaRelatorio = -1, 0, TensaoSaidaRelatorio)
                            drwNovaLinha(4) = IIf(FrequenciaRelatorio = -1, 0, FrequenciaRelatorio)
                            drwNovaLinha(5) = IIf(CargaRelatorio = -1, 0, CargaRelatorio)
                            drwNovaLinha(6) = IIf(BateriaRelatorio = -1, 0, BateriaRelatorio)
                            drwNovaLinha(7) = IIf(TemperaturaRelatorio = -1, 0, TemperaturaRelatorio)

                            dtaRelatorio.Rows.Add(drwNovaLinha)
                        Else
                            ' Records that at least one entry was hidden; this drives the filter
                            ' notice after the file is closed.
                            flagRegistrosFiltrados = True
                        End If
                    Loop

                    grdRelatorio.DataSource = dtaRelatorio
                    ' Runs only after the grid has been bound to the newly filled table.
                    chkRelatoriosFiltroData_CheckedChanged()

                    grdRelatorio.Visible = True
                    ' On success the error label stays visible but shows empty text.
                    labRelatorioErro.Text = ""
                    labRelatorioErro.Visible = True

                Catch Excep As Exception
                    ' Rows read before the failure stay in dtaRelatorio, but the grid is hidden
                    ' and only the corrupt-file message is shown.
                    grdRelatorio.Visible = False
                    labRelatorioErro.Text = ObtemMensagemIdioma("msgArquivoCorrompido", IdiomaPortugues1Spanol2English3)
                    labRelatorioErro.Visible = True
                End Try

                ' Closes the file after either outcome of the inner Try. The outer Catch jumps
                ' past this only when opening the file or setting up the table failed.
                FileClose(1)

                ' Set even after a corrupt-file error, based on the records read up to that point.
                If flagRegistrosFiltrados Then
                    labFiltroAplicado.Text = ObtemMensagemIdioma("msgFiltroAplicado", IdiomaPortugues1Spanol2English3)
                Else
                    labFiltroAplicado.Text = ""
                End If

            Catch Excep As Exception
                ' Reached when log.txt cannot be opened, for example before any event has been
                ' logged, and reported as having no event records.
                grdRelatorio.Visible = False
                labRelatorioErro.Text = ObtemMensagemIdioma("msgSemRegistrosEventos", IdiomaPortugues1Spanol2English3)
                labRelatorioErro.Visible = True
            End Try
        Else
            ' Hiding the panel releases the table, so any code that reads dtaRelatorio has to
            ' expect Nothing while the report is not on screen.
            dtaRelatorio = Nothing
        End If
        Cursor = Cursors.Default
    End Sub

End Class
