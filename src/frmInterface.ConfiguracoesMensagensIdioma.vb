' Runs the settings and message panels of frmInterface and sets the interface language. Edits to
' settings or message controls only turn on an Apply button. btnMensagensAplicar_Click writes the
' message texts and their two flag sets to the configuration and sets flagAtualizarVariaveis,
' while pnlMensagens_VisibleChanged refills the same controls from the msg* variables each time
' the panel appears. The communication type, read from the radio buttons or from
' USB0TrueSerial1Standard2, decides which shutdown, serial-port and test controls are visible.
' SelecionaIdioma reads idiomas.txt and passes each control name and text to DefineTextoControle,
' and it sets chart series names that AtualizaGraficoInterface later copies into grfPrincipal.
Option Explicit On

Imports System.Timers
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class frmInterface
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handlers in this file that react to a settings edit only turn on
    ''' btnConfiguracoesAplicar; none of them saves anything, so a change is kept only once that
    ''' button is pressed.
    ''' </summary>
    Private Sub txtPortaSMTP_TextChanged() Handles txtPortaSMTP.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtConta_TextChanged() Handles txtConta.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    Private Sub txtSenha_TextChanged() Handles txtSenha.TextChanged
        btnConfiguracoesAplicar.Enabled = True
    End Sub

    ''' <summary>
    ''' A radio button raises CheckedChanged when it gains its check and also when it loses it. This
    ''' handler can therefore run for the button being cleared, which is harmless because
    ''' ConfiguraOpcoesComTipoComunicacao reads the current Checked states, not the sender.
    ''' </summary>
    Private Sub rbtComunicacaoUSB_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtComunicacaoUSB.CheckedChanged


        ' The visible controls are rearranged first, so the options shown always match the
        ' selected communication type, and the pending change is then marked for Apply.
        ConfiguraOpcoesComTipoComunicacao()

        btnConfiguracoesAplicar.Enabled = True

    End Sub

    ''' <summary>
    ''' Every KeyPress handler in this file uses the same pattern: Enter acts like Tab, so a
    ''' keyboard user can step through the options without Enter doing anything else.
    ''' </summary>
    Private Sub rbtComunicacaoUSB_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rbtComunicacaoUSB.KeyPress

        ' Keys.Enter has the value 13, which equals the character code of the carriage return that
        ' KeyPress reports for Enter, so Asc of the key character can be compared to it directly.
        If (Asc(e.KeyChar)  = Keys.Enter) then 'TECLA ENTER
            ' Sends a Tab keystroke, which moves focus to the next control in tab order.
            SendKeys.Send("{TAB}")
            ' Marks the key as handled so the radio button does not also act on the Enter
            ' character.
            e.Handled = true
        End If

    End Sub

    Private Sub rbtTrueSerial_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtComunicacaoTrueSerial.CheckedChanged

        ConfiguraOpcoesComTipoComunicacao()

        btnConfiguracoesAplicar.Enabled = True

    End Sub

    Private Sub rbtTrueSerial_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rbtComunicacaoTrueSerial.KeyPress

        If (Asc(e.KeyChar)  = Keys.Enter) then 'TECLA ENTER
            SendKeys.Send("{TAB}")
            e.Handled = true
        End If

    End Sub

    Private Sub rbtStandard_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtComunicacaoStandard.CheckedChanged

        ConfiguraOpcoesComTipoComunicacao()

        btnConfiguracoesAplicar.Enabled = True

    End Sub

    Private Sub rbtStandard_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rbtComunicacaoStandard.KeyPress

        If (Asc(e.KeyChar)  = Keys.Enter) then 'TECLA ENTER
            SendKeys.Send("{TAB}")
            e.Handled = true
        End If

    End Sub

    Private Sub rbtHibernar_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtFinalHibernar.CheckedChanged

        btnConfiguracoesAplicar.Enabled = True

    End Sub

    Private Sub rbtHibernar_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rbtFinalHibernar.KeyPress

        If (Asc(e.KeyChar)  = Keys.Enter) then 'TECLA ENTER
            SendKeys.Send("{TAB}")
            e.Handled = true
        End If

    End Sub

    Private Sub rbtDesligar_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtFinalDesligar.CheckedChanged


        btnConfiguracoesAplicar.Enabled = True

    End Sub

    Private Sub rbtDesligar_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rbtFinalDesligar.KeyPress

        If (Asc(e.KeyChar)  = Keys.Enter) then 'TECLA ENTER
            SendKeys.Send("{TAB}")
            e.Handled = true
        End If

    End Sub

    Private Sub rbtIdiomaPortugues_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtIdiomaPortugues.CheckedChanged

        btnConfiguracoesAplicar.Enabled = True

    End Sub

    Private Sub rbtIdiomaPortugues_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rbtIdiomaPortugues.KeyPress

        If (Asc(e.KeyChar)  = Keys.Enter) then 'TECLA ENTER
            SendKeys.Send("{TAB}")
            e.Handled = true
        End If

    End Sub

    Private Sub rbtIdiomaSpanol_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtIdiomaSpanol.CheckedChanged


        btnConfiguracoesAplicar.Enabled = True


    End Sub

    Private Sub rbtIdiomaSpanol_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rbtIdiomaSpanol.KeyPress

        If (Asc(e.KeyChar)  = Keys.Enter) then 'TECLA ENTER
            SendKeys.Send("{TAB}")
            e.Handled = true
        End If

    End Sub

    Private Sub rbtIdiomaEnglish_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtIdiomaEnglish.CheckedChanged


        btnConfiguracoesAplicar.Enabled = True

    End Sub

    Private Sub rbtIdiomaEnglish_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles rbtIdiomaEnglish.KeyPress

        If (Asc(e.KeyChar)  = Keys.Enter) then 'TECLA ENTER
            SendKeys.Send("{TAB}")
            e.Handled = true
        End If

    End Sub

    ''' <summary>
    ''' Turns minute overflow into hours when the user leaves the field. Only values above 59 are
    ''' changed. For example, 135 minutes adds Int(135/60) = 2 to the hours and leaves 135 Mod 60 =
    ''' 15 minutes, and 60 becomes one hour and 0 minutes.
    ''' </summary>
    Private Sub txtDeslFalhaRedeMin_LostFocus() Handles txtDeslFalhaRedeMin.LostFocus

        If txtDeslFalhaRedeMin.Valor > 59 Then

            ' The hours must be updated before the minutes are reduced, because the carry is
            ' computed from the minutes value before it changes.
            txtDeslFalhaRedeH.Valor = txtDeslFalhaRedeH.Valor + Int(txtDeslFalhaRedeMin.Valor / 60)
            txtDeslFalhaRedeMin.Valor = (txtDeslFalhaRedeMin.Valor Mod 60)


        End If

    End Sub

    ''' <summary>
    ''' Same carry rule as the network-failure time, one unit down. For example, 75 seconds adds one
    ''' minute and leaves 15 seconds. The minutes field does not carry on into hours here.
    ''' </summary>
    Private Sub txtDeslBateriaBaixaSeg_LostFocus() Handles txtDeslBateriaBaixaSeg.LostFocus

        If txtDeslBateriaBaixaSeg.Valor > 59 Then

            txtDeslBateriaBaixaMin.Valor = txtDeslBateriaBaixaMin.Valor + Int(txtDeslBateriaBaixaSeg.Valor / 60)
            txtDeslBateriaBaixaSeg.Valor = (txtDeslBateriaBaixaSeg.Valor Mod 60)

        End If


    End Sub

    Private Sub txtDeslNobreak_LostFocus() Handles txtDeslNobreak.LostFocus

        ' Values of 10 or less are left as typed. The check runs only on LostFocus, so a value set
        ' in code bypasses it.
        If txtDeslNobreak.Valor > 10 Then

            'sempre que o número for maior que 10, a variável vai receber o valor de 10
            txtDeslNobreak.Valor = 10

        End If

    End Sub

    ''' <summary>
    ''' Detection of the connected device is left entirely to DetectaComunicacao.
    ''' </summary>
    Private Sub btnDetectar_Click(sender As System.Object, e As System.EventArgs) Handles btnDetectar.Click

        Call DetectaComunicacao()

    End Sub

    ''' <summary>
    ''' Shows or hides the shutdown-delay and serial-port controls for the checked communication
    ''' type. USB shows the shutdown options and hides the port, True Serial shows both, and
    ''' Standard hides the shutdown options and shows the port. The three checks are independent, so
    ''' if no button is checked, the visibility stays as it was.
    ''' </summary>
    Private Sub ConfiguraOpcoesComTipoComunicacao()


        If rbtComunicacaoUSB.Checked = True Then

            txtDeslNobreak.Visible = True
            labDeslNobreak.Visible = True
            labDeslNobreakMin.Visible = True

            chkDesligarNobreak.Visible = True

            labPortaSerial.Visible = False
            txtPortaSerial.Visible = False

        End If

        If rbtComunicacaoTrueSerial.Checked = True Then

            txtDeslNobreak.Visible = True
            labDeslNobreak.Visible = True
            labDeslNobreakMin.Visible = True

            chkDesligarNobreak.Visible = True

            labPortaSerial.Visible = True
            txtPortaSerial.Visible = True

        End If

        If rbtComunicacaoStandard.Checked = True Then

            txtDeslNobreak.Visible = False
            labDeslNobreak.Visible = False
            labDeslNobreakMin.Visible = False

            chkDesligarNobreak.Visible = False

            labPortaSerial.Visible = True
            txtPortaSerial.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Runs on every visibility change but acts only when the panel becomes visible, so each time
    ''' it opens it reloads the saved values and drops any unapplied edits.
    ''' </summary>
    Private Sub pnlMensagens_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles pnlMensagens.VisibleChanged

        If pnlMensagens.Visible = True Then

            ' The test-request and test-return rows follow the stored communication type, not the
            ' radio buttons on the settings panel: 0 and 1 show them and 2 hides them. Any other
            ' value leaves their visibility unchanged.
            Select Case USB0TrueSerial1Standard2

                Case 0  'USB True Power NT

                    txtTesteSolicitado.Visible = True
                    labTesteSolicitado.Visible = True
                    chkAvisarTesteSolicitado.Visible = True
                    chkRegistrarTesteSolicitado.Visible = True
                    txtRetornoTeste.Visible = True
                    labRetornoTeste.Visible = True
                    chkAvisarRetornoTeste.Visible = True
                    chkRegistrarRetornoTeste.Visible = True

                Case 1  'TRUE SERIAL

                    txtTesteSolicitado.Visible = True
                    labTesteSolicitado.Visible = True
                    chkAvisarTesteSolicitado.Visible = True
                    chkRegistrarTesteSolicitado.Visible = True
                    txtRetornoTeste.Visible = True
                    labRetornoTeste.Visible = True
                    chkAvisarRetornoTeste.Visible = True
                    chkRegistrarRetornoTeste.Visible = True

                Case 2  'SERIAL STANDARD

                    txtTesteSolicitado.Visible = False
                    labTesteSolicitado.Visible = False
                    chkAvisarTesteSolicitado.Visible = False
                    chkRegistrarTesteSolicitado.Visible = False
                    txtRetornoTeste.Visible = False
                    labRetornoTeste.Visible = False
                    chkAvisarRetornoTeste.Visible = False
                    chkRegistrarRetornoTeste.Visible = False

            End Select



            ' While this is active, an assignment that raises an error is skipped and the next
            ' line runs. The rest of the controls still load, and the failed control keeps its
            ' previous content.
            On Error Resume Next

            ' Texts and flags come from the msg* variables, not from the configuration store. The
            ' panel therefore shows whatever those variables hold, which may differ from what
            ' btnMensagensAplicar_Click last wrote.
            txtComunicacaoOk.Text = msgComunicacaoOk

            txtFalhaComunicacao.Text = msgFalhaComunicacao

            txtRedeOk.Text = msgRedeOk

            txtFalhaRede.Text = msgFalhaRede

            txtBateriaOk.Text = msgBateriaOk

            txtBateriaBaixa.Text = msgBateriaBaixa

            txtTesteSolicitado.Text = msgTesteSolicitado

            txtRetornoTeste.Text = msgRetornoTeste

            txtDesligamentoSistema.Text = msgDesligamentoSistema

            txtHibernacaoSistema.Text = msgHibernacaoSistema

            txtRetornoSistema.Text = msgRetornoSistema

            txtBypass.Text = msgBypass

            txtAnormalidade.Text = msgAnormalidade

            chkAvisarComunicacaoOk.Checked = msgAvComunicacaoOk

            chkAvisarFalhaComunicacao.Checked = msgAvFalhaComunicacao

            chkAvisarRedeOk.Checked = msgAvRedeOk

            chkAvisarFalhaRede.Checked = msgAvFalhaRede

            chkAvisarBateriaOk.Checked = msgAvBateriaOk

            chkAvisarBateriaBaixa.Checked = msgAvBateriaBaixa

            chkAvisarTesteSolicitado.Checked = msgAvTesteSolicitado

            chkAvisarRetornoTeste.Checked = msgAvRetornoTeste

            chkAvisarDesligamentoSistema.Checked = msgAvDesligamentoSistema

            chkAvisarHibernacaoSistema.Checked = msgAvHibernacaoSistema

            chkAvisarRetornoSistema.Checked = msgAvRetornoSistema

            chkAvisarBypass.Checked = msgAvBypass

            chkAvisarAnormalidade.Checked = msgAvAnormalidade


            chkRegistrarComunicacaoOk.Checked = msgRegComunicacaoOk

            chkRegistrarFalhaComunicacao.Checked = msgRegFalhaComunicacao

            chkRegistrarRedeOk.Checked = msgRegRedeOk

            chkRegistrarFalhaRede.Checked = msgRegFalhaRede

            chkRegistrarBateriaOk.Checked = msgRegBateriaOk

            chkRegistrarBateriaBaixa.Checked = msgRegBateriaBaixa

            chkRegistrarTesteSolicitado.Checked = msgRegTesteSolicitado

            chkRegistrarRetornoTeste.Checked = msgRegRetornoTeste

            chkRegistrarDesligamentoSistema.Checked = msgRegDesligamentoSistema

            chkRegistrarHibernacaoSistema.Checked = msgRegHibernacaoSistema

            chkRegistrarRetornoSistema.Checked = msgRegRetornoSistema

            chkRegistrarBypass.Checked = msgRegBypass

            chkRegistrarAnormalidade.Checked = msgRegAnormalidade



            ' Restores normal error handling so that errors after the load are raised again.
            On Error GoTo 0

            ' Must come after all the assignments above. Each one fires a TextChanged or
            ' CheckedChanged handler that turns the button on, so disabling it earlier would leave
            ' Apply enabled with nothing changed.
            btnMensagensAplicar.Enabled = False

            ' Puts the cursor in the first message box so the user can start editing at once.
            txtComunicacaoOk.Focus()

        End If


    End Sub

    ''' <summary>
    ''' Saves the thirteen message texts under "Mensagens", their notify flags under
    ''' "MensagensAvisos" and their record flags under "MensagensRegistro", using the same key names
    ''' in all three sections. Hidden test rows are saved too, with whatever they contain.
    ''' </summary>
    Private Sub btnMensagensAplicar_Click(sender As System.Object, e As System.EventArgs) Handles btnMensagensAplicar.Click

        GravaConfigString("Mensagens", "ComunicacaoOk", txtComunicacaoOk.Text)

        GravaConfigString("Mensagens", "FalhaComunicacao", txtFalhaComunicacao.Text)

        GravaConfigString("Mensagens", "RedeOk", txtRedeOk.Text)

        GravaConfigString("Mensagens", "FalhaRede", txtFalhaRede.Text)

        GravaConfigString("Mensagens", "BateriaOk", txtBateriaOk.Text)

        GravaConfigString("Mensagens", "BateriaBaixa", txtBateriaBaixa.Text)

        GravaConfigString("Mensagens", "TesteSolicitado", txtTesteSolicitado.Text)

        GravaConfigString("Mensagens", "RetornoTeste", txtRetornoTeste.Text)

        GravaConfigString("Mensagens", "DesligamentoSistema", txtDesligamentoSistema.Text)

        GravaConfigString("Mensagens", "HibernacaoSistema", txtHibernacaoSistema.Text)

        GravaConfigString("Mensagens", "RetornoSistema", txtRetornoSistema.Text)

        GravaConfigString("Mensagens", "Bypass", txtBypass.Text)

        GravaConfigString("Mensagens", "Anormalidade", txtAnormalidade.Text)


        ' Each GravaConfigBoolean call stores the current Checked state of one notify box, so
        ' every box is written whether or not it changed.
        GravaConfigBoolean("MensagensAvisos", "ComunicacaoOk", chkAvisarComunicacaoOk.Checked)

        GravaConfigBoolean("MensagensAvisos", "FalhaComunicacao", chkAvisarFalhaComunicacao.Checked)

        GravaConfigBoolean("MensagensAvisos", "RedeOk", chkAvisarRedeOk.Checked)

        GravaConfigBoolean("MensagensAvisos", "FalhaRede", chkAvisarFalhaRede.Checked)

        GravaConfigBoolean("MensagensAvisos", "BateriaOk", chkAvisarBateriaOk.Checked)

        GravaConfigBoolean("MensagensAvisos", "BateriaBaixa", chkAvisarBateriaBaixa.Checked)

        GravaConfigBoolean("MensagensAvisos", "TesteSolicitado", chkAvisarTesteSolicitado.Checked)

        GravaConfigBoolean("MensagensAvisos", "RetornoTeste", chkAvisarRetornoTeste.Checked)

        GravaConfigBoolean("MensagensAvisos", "DesligamentoSistema", chkAvisarDesligamentoSistema.Checked)

        GravaConfigBoolean("MensagensAvisos", "HibernacaoSistema", chkAvisarHibernacaoSistema.Checked)

        GravaConfigBoolean("MensagensAvisos", "RetornoSistema", chkAvisarRetornoSistema.Checked)

        GravaConfigBoolean("MensagensAvisos", "Bypass", chkAvisarBypass.Checked)

        GravaConfigBoolean("MensagensAvisos", "Anormalidade", chkAvisarAnormalidade.Checked)


        ' The record flags use the same keys as the notify flags, so a key added to one section
        ' should be added to the other two and to pnlMensagens_VisibleChanged as well.
        GravaConfigBoolean("MensagensRegistro", "ComunicacaoOk", chkRegistrarComunicacaoOk.Checked)

        GravaConfigBoolean("MensagensRegistro", "FalhaComunicacao", chkRegistrarFalhaComunicacao.Checked)

        GravaConfigBoolean("MensagensRegistro", "RedeOk", chkRegistrarRedeOk.Checked)

        GravaConfigBoolean("MensagensRegistro", "FalhaRede", chkRegistrarFalhaRede.Checked)

        GravaConfigBoolean("MensagensRegistro", "BateriaOk", chkRegistrarBateriaOk.Checked)

        GravaConfigBoolean("MensagensRegistro", "BateriaBaixa", chkRegistrarBateriaBaixa.Checked)

        GravaConfigBoolean("MensagensRegistro", "TesteSolicitado", chkRegistrarTesteSolicitado.Checked)

        GravaConfigBoolean("MensagensRegistro", "RetornoTeste", chkRegistrarRetornoTeste.Checked)

        GravaConfigBoolean("MensagensRegistro", "DesligamentoSistema", chkRegistrarDesligamentoSistema.Checked)

        GravaConfigBoolean("MensagensRegistro", "HibernacaoSistema", chkRegistrarHibernacaoSistema.Checked)

        GravaConfigBoolean("MensagensRegistro", "RetornoSistema", chkRegistrarRetornoSistema.Checked)

        GravaConfigBoolean("MensagensRegistro", "Bypass", chkRegistrarBypass.Checked)

        GravaConfigBoolean("MensagensRegistro", "Anormalidade", chkRegistrarAnormalidade.Checked)


        ' This handler only writes the configuration and sets this flag; it does not change the
        ' msg* variables that pnlMensagens_VisibleChanged reads.
        flagAtualizarVariaveis = True

        ' Disabled last, so Apply stays available if any write above raises an error before this
        ' point.
        btnMensagensAplicar.Enabled = False

    End Sub

    ''' <summary>
    ''' Each TextChanged and CheckedChanged handler from here on turns on btnMensagensAplicar. This
    ''' includes changes made in code by pnlMensagens_VisibleChanged, which is why that method
    ''' disables the button at its end.
    ''' </summary>
    Private Sub txtComunicacaoOk_TextChanged() Handles txtComunicacaoOk.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtFalhaComunicacao_TextChanged() Handles txtFalhaComunicacao.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtRedeOk_TextChanged() Handles txtRedeOk.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtFalhaRede_TextChanged() Handles txtFalhaRede.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtBateriaOk_TextChanged() Handles txtBateriaOk.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtBateriaBaixa_TextChanged() Handles txtBateriaBaixa.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtTesteSolicitado_TextChanged() Handles txtTesteSolicitado.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtRetornoTeste_TextChanged() Handles txtRetornoTeste.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtDesligamentoSistema_TextChanged() Handles txtDesligamentoSistema.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtHibernacaoSistema_TextChanged() Handles txtHibernacaoSistema.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtRetornoSistema_TextChanged() Handles txtRetornoSistema.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtBypass_TextChanged() Handles txtBypass.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub txtAnormalidade_TextChanged() Handles txtAnormalidade.TextChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    ''' <summary>
    ''' The notify checkboxes follow the same rule as the message texts: any change, including one
    ''' made in code, marks the panel as having unapplied edits.
    ''' </summary>
    Private Sub chkAvisarComunicacaoOk_CheckedChanged() Handles chkAvisarComunicacaoOk.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarFalhaComunicacao_CheckedChanged() Handles chkAvisarFalhaComunicacao.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarRedeOk_CheckedChanged() Handles chkAvisarRedeOk.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarFalhaRede_CheckedChanged() Handles chkAvisarFalhaRede.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarBateriaOk_CheckedChanged() Handles chkAvisarBateriaOk.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarBateriaBaixa_CheckedChanged() Handles chkAvisarBateriaBaixa.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarTesteSolicitado_CheckedChanged() Handles chkAvisarTesteSolicitado.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarRetornoTeste_CheckedChanged() Handles chkAvisarRetornoTeste.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarDesligamentoSistema_CheckedChanged() Handles chkAvisarDesligamentoSistema.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarHibernacaoSistema_CheckedChanged() Handles chkAvisarHibernacaoSistema.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarRetornoSistema_CheckedChanged() Handles chkAvisarRetornoSistema.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarBypass_CheckedChanged() Handles chkAvisarBypass.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkAvisarAnormalidade_CheckedChanged() Handles chkAvisarAnormalidade.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    ''' <summary>
    ''' The record checkboxes mark pending changes in the same way. Their saved values are written
    ''' to the "MensagensRegistro" section on Apply.
    ''' </summary>
    Private Sub chkRegistrarComunicacaoOk_CheckedChanged() Handles chkRegistrarComunicacaoOk.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarFalhaComunicacao_CheckedChanged() Handles chkRegistrarFalhaComunicacao.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarRedeOk_CheckedChanged() Handles chkRegistrarRedeOk.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarFalhaRede_CheckedChanged() Handles chkRegistrarFalhaRede.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarBateriaOk_CheckedChanged() Handles chkRegistrarBateriaOk.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarBateriaBaixa_CheckedChanged() Handles chkRegistrarBateriaBaixa.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarTesteSolicitado_CheckedChanged() Handles chkRegistrarTesteSolicitado.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarRetornoTeste_CheckedChanged() Handles chkRegistrarRetornoTeste.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarDesligamentoSistema_CheckedChanged() Handles chkRegistrarDesligamentoSistema.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarHibernacaoSistema_CheckedChanged() Handles chkRegistrarHibernacaoSistema.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarRetornoSistema_CheckedChanged() Handles chkRegistrarRetornoSistema.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarBypass_CheckedChanged() Handles chkRegistrarBypass.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    Private Sub chkRegistrarAnormalidade_CheckedChanged() Handles chkRegistrarAnormalidade.CheckedChanged

        btnMensagensAplicar.Enabled = True

    End Sub

    ''' <summary>
    ''' Each record in idiomas.txt is four comma-delimited fields: control name, Portuguese text,
    ''' Spanish text, English text. The file must hold a whole number of records, because a short
    ''' last record makes Input read past the end and raise an error, after the file is closed. An
    ''' Idioma other than 1, 2 or 3 still reads the whole file but changes no text. File number 1
    ''' must not be open elsewhere while this runs.
    ''' </summary>
    Private Sub SelecionaIdioma(ByVal Idioma As Integer)

        ' The four variables hold the fields of the record being read, and they are reused for
        ' each record.
        Dim varControle As String = String.Empty

        Dim varPortugues As String = String.Empty
        Dim varSpanol As String = String.Empty
        Dim varEnglish As String = String.Empty

        ' The file name is appended to GetPath() with no separator added. The file is opened
        ' shared and read-only, so other readers are not blocked.
        FileOpen(1, GetPath() & "idiomas.txt", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        Try
            ' EOF is checked only before each group of four reads, so one pass always consumes
            ' exactly one whole record.
            While EOF(1) = False

                ' Input reads the next comma-delimited field. A quoted field can contain commas,
                ' so texts that include commas must be quoted in the file.
                Input(1, varControle)
                Input(1, varPortugues)
                Input(1, varSpanol)
                Input(1, varEnglish)

                ' Each record leads to at most one DefineTextoControle call, using the column
                ' chosen by Idioma. When the same control name appears in several records, the
                ' later record wins.
                Select Case Idioma

                    Case 1 'Português (Brasil)

                        DefineTextoControle(varControle, varPortugues)

                    Case 2 'Spanol (Spain)

                        DefineTextoControle(varControle, varSpanol)

                    Case 3 'English (United States)

                        DefineTextoControle(varControle, varEnglish)

                End Select

            End While
        Finally
            ' Runs even when Input raises an error, so file number 1 is released before the error
            ' reaches the caller.
            FileClose(1)
        End Try

        ' The toolbar tooltips and chart names are looked up by key through ObtemMensagemIdioma,
        ' separately from the record loop above, and they are set only after the file is closed.
        tbbMedidores.ToolTipText = ObtemMensagemIdioma("msgMedidores", Idioma)
        tbbStatus.ToolTipText = ObtemMensagemIdioma("msgStatus", Idioma)
        tbbComandos.ToolTipText = ObtemMensagemIdioma("msgComandos", Idioma)
        tbbGraficos.ToolTipText = ObtemMensagemIdioma("msgGraficos", Idioma)
        tbbRelatorios.ToolTipText = ObtemMensagemIdioma("msgRelatorios", Idioma)
        tbbConfiguracoes.ToolTipText = ObtemMensagemIdioma("msgConfiguracoes", Idioma)
        tbbMensagens.ToolTipText = ObtemMensagemIdioma("msgMensagens", Idioma)
        tbbEncerrar.ToolTipText = ObtemMensagemIdioma("msgEncerrar", Idioma)
        tbbAjuda.ToolTipText = ObtemMensagemIdioma("msgAjuda", Idioma)

        ' These series names are only stored here. The chart shows them after the next
        ' AtualizaGraficoInterface call, which copies them into grfPrincipal.
        GraficoTensaoEntradaNome = ObtemMensagemIdioma("labTensaoEntrada", Idioma)
        GraficoTensaoSaidaNome = ObtemMensagemIdioma("labTensaoSaida", Idioma)
        GraficoCargaNome = ObtemMensagemIdioma("labCargaSaida", Idioma)
        GraficoPorcentagemBateriaNome = ObtemMensagemIdioma("labBateria", Idioma)
        GraficoTemperaturaNome = ObtemMensagemIdioma("labTemperatura", Idioma)
        GraficoFrequenciaNome = ObtemMensagemIdioma("labFrequencia", Idioma)

    End Sub

    ''' <summary>
    ''' Sets Texto on every control whose name matches Nome, ignoring case, searching the form's
    ''' controls down to four levels of nesting. For example, form, panel, group box, label puts the
    ''' label at the third level. Controls nested deeper are never reached. All matching controls
    ''' are updated, not only the first.
    ''' </summary>
    Private Function DefineTextoControle(ByVal Nome As String, ByVal Texto As String) As String

        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim w As Integer

        ' Each level's children are checked before the control that contains them. Only one
        ' assignment is made per control, so this order does not change the result.
        For x = 0 To Me.Controls.Count - 1
            If Me.Controls(x).Controls.Count > 0 Then
                For y = 0 To Me.Controls(x).Controls.Count - 1
                    If Me.Controls(x).Controls(y).Controls.Count > 0 Then
                        For z = 0 To Me.Controls(x).Controls(y).Controls.Count - 1
                            If Me.Controls(x).Controls(y).Controls(z).Controls.Count > 0 Then
                                For w = 0 To Me.Controls(x).Controls(y).Controls(z).Controls.Count - 1
                                    ' The names are compared after ToUpper, so a record naming
                                    ' "labbateria" also updates a control named "labBateria".
                                    If Me.Controls(x).Controls(y).Controls(z).Controls(w).Name.ToUpper = Nome.ToUpper Then
                                        Me.Controls(x).Controls(y).Controls(z).Controls(w).Text = Texto
                                    End If
                                Next
                            End If
                            ' This third-level check runs whether or not the control has children,
                            ' so containers and plain controls are both matched.
                            If Me.Controls(x).Controls(y).Controls(z).Name.ToUpper = Nome.ToUpper Then
                                Me.Controls(x).Controls(y).Controls(z).Text = Texto
                            End If
                        Next
                    End If
                    If Me.Controls(x).Controls(y).Name.ToUpper = Nome.ToUpper Then
                        Me.Controls(x).Controls(y).Text = Texto
                    End If
                Next
            End If
            ' Top-level controls are checked last, after all of their nested controls.
            If Me.Controls(x).Name.ToUpper = Nome.ToUpper Then
                Me.Controls(x).Text = Texto
            End If
        Next

    End Function


    ''' <summary>
    ''' Chooses the series from the checked radio button: 1 for voltages, 2 for load, 3 for battery,
    ''' 4 for frequency and 5 for temperature. The checks are independent, so if none is checked,
    ''' Mostrar keeps its previous value. All six values and names are then copied to the chart
    ''' before it redraws.
    ''' </summary>
    Public Sub AtualizaGraficoInterface()

        If rbtTensoesEntradaSaida.Checked = True Then

            grfPrincipal.Mostrar = 1

        End If

        If rbtCarga.Checked = True Then

            grfPrincipal.Mostrar = 2

        End If

        If rbtBateria.Checked = True Then

            grfPrincipal.Mostrar = 3

        End If

        If rbtFrequencia.Checked = True Then

            grfPrincipal.Mostrar = 4

        End If

        If rbtTemperatura.Checked = True Then

            grfPrincipal.Mostrar = 5

        End If

        grfPrincipal.TensaoEntrada = GraficoTensaoEntrada
        grfPrincipal.TensaoEntradaNome = GraficoTensaoEntradaNome

        grfPrincipal.TensaoSaida = GraficoTensaoSaida
        grfPrincipal.TensaoSaidaNome = GraficoTensaoSaidaNome

        grfPrincipal.Carga = GraficoCarga
        grfPrincipal.CargaNome = GraficoCargaNome

        grfPrincipal.PorcentagemBateria = GraficoPorcentagemBateria
        grfPrincipal.PorcentagemBateriaNome = GraficoPorcentagemBateriaNome

        grfPrincipal.Frequencia = GraficoFrequencia
        grfPrincipal.FrequenciaNome = GraficoFrequenciaNome

        grfPrincipal.Temperatura = GraficoTemperatura
        grfPrincipal.TemperaturaNome = GraficoTemperaturaNome

        ' Refresh redraws the chart once with all the values and names set above.
        grfPrincipal.Refresh()

    End Sub

    ''' <summary>
    ''' The command, meter and chart toolbar buttons are shown only when communication is working
    ''' and the type is 0 or 1. With no communication, or with type 2, they are hidden. With working
    ''' communication and any other type value, they keep their current visibility.
    ''' </summary>
    Public Sub AtualizaVariaveisInterface()


        If StatusComunicacaoOk = True Then

            Select Case USB0TrueSerial1Standard2

                Case 0,1

                    tbbComandos.Visible = True
                    tbbMedidores.Visible = True
                    tbbGraficos.Visible = True


                Case 2

                    tbbComandos.Visible = False
                    tbbMedidores.Visible = False
                    tbbGraficos.Visible = False

            End Select

        Else

            tbbComandos.Visible = False
            tbbMedidores.Visible = False
            tbbGraficos.Visible = False

        End If

    End Sub


End Class
