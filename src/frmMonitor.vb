' Runs a hidden tray-icon monitor that polls an uninterruptible power supply over a USB HID link
' or a serial port, turns its replies into shared readings and status flags, and reacts to
' changes. Each tick of tmrPrincipal opens or finds the link, advances the shutdown countdown,
' sends any queued command and sends a query. The reply is read later by tmrLeSerial_Tick, fed by
' the HID read callback in USB mode, and parsed by Q1Pronto or FPronto. Finaliza then derives the
' battery percentage, records a chart sample and lets VerificaEventos fire popups, network
' messages, e-mails and log lines once per status transition. When the countdown runs out, the
' supply is told to switch off and the machine is hibernated or shut down; readings, flags and
' settings are shared variables, so call order decides what each method sees.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Threading
Imports Microsoft.Win32.SafeHandles
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.ComponentModel

Public Class frmMonitor
#Region "Variaveis"

    ''' <summary>
    ''' Two 32-bit halves of a locally unique identifier, laid out in order so it can be passed by
    ''' reference to LookupPrivilegeValue and embedded in TOKEN_PRIVILEGES.
    ''' </summary>
    Public Structure LUID
        Public LowPart As Integer
        Public HighPart As Integer
    End Structure      'Used in PInvoke for GetTokenInformation

    ''' <summary>
    ''' Holds exactly one privilege entry: the count, then that entry's LUID and attribute flags,
    ''' which matches the native layout when PrivilegeCount is 1, the only case DesligarWindows
    ''' uses.
    ''' </summary>
    Public Structure TOKEN_PRIVILEGES
        Public PrivilegeCount As Integer
        Public Privileges As LUID
        Public Attributes As Integer
    End Structure

    ''' <summary>
    ''' Called with all three arguments -1 by GerenciaDesligamento; a zero result means the suspend
    ''' failed, and the code then shuts the machine down instead.
    ''' </summary>
    Public Declare Function SetSuspendState Lib "powrprof.dll" (ByVal Hibernate As Long, ByVal ForceCritical As Long, ByVal DisableWakeEvent As Long) As Long
    Private Declare Function GetVersion Lib "kernel32" () As Long
    Private Declare Function GetCurrentProcess Lib "kernel32.dll" () As IntPtr
    Private Declare Function OpenProcessToken Lib "advapi32.dll" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Integer
    Private Declare Function LookupPrivilegeValue Lib "advapi32.dll" Alias "LookupPrivilegeValueA" (ByVal lpSystemName As String, ByVal lpName As String, ByRef lpLuid As LUID) As Integer
    Private Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (ByVal TokenHandle As IntPtr, ByVal DisableAllPrivileges As Integer, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, ByRef PreviousState As TOKEN_PRIVILEGES, ByRef ReturnLength As Integer) As Integer
    Private Declare Function ExitWindowsEx Lib "user32.dll" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer
    ''' <summary>
    ''' Bit flags for ExitWindowsEx, combined with Or; DesligarWindows passes EWX_SHUTDOWN Or
    ''' EWX_FORCE, which is 1 Or 4 = 5.
    ''' </summary>
    Private Const EWX_FORCE As Integer = 4
    Private Const EWX_SHUTDOWN As Integer = 1
    Private Const EWX_REBOOT As Integer = 2
    Private Const EWX_LOGOFF As Integer = 0

    ''' <summary>
    ''' Declared WithEvents so frmPopUpMensagem_TempoEsgotado handles its TempoEsgotado event;
    ''' because MostraMensagemLocal reassigns it for each popup, only the most recently created
    ''' popup stays wired to that handler.
    ''' </summary>
    Public WithEvents frmPopUpMensagem1 As frmPopUpMensagem

    ''' <summary>
    ''' Stacking slot given to the next popup; MostraMensagemLocal cycles it through 0 to 3, and the
    ''' popup timeout resets it to 0.
    ''' </summary>
    Public CountPopUp As Integer = 0

    Public frmInterface1 As frmInterface

    ''' <summary>
    ''' Filled from imlNotify at load; items 1, 2 and 3 of this one-based Collection become the
    ''' not-connected, normal and failure tray icons.
    ''' </summary>
    Public IconesNotify As New Collection
    Public IconeNormal As New ListaIcones
    Public IconeNaoConectado As New ListaIcones
    Public IconeFalha As New ListaIcones

    ''' <summary>
    ''' Single-slot queue for one command to the supply: EscreveNobreak fills both strings and
    ''' GerenciaComandos sends and clears them, so a second EscreveNobreak before the next
    ''' GerenciaComandos overwrites the first.
    ''' </summary>
    Public ComandoInstrucao As String = ""
    Public ComandoParametro As String = ""

    ''' <summary>
    ''' Toggled on each main tick while the mains has failed or the battery is low, so the tray icon
    ''' alternates between the normal and failure images.
    ''' </summary>
    Dim FlipFlop As Boolean = False

    Dim RespostaHID As String

    ''' <summary>
    ''' Serial-mode poll counter running from 0 to 8; at 0 the tick asks for F, otherwise for Q1, so
    ''' one F is sent for every nine ticks while communication is good.
    ''' </summary>
    Private ContadorQ1F As Integer = 0

#End Region

    ''' <summary>
    ''' Order matters here: the language must be known before AtualizaVariaveis builds the default
    ''' message texts, and VerificaSeEstavaLigado must read the stored Ligado flag before it is
    ''' overwritten with True, otherwise a return after this program's own shutdown or hibernation
    ''' would never be reported.
    ''' </summary>
    Private Sub frmMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MyHid = New Hid
        IconesNotify = CriaListaIcones(imlNotify)

        VerificaSeIdiomaDefinido()

        AtualizaVariaveis()

        VerificaSeEstavaLigado()

        GravaConfigBoolean("Status", "Ligado", True)

        SelecionaIdioma(IdiomaPortugues1Spanol2English3)

        tmrPrincipal.Enabled = True

        tmrInicializacao.Enabled = True

        ' Collection indexes start at 1, so these three lines need imlNotify to yield at least
        ' three icons.
        IconeNaoConectado = IconesNotify(1)
        IconeNormal = IconesNotify(2)
        IconeFalha = IconesNotify(3)

        nfiPrincipal.Icon = IconeNaoConectado.Icone

        ' The count includes this process, so this fires when another process shares this
        ' executable's name.
        If Process.GetProcessesByName(System.IO.Path.GetFileNameWithoutExtension(Process.GetCurrentProcess.MainModule.ModuleName)).Length > 1 Then
            MessageBox.Show(ObtemMensagemIdioma("msgJaExecutado", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Application.Exit()
        End If

        frmInterface1 = New frmInterface
        frmInterface1.frmMon = Me

        ' frmMy must be set before the first main tick, because FindTheHid registers device
        ' notifications against frmMy.Handle.
        frmMy = Me

        nfiPrincipal.ContextMenu = mnuSystemTray

        ' Five-second watchdog for HID reads. It is started only when a read begins and stopped
        ' when the read completes, so it is left stopped at the end of Load.
        tmrLeUSBTimeout = New System.Timers.Timer(5000)

        ' Hook up the Elapsed event for the timer.
        AddHandler tmrLeUSBTimeout.Elapsed, AddressOf OnLeUSBTimeout

        ' Raise the Elapsed event on the form's thread
        tmrLeUSBTimeout.SynchronizingObject = Me

        tmrLeUSBTimeout.Stop()

    End Sub

    ''' <summary>
    ''' The first tick hides the form once; after that the program is reached only through the tray
    ''' icon and its menu.
    ''' </summary>
    Private Sub tmrInicializacao_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrInicializacao.Tick
        tmrInicializacao.Enabled = False
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' A stored value that cannot be converted to Long makes the assignment throw; the Catch then
    ''' asks for a language and saves the answer, so the dialog appears only when no usable language
    ''' is stored.
    ''' </summary>
    Private Sub VerificaSeIdiomaDefinido()
        Dim vValor As Long
        Try
            vValor = GetSetting("Power NT", "Configuracoes", "IdiomaPortugues1Spanol2English3", "")

        Catch
            vValor = PerguntaIdioma()
            GravaConfigLong("Configuracoes", "IdiomaPortugues1Spanol2English3", vValor)

        End Try
    End Sub

    ''' <summary>
    ''' Returns whatever the shared language value holds after the modal dialog closes, so the
    ''' dialog is expected to have set it.
    ''' </summary>
    Private Function PerguntaIdioma() As Integer
        Dim FormPIO As New frmPerguntaIdioma
        FormPIO.ShowDialog()
        Return IdiomaPortugues1Spanol2English3
    End Function

    ''' <summary>
    ''' Opens the main window only when none is open; frmMon gives the new window a way back to this
    ''' monitor.
    ''' </summary>
    Private Sub nfiPrincipal_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nfiPrincipal.DoubleClick

        If Not flagFormInterfaceExiste Then
            frmInterface1 = New frmInterface
            frmInterface1.frmMon = Me
            frmInterface1.Show()

        End If

    End Sub

    ''' <summary>
    ''' Works like a double click on the tray icon, but also switches the new window to the meters
    ''' panel; nothing happens if a window is already open.
    ''' </summary>
    Private Sub mnuMedidores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMedidores.Click

        If Not flagFormInterfaceExiste Then
            frmInterface1 = New frmInterface
            frmInterface1.frmMon = Me
            frmInterface1.Show()
            frmInterface1.EscolhePainel("Medidores")
        End If

    End Sub

    ''' <summary>
    ''' Works like a double click on the tray icon, but also switches the new window to the settings
    ''' panel; nothing happens if a window is already open.
    ''' </summary>
    Private Sub mnuConfiguracoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfiguracoes.Click

        If Not flagFormInterfaceExiste Then
            frmInterface1 = New frmInterface
            frmInterface1.frmMon = Me
            frmInterface1.Show()
            frmInterface1.EscolhePainel("Configuracoes")
        End If

    End Sub

    ''' <summary>
    ''' Only sets flagFechar; the exit itself happens on the next main tick, after that tick's
    ''' polling work, and only while flagPararTimer is False.
    ''' </summary>
    Private Sub mnuEncerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEncerrar.Click
        If MessageBox.Show(ObtemMensagemIdioma("msgDesejaEncerrar", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.Yes Then
            flagFechar = True
        End If
    End Sub

    ''' <summary>
    ''' Main loop. Each tick runs, in order: open or find the link, advance the shutdown countdown,
    ''' send a queued command, send the mode's query, then refresh the tray text and icon. Replies
    ''' are not read here; the query starts tmrLeSerial, whose tick parses the answer.
    ''' flagPararTimer suspends everything except making the tray icon visible.
    ''' </summary>
    Private Sub tmrPrincipal_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPrincipal.Tick

        nfiPrincipal.Visible = True

        If Not flagPararTimer Then

            ChecaPortaAberta()

            GerenciaDesligamento()

            GerenciaComandos()

            ' Mode 0 polls only Q1 while communication is good and F while it is lost; the
            ' readings are zeroed while lost so charts and meters do not keep stale values.
            Select Case USB0TrueSerial1Standard2
                Case 0
                    If myDeviceDetected Then
                        If StatusComunicacaoOk Then
                            PerguntaNobreakUSB("Q1")
                        Else
                            PerguntaNobreakUSB("F")
                            TensaoEntrada = 0
                            TensaoEntrada2 = 0
                            TensaoSaida = 0
                            Carga = 0
                            Frequencia = 0
                            TensaoBateria = 0S
                            Temperatura = 0

                        End If
                    End If
                Case 1
                    If serPrincipal.IsOpen Then
                        If StatusComunicacaoOk Then
                            ' Trace: counter 0 sends F and becomes 1; counters 1 to 7 send Q1 and
                            ' count up; counter 8 sends Q1 and wraps to 0.
                            If ContadorQ1F = 0 Then PerguntaNobreak("F") Else PerguntaNobreak("Q1")
                            If ContadorQ1F < 8 Then
                                ContadorQ1F += 1
                            Else : ContadorQ1F = 0
                            End If
                        Else
                            PerguntaNobreak("F")
                            TensaoEntrada = 0
                            TensaoEntrada2 = 0
                            TensaoSaida = 0
                            Carga = 0
                            Frequencia = 0
                            TensaoBateria = 0S
                            Temperatura = 0
                            ContadorQ1F = 0
                        End If
                    End If
                ' Mode 2 has no text protocol; LeStandard reads the state from the port's control
                ' lines instead.
                Case 2
                    If serPrincipal.IsOpen Then
                        LeStandard()
                    End If
            End Select

            ' While a shutdown is pending, the tooltip shows the remaining countdown converted by
            ' ConverteSparaHMS.
            If ContagemParaDesligamento Then
                nfiPrincipal.Text = ObtemMensagemIdioma("msgTempoDesligamento", IdiomaPortugues1Spanol2English3) + ConverteSparaHMS(TempoDesligamento)
            Else
                nfiPrincipal.Text = "Power NT"
            End If

            If flagFormInterfaceExiste Then
                frmInterface1.InterrupcaoLeitura()
            End If

            If flagAtualizarVariaveis Then
                AtualizaVariaveis()
                flagAtualizarVariaveis = False
            End If

            If flagFechar Then
                nfiPrincipal.Visible = False
                Application.Exit()
            End If

            ' Finaliza also runs here while communication is lost, which keeps the failure
            ' counter, charts and event checks moving even though no reply will be parsed.
            If Not StatusComunicacaoOk Then
                nfiPrincipal.Icon = IconeNaoConectado.Icone
                Finaliza()
            Else
                ' While the mains has failed or the battery is low, the icon switches image on
                ' every tick, producing a flash; otherwise it stays on the normal image.
                If StatusUtilityFail Or StatusBateriaBaixa Then
                    If FlipFlop Then
                        FlipFlop = False
                        nfiPrincipal.Icon = IconeNormal.Icone
                    Else
                        FlipFlop = True
                        nfiPrincipal.Icon = IconeFalha.Icone
                    End If
                Else
                    nfiPrincipal.Icon = IconeNormal.Icone
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unread input is discarded first so the next read sees only this command's answer, then the
    ''' command goes out with a carriage return. tmrLeSerial reads whatever has arrived on its first
    ''' tick. Write errors are ignored; the missing reply is counted as a failure by Finaliza.
    ''' </summary>
    Public Sub PerguntaNobreak(ByVal Comando As String)
        Try
            serPrincipal.DiscardInBuffer()
            serPrincipal.Write(Comando & vbCr)
            tmrLeSerial.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' RespostaUSB1 accumulates characters from successive HID input reports; RespostaUSB receives
    ''' the whole line, carriage return included, once the terminator is seen, and tmrLeSerial_Tick
    ''' consumes and clears it.
    ''' </summary>
    Private RespostaUSB1 As String
    Private RespostaUSB As String

    ''' <summary>
    ''' Starts the HID exchange and arms the same one-shot read timer used for serial, so both modes
    ''' are parsed in tmrLeSerial_Tick.
    ''' </summary>
    Public Sub PerguntaNobreakUSB(ByVal Comando As String)
        PerguntaUSB(Comando)
        tmrLeSerial.Enabled = True
    End Sub

    ''' <summary>
    ''' One-shot: the timer is disabled on entry, so it runs once per query. A reply is accepted
    ''' only by its exact length; anything else leaves the failure counter to grow in Finaliza.
    ''' </summary>
    Private Sub tmrLeSerial_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLeSerial.Tick

        tmrLeSerial.Enabled = False

        Dim vTexto As String = ""

        Try

            If USB0TrueSerial1Standard2 = 0 Then

                vTexto = RespostaUSB
                RespostaUSB = ""

                ' HID lines keep their terminating carriage return from GetInputReportData1, so a
                ' Q1 reply is 46 characters plus CR = 47 and an F reply is 21 plus CR = 22; Left
                ' cuts the CR off before parsing.
                If Len(vTexto) = 47 Then
                    Q1Dados = Strings.Left(vTexto, 46) 'gf-hi-vvv hssP hss T DDD.ddd
                    Q1Pronto()
                    ' Set to -1 because Finaliza adds 1 straight after, leaving the counter at 0
                    ' after a good reply.
                    ContagemFalhaComunicacao = -1
                    StatusComunicacaoOk = True
                End If
                If Len(vTexto) = 22 Then
                    FDados = Strings.Left(vTexto, 21) '(ooo hss D FF.f PP.ppp CC bb.b TT.t V aa.a
                    FPronto()
                    ContagemFalhaComunicacao = -1
                    StatusComunicacaoOk = True
                End If
                Application.DoEvents()
            End If


            If USB0TrueSerial1Standard2 = 1 Then

                vTexto = serPrincipal.ReadExisting()

                ' Serial text may arrive with or without the trailing carriage return, so both
                ' lengths are accepted; Left keeps the first 21 or 46 characters either way.
                If Len(vTexto) = 21 Or Len(vTexto) = 22 Then
                    FDados = Strings.Left(vTexto, 21) '(ooo hss D FF.f PP.ppp CC bb.b TT.t V aa.a
                    FPronto()
                    ContagemFalhaComunicacao = -1
                    StatusComunicacaoOk = True
                End If
                If Len(vTexto) = 46 Or Len(vTexto) = 47 Then
                    Q1Dados = Strings.Left(vTexto, 46) 'gf-hi-vvv hssP hss T DDD.ddd
                    Q1Pronto()
                    ContagemFalhaComunicacao = -1
                    StatusComunicacaoOk = True
                End If

            End If

            ' Reached on every path, including exceptions, so every query counts toward the
            ' failure total unless a valid reply has reset it.
            Finaliza()

        Catch ex As Exception

            Finaliza()

        End Try

    End Sub

    ''' <summary>
    ''' Shared tail of each poll. The counter sits at 0 after a good reply and each call without one
    ''' adds 1, so the seventh consecutive miss (counter 7 &gt; 6) declares communication lost. It
    ''' then recomputes the battery percentage for the text modes, refreshes the status bar, records
    ''' a chart sample and runs the transition checks.
    ''' </summary>
    Private Sub Finaliza()
        ContagemFalhaComunicacao += 1
        If ContagemFalhaComunicacao > 6 Then
            StatusComunicacaoOk = False
        End If
        If USB0TrueSerial1Standard2 = 0 Or USB0TrueSerial1Standard2 = 1 Then
            AtualizaValores()
        End If
        If AtualizarBarraDeStatus Then
            If flagFormInterfaceExiste Then
                frmInterface1.AtualizaBarraDeStatus()
            End If
            ' When the link is down, an open main window is switched to the status panel.
            If flagFormInterfaceExiste And Not StatusComunicacaoOk Then
                frmInterface1.EscolhePainel("Status")
            End If
        End If
        AtualizaGrafico()
        VerificaEventos()
    End Sub

    ''' <summary>
    ''' Parses a Q1 reply by fixed character positions (Mid is one-based). Each number is an integer
    ''' part plus a one-digit tenth, e.g. positions 2-4 = 220 and position 6 = 5 give 220.5. A field
    ''' filled with @ marks an unavailable value and is stored as -1, which the chart, percentage
    ''' and log code treat as missing.
    ''' </summary>
    Private Sub Q1Pronto()

        Dim Texto As String = Q1Dados

        ' #gg.g-ii.i vvv hss D DDD.ddd FF.f PP.ppp TT.t aa.a

        If (Mid(Texto, 2, 3) <> "@@@") And (Mid(Texto, 6, 1) <> "@") Then TensaoEntrada = Val(Mid(Texto, 2, 3)) + Val(Mid(Texto, 6, 1)) / 10 Else TensaoEntrada = -1
        If (Mid(Texto, 8, 3) <> "@@@") And (Mid(Texto, 12, 1) <> "@") Then TensaoEntrada2 = Val(Mid(Texto, 8, 3)) + Val(Mid(Texto, 12, 1)) / 10 Else TensaoEntrada2 = -1
        If (Mid(Texto, 14, 3) <> "@@@") And (Mid(Texto, 18, 1) <> "@") Then TensaoSaida = Val(Mid(Texto, 14, 3)) + Val(Mid(Texto, 18, 1)) / 10 Else TensaoSaida = -1
        If (Mid(Texto, 20, 3) <> "@@@") Then Carga = Val(Mid(Texto, 20, 3)) Else Carga = -1
        If (Mid(Texto, 24, 2) <> "@@") And (Mid(Texto, 27, 1) <> "@") Then Frequencia = Val(Mid(Texto, 24, 2)) + Val(Mid(Texto, 27, 1)) / 10 Else Frequencia = -1
        If (Mid(Texto, 29, 2) <> "@@") And (Mid(Texto, 32, 1) <> "@") Then TensaoBateria = Val(Mid(Texto, 29, 2)) + Val(Mid(Texto, 32, 1)) / 10 Else TensaoBateria = -1
        If (Mid(Texto, 34, 2) <> "@@") And (Mid(Texto, 37, 1) <> "@") Then Temperatura = Val(Mid(Texto, 34, 2)) + Val(Mid(Texto, 37, 1)) / 10 Else Temperatura = -1

        ' Positions 39 to 46 are eight single-character status bits; only the character 1 sets a
        ' flag, and any other character clears it.
        StatusUtilityFail = (Mid(Texto, 39, 1) = "1")
        StatusBateriaBaixa = (Mid(Texto, 40, 1) = "1")
        StatusBypassBoostBuckActive = (Mid(Texto, 41, 1) = "1")
        StatusFalhaUPS = (Mid(Texto, 42, 1) = "1")
        StatusUPSStandBy = (Mid(Texto, 43, 1) = "1")
        StatusTesteEmProgresso = (Mid(Texto, 44, 1) = "1")
        StatusShutdownAtivo = (Mid(Texto, 45, 1) = "1")
        StatusBeepLigado = (Mid(Texto, 46, 1) = "1")

    End Sub

    ''' <summary>
    ''' Parses an F reply holding nominal ratings by fixed positions. The battery field has two
    ''' layouts, told apart by where the dot is: with the dot at position 14, 12.50 gives 12 +
    ''' 50/100 = 12.5; with it at 15, 120.5 gives 120 + 5/10 = 120.5. If neither position holds a
    ''' dot, the previous nominal battery value is kept.
    ''' </summary>
    Private Sub FPronto()

        Dim Texto As String = FDados

        ' (ooo hss D FF.f PP.ppp CC bb.b TT.t V aa.a

        TensaoSaidaNominal = Val(Mid(Texto, 2, 3)) + Val(Mid(Texto, 6, 1)) / 10
        CargaNominal = Val(Mid(Texto, 8, 3))
        FrequenciaNominal = Val(Mid(Texto, 18, 2)) + Val(Mid(Texto, 21, 1)) / 10
        If Mid(Texto, 14, 1) = "." Then TensaoBateriaNominal = Val(Mid(Texto, 12, 2)) + Val(Mid(Texto, 15, 2)) / 100
        If Mid(Texto, 15, 1) = "." Then TensaoBateriaNominal = Val(Mid(Texto, 12, 3)) + Val(Mid(Texto, 16, 1)) / 10

    End Sub

    ''' <summary>
    ''' Adds one sample to the chart histories and lets an open main window redraw.
    ''' </summary>
    Private Sub AtualizaGrafico()
        RegistrarGrafico(TensaoEntrada, TensaoSaida, Carga, Frequencia, PorcentagemBateria, Temperatura)

        If flagFormInterfaceExiste Then frmInterface1.AtualizaGraficoInterface()
    End Sub

    ''' <summary>
    ''' Mode 2 state comes from the control lines: carrier detect held means battery OK, and clear
    ''' to send held means mains OK. RTS is raised on each call. The failure counter is set so that
    ''' Finaliza leaves it at 0, since this mode has no reply to miss.
    ''' </summary>
    Private Sub LeStandard()
        serPrincipal.RtsEnable = True

        If serPrincipal.CDHolding Then StatusBateriaBaixa = False Else StatusBateriaBaixa = True

        If serPrincipal.CtsHolding Then StatusUtilityFail = False Else StatusUtilityFail = True

        ContagemFalhaComunicacao = -1
        Finaliza()

    End Sub

    ''' <summary>
    ''' Shifts each history one place toward the end, dropping the value at index 400, then writes
    ''' the newest sample at index 0, so the arrays must hold at least 401 elements and index 0 is
    ''' always the latest. Slot 0 takes the shared readings, which AtualizaGrafico also passes in,
    ''' and -1 (unavailable) is charted as 0.
    ''' </summary>
    Private Sub RegistrarGrafico(ByVal grafTensaoEntrada As Double, ByVal grafTensaoSaida As Double, ByVal grafCarga As Double, ByVal grafFrequencia As Double, ByVal grafPorcentagemBateria As Double, ByVal grafTemperatura As Double)

        Dim count As Integer

        ' Runs from the top down so each value is copied onward before its own slot is
        ' overwritten.
        For count = 400 To 1 Step -1
            GraficoTensaoEntrada(count) = GraficoTensaoEntrada(count - 1)
            GraficoTensaoSaida(count) = GraficoTensaoSaida(count - 1)
            GraficoCarga(count) = GraficoCarga(count - 1)
            GraficoFrequencia(count) = GraficoFrequencia(count - 1)
            GraficoPorcentagemBateria(count) = GraficoPorcentagemBateria(count - 1)
            GraficoTemperatura(count) = GraficoTemperatura(count - 1)
        Next
        GraficoTensaoEntrada(0) = IIf(TensaoEntrada = -1, 0, TensaoEntrada)
        GraficoTensaoSaida(0) = IIf(TensaoSaida = -1, 0, TensaoSaida)
        GraficoCarga(0) = IIf(Carga = -1, 0, Carga)
        GraficoFrequencia(0) = IIf(Frequencia = -1, 0, Frequencia)
        GraficoPorcentagemBateria(0) = IIf(PorcentagemBateria = -1, 0, PorcentagemBateria)
        GraficoTemperatura(0) = IIf(Temperatura = -1, 0, Temperatura)
    End Sub

    ''' <summary>
    ''' Battery percentage is a linear scale starting at 0.833 × nominal (0 %) and spanning 1.0833 ×
    ''' 0.23 × nominal, clamped to 0-100. Example with nominal 12 and reading 12.0: (12 − 9.996) /
    ''' 2.9899 = 0.670, so 67 %. A reading strictly between 1 and 3 is first multiplied by half the
    ''' nominal, e.g. 2.0 × 6 = 12.0, giving the same 67 %. A zero nominal or reading gives 0, and
    ''' an unavailable reading (-1) gives -1.
    ''' </summary>
    Private Sub AtualizaValores()
        If TensaoBateria <> -1 Then
            If (TensaoBateriaNominal <> 0) And (TensaoBateria <> 0) Then
                Dim FatorDivisor As Double
                If TensaoBateria > 1 And TensaoBateria < 3 Then
                    FatorDivisor = TensaoBateriaNominal / 2
                Else
                    FatorDivisor = 1
                End If

                PorcentagemBateria = 100 * ((TensaoBateria * FatorDivisor - TensaoBateriaNominal * 0.833) / (TensaoBateriaNominal * (1.0833) * 0.23))
                If PorcentagemBateria > 100 Then PorcentagemBateria = 100
                If PorcentagemBateria < 0 Then PorcentagemBateria = 0
            Else
                PorcentagemBateria = 0
            End If
        Else
            PorcentagemBateria = -1
        End If

        If flagFormInterfaceExiste Then frmInterface1.AtualizaValoresInterface()

    End Sub

    ''' <summary>
    ''' Runs once per main tick. While ContagemParaDesligamento is set, TempoDesligamento drops by 1
    ''' each tick; it is loaded from the settings, e.g. 0 h 20 min gives 0×3600 + 20×60 = 1200. At
    ''' 60 a warning pops up, at 2 the shutdown or hibernation notice is shown, and below 0 the
    ''' action runs.
    ''' </summary>
    Private Sub GerenciaDesligamento()

        If ContagemParaDesligamento Then
            TempoDesligamento -= 1
        End If

        ' In mode 2 the supply is told to switch off through DTR, which is held high only while
        ' the countdown is at 1 or 2 and low otherwise.
        If (USB0TrueSerial1Standard2 = 2) Then
            If (TempoDesligamento >= 1 And TempoDesligamento <= 2) Then
                serPrincipal.DtrEnable = True
            Else
                serPrincipal.DtrEnable = False
            End If
        End If

        If ContagemParaDesligamento And TempoDesligamento = 60 Then
            MostraMensagemLocal(ObtemMensagemIdioma("msg1Minuto", IdiomaPortugues1Spanol2English3), 5, True)
        End If

        If TempoDesligamento = 2 Then
            If HibernarTrueDesligarFalse Then
                If msgAvHibernacaoSistema Then
                    MostraMensagemLocal(msgHibernacaoSistema, 8, True)
                End If
            Else
                If msgAvDesligamentoSistema Then
                    MostraMensagemLocal(msgDesligamentoSistema, 8, True)
                End If
            End If

        End If

        ' The countdown is reloaded and stopped first so that the action cannot repeat on the next
        ' tick.
        If TempoDesligamento < 0 Then

            TempoDesligamento = DeslFalhaRedeH * 60 * 60 + DeslFalhaRedeMin * 60
            ContagemParaDesligamento = False
            If USB0TrueSerial1Standard2 = 0 Or USB0TrueSerial1Standard2 = 1 Then
                ' The off command is S plus a two-digit value: 1 becomes S01, 15 becomes S15, and
                ' 123 keeps only its last two digits, S23. GerenciaComandos is called at once so
                ' the command goes out before the machine goes down.
                EscreveNobreak("S" & Strings.Right("00" & Trim(Str(DesligamentoNobreak)), 2) + vbCr)
                GerenciaComandos()
            End If
            If HibernarTrueDesligarFalse Then
                If msgAvHibernacaoSistema Then
                    If EnviarMensagens Then MandaMensagemRede(Computador, msgHibernacaoSistema)
                    If AtivarEmail Then MandaEmail(Destinatario, msgHibernacaoSistema)
                End If
                If msgRegHibernacaoSistema Then GravaEvento(EventosEnum.HibernacaoSistema, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
                ' Ligado is stored as False just before suspending or shutting down;
                ' VerificaSeEstavaLigado reads it on the next start or resume to report the
                ' return.
                GravaConfigBoolean("Status", "Ligado", False)

                If SetSuspendState(-1, -1, -1) = 0 Then
                    DesligarWindows()
                End If

            Else
                If msgAvDesligamentoSistema Then
                    If EnviarMensagens Then MandaMensagemRede(Computador, msgDesligamentoSistema)
                    If AtivarEmail Then MandaEmail(Destinatario, msgDesligamentoSistema)
                End If
                If msgRegDesligamentoSistema Then GravaEvento(EventosEnum.DesligamentoSistema, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
                GravaConfigBoolean("Status", "Ligado", False)
                DesligarWindows()
            End If

        End If

    End Sub

    ''' <summary>
    ''' On NT-family systems the process token must have the shutdown privilege enabled before
    ''' ExitWindowsEx will shut down, so the privilege is looked up and enabled first. The return
    ''' values of these calls are not checked, and the same forced shutdown follows on either
    ''' branch.
    ''' </summary>
    Private Sub DesligarWindows()

        Dim newstate As TOKEN_PRIVILEGES
        Dim priv As TOKEN_PRIVILEGES
        Dim htok As IntPtr
        Dim luid As LUID
        Dim blenret As Integer

        If Environment.OSVersion.Platform = PlatformID.Win32NT Then

            OpenProcessToken(GetCurrentProcess(), 40, htok)
            LookupPrivilegeValue("", "SeShutdownPrivilege", luid)

            newstate.PrivilegeCount = 1
            newstate.Privileges = luid
            newstate.Attributes = 2

            AdjustTokenPrivileges(htok, 0, newstate, SizeOf(priv), priv, blenret)
            Desligar = True
            ExitWindowsEx(EWX_SHUTDOWN Or EWX_FORCE, &HFFFF)
        Else
            Desligar = True
            ExitWindowsEx(EWX_SHUTDOWN Or EWX_FORCE, &HFFFF)
        End If
    End Sub

    ''' <summary>
    ''' Reports a system return when the stored Ligado flag is False, which GerenciaDesligamento
    ''' writes just before it suspends or shuts down. Runs from Load and after an automatic resume.
    ''' The default True means a missing setting reports nothing, and errors are skipped by On Error
    ''' Resume Next.
    ''' </summary>
    Private Sub VerificaSeEstavaLigado()
        On Error Resume Next
        If Not LeConfigBoolean("Status", "Ligado", True) Then
            If msgAvRetornoSistema Then
                If EnviarMensagens Then MandaMensagemRede(Computador, msgRetornoSistema)
                If AtivarEmail Then MandaEmail(Destinatario, msgRetornoSistema)
                MostraMensagemLocal(msgRetornoSistema, 1, False)
            End If
            If msgRegRetornoSistema Then GravaEvento(EventosEnum.RetornoSistema, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Watches three window messages: an automatic resume re-checks the Ligado flag, a session end
    ''' sends the supply off command, and device change notifications go to OnDeviceChange in HID
    ''' mode only. Every message still reaches the base WndProc; an exception is shown and then
    ''' rethrown.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'Catch unhandled exceptions and display to the user.  

        Try
            Const WM_POWERBROADCAST As Integer = &H218
            Const PBT_APMRESUMEAUTOMATIC As Integer = &H12

            If m.Msg = WM_POWERBROADCAST And m.WParam.ToInt64 = PBT_APMRESUMEAUTOMATIC Then
                VerificaSeEstavaLigado()
            End If

            Const WM_ENDSESSION As Integer = &H16

            ' At session end the UPS off command is sent synchronously, because the main timer may
            ' not tick again. WParam 0 means the session goes on.
            If DesligarNobreak Then
                If m.Msg = WM_ENDSESSION And m.WParam.ToInt64 <> 0 Then
                    Select Case USB0TrueSerial1Standard2
                        Case 0, 1
                            EscreveNobreak("S" & Strings.Right("00" & DesligamentoNobreak.ToString.Trim, 2) + vbCr)
                            GerenciaComandos()
                        ' Mode 2 has no command channel, so the off request is signalled by
                        ' raising DTR.
                        Case 2
                            serPrincipal.DtrEnable = True
                    End Select
                End If
            End If

            Const WM_DEVICECHANGE As Integer = &H219
            If m.Msg = WM_DEVICECHANGE And USB0TrueSerial1Standard2 = 0 Then
                OnDeviceChange(m)
            End If
            MyBase.WndProc(m)
        Catch ex As Exception
            DisplayException(Me.Name, ex)
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fires each action once per transition by comparing every status flag with its StatusLast
    ''' copy and then updating the copy. Actions are gated by per-event settings: the msgReg flags
    ''' write the log, and the msgAv flags show a popup and, if enabled, send network messages and
    ''' e-mail. The mains-failure block runs before the low-battery block, so a failure seen with
    ''' low battery already set starts the short countdown.
    ''' </summary>
    Private Sub VerificaEventos()

        ' Communication just restored: settings are reloaded and an open main window is moved to
        ' the panel that suits the mode.
        If (StatusComunicacaoOk) And (Not StatusLastComunicacaoOk) Then
            AtualizaVariaveis()
            AtualizarBarraDeStatus = True
            Select Case USB0TrueSerial1Standard2
                Case 0
                    If flagFormInterfaceExiste Then frmInterface1.EscolhePainel("Medidores")
                Case 1
                    If flagFormInterfaceExiste Then frmInterface1.EscolhePainel("Medidores")
                Case 2
                    If flagFormInterfaceExiste Then frmInterface1.EscolhePainel("Status")
            End Select
            If msgRegComunicacaoOk Then GravaEvento(EventosEnum.ComunicacaoOK, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvComunicacaoOk Then
                MostraMensagemLocal(msgComunicacaoOk, 1, False)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgComunicacaoOk)
                If AtivarEmail Then MandaEmail(Destinatario, msgComunicacaoOk)
            End If
        End If

        If (Not StatusComunicacaoOk) And (StatusLastComunicacaoOk) Then
            AtualizaVariaveis()
            AtualizarBarraDeStatus = True
            If msgRegFalhaComunicacao Then GravaEvento(EventosEnum.FalhaComunicacao, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvFalhaComunicacao Then
                MostraMensagemLocal(msgFalhaComunicacao, 2, True)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgFalhaComunicacao)
                If AtivarEmail Then MandaEmail(Destinatario, msgFalhaComunicacao)
            End If
        End If
        StatusLastComunicacaoOk = StatusComunicacaoOk

        ' Mains just failed: the countdown starts at the mains-failure time, or at the low-battery
        ' time if the battery is already low, e.g. 0 min 30 s gives 30.
        If (StatusUtilityFail) And (Not StatusLastUtilityFail) Then
            ContagemParaDesligamento = True
            AtualizarBarraDeStatus = True
            If Not (StatusBateriaBaixa) Then TempoDesligamento = DeslFalhaRedeH * 60 * 60 + DeslFalhaRedeMin * 60 Else TempoDesligamento = DeslBateriaBaixaMin * 60 + DeslBateriaBaixaSeg

            If msgRegFalhaRede Then GravaEvento(EventosEnum.FalhaRede, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvFalhaRede Then
                MostraMensagemLocal(msgFalhaRede, 4, True)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgFalhaRede)
                If AtivarEmail Then MandaEmail(Destinatario, msgFalhaRede)
            End If
        End If

        ' Mains restored: the countdown stops and is reset to the full mains-failure time.
        If (Not StatusUtilityFail) And (StatusLastUtilityFail) Then
            ContagemParaDesligamento = False
            TempoDesligamento = DeslFalhaRedeH * 60 * 60 + DeslFalhaRedeMin * 60
            AtualizarBarraDeStatus = True
            If msgRegRedeOk Then GravaEvento(EventosEnum.RedeOK, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvRedeOk Then
                MostraMensagemLocal(msgRedeOk, 3, True)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgRedeOk)
                If AtivarEmail Then MandaEmail(Destinatario, msgRedeOk)
            End If
        End If
        StatusLastUtilityFail = StatusUtilityFail


        If (StatusBypassBoostBuckActive) And (Not StatusLastBypassBoostBuckActive) Then
            AtualizarBarraDeStatus = True
            If msgRegBypass Then GravaEvento(EventosEnum.Bypass, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvBypass Then
                MostraMensagemLocal(msgBypass, 4, True)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgBypass)
                If AtivarEmail Then MandaEmail(Destinatario, msgBypass)
            End If
        End If
        StatusLastBypassBoostBuckActive = StatusBypassBoostBuckActive

        If (StatusFalhaUPS) And (Not StatusLastFalhaUPS) Then
            AtualizarBarraDeStatus = True
            If msgRegAnormalidade Then GravaEvento(EventosEnum.Anormalidade, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvAnormalidade Then
                MostraMensagemLocal(msgAnormalidade, 4, True)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgAnormalidade)
                If AtivarEmail Then MandaEmail(Destinatario, msgAnormalidade)
            End If
        End If
        StatusLastFalhaUPS = StatusFalhaUPS

        ' Battery just went low: the countdown starts if the mains has failed or a test is
        ' running, and it is cut to the low-battery time when longer, e.g. 1200 left becomes 30
        ' with the 0 min 30 s setting. It is never lengthened here.
        If (StatusBateriaBaixa) And (Not StatusLastBateriaBaixa) Then
            If (StatusUtilityFail) Or (StatusTesteEmProgresso) Then ContagemParaDesligamento = True
            AtualizarBarraDeStatus = True
            If TempoDesligamento > (DeslBateriaBaixaMin * 60 + DeslBateriaBaixaSeg) Then TempoDesligamento = (DeslBateriaBaixaMin * 60 + DeslBateriaBaixaSeg)

            If msgRegBateriaBaixa Then GravaEvento(EventosEnum.BateriaBaixa, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvBateriaBaixa Then
                MostraMensagemLocal(msgBateriaBaixa, 5, True)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgBateriaBaixa)
                If AtivarEmail Then MandaEmail(Destinatario, msgBateriaBaixa)
            End If
        End If

        If (Not StatusBateriaBaixa) And (StatusLastBateriaBaixa) Then
            AtualizarBarraDeStatus = True
            If msgRegBateriaOk Then GravaEvento(EventosEnum.BateriaOK, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvBateriaOk Then
                MostraMensagemLocal(msgBateriaOk, 3, True)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgBateriaOk)
                If AtivarEmail Then MandaEmail(Destinatario, msgBateriaOk)
            End If
        End If
        StatusLastBateriaBaixa = StatusBateriaBaixa

        If (StatusTesteEmProgresso) And (Not StatusLastTesteEmProgresso) Then
            AtualizarBarraDeStatus = True
            If msgRegTesteSolicitado Then GravaEvento(EventosEnum.TesteSolicitado, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvTesteSolicitado Then
                MostraMensagemLocal(msgTesteSolicitado, 6, False)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgTesteSolicitado)
                If AtivarEmail Then MandaEmail(Destinatario, msgTesteSolicitado)
            End If
        End If

        If (Not StatusTesteEmProgresso) And (StatusLastTesteEmProgresso) Then
            AtualizarBarraDeStatus = True
            If msgRegRetornoTeste Then GravaEvento(EventosEnum.RetornoTeste, TensaoEntrada, TensaoSaida, Frequencia, Carga, PorcentagemBateria, Temperatura)
            If msgAvRetornoTeste Then
                MostraMensagemLocal(msgRetornoTeste, 7, False)
                If EnviarMensagens Then MandaMensagemRede(Computador, msgRetornoTeste)
                If AtivarEmail Then MandaEmail(Destinatario, msgRetornoTeste)
            End If
        End If
        StatusLastTesteEmProgresso = StatusTesteEmProgresso

        ' The test buttons are disabled while a test is in progress, so only cancel is available.
        If StatusTesteEmProgresso Then
            If flagFormInterfaceExiste Then
                frmInterface1.btnTeste10s.Enabled = False
                frmInterface1.btnTesteBateriaBaixa.Enabled = False
                frmInterface1.btnTesteNMin.Enabled = False
                frmInterface1.btnCancelaTestes.Enabled = True
            End If
        Else
            frmInterface1.btnTeste10s.Enabled = True
            frmInterface1.btnTesteBateriaBaixa.Enabled = True
            frmInterface1.btnTesteNMin.Enabled = True
            frmInterface1.btnCancelaTestes.Enabled = False
        End If

        ' The beep group caption shows the current state, and the button offers the opposite
        ' action.
        If StatusBeepLigado Then
            If flagFormInterfaceExiste Then
                frmInterface1.grpBeep.Text = ObtemMensagemIdioma("msgBeepLigado", IdiomaPortugues1Spanol2English3)
            End If

            If flagFormInterfaceExiste Then
                frmInterface1.btnLigarDesligarBeep.Text = ObtemMensagemIdioma("msgDesligarBeep", IdiomaPortugues1Spanol2English3)
            End If
        Else
            If flagFormInterfaceExiste Then
                frmInterface1.grpBeep.Text = ObtemMensagemIdioma("msgBeepDesligado", IdiomaPortugues1Spanol2English3)
            End If

            If flagFormInterfaceExiste Then
                frmInterface1.btnLigarDesligarBeep.Text = ObtemMensagemIdioma("msgLigarBeep", IdiomaPortugues1Spanol2English3)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only queues the command; it is sent by the next GerenciaComandos call.
    ''' </summary>
    Private Sub EscreveNobreak(ByVal Comando As String)
        ComandoInstrucao = "MandaComandoNobreak"
        ComandoParametro = Comando
    End Sub

    ''' <summary>
    ''' Sets the tray menu captions to the texts of the given language.
    ''' </summary>
    Private Sub SelecionaIdioma(ByVal Idioma As Integer)
        mnuMedidores.Text = ObtemMensagemIdioma("mnuMedidores", Idioma)
        mnuConfiguracoes.Text = ObtemMensagemIdioma("mnuConfiguracoes", Idioma)
        mnuEncerrar.Text = ObtemMensagemIdioma("mnuEncerrar", Idioma)
    End Sub

    ''' <summary>
    ''' Reloads every setting into shared variables, using defaults when a key is missing: mode 0,
    ''' COM1, a 0 h 20 min mains-failure countdown, a 0 min 30 s low-battery countdown and SMTP port
    ''' 587. The message texts default to the current language's labels, so the language is read
    ''' before them. Called at load, when flagAtualizarVariaveis is set, and when communication
    ''' changes.
    ''' </summary>
    Public Sub AtualizaVariaveis()

        USB0TrueSerial1Standard2 = LeConfigLong("Configuracoes", "USB0TrueSerial1Standard2", 0)
        PortaSerial = LeConfigLong("Configuracoes", "PortaSerial", 1)
        DeslFalhaRedeH = LeConfigLong("Configuracoes", "ShutDownFalhaRedeH", 0)
        DeslFalhaRedeMin = LeConfigLong("Configuracoes", "ShutDownFalhaRedeMin", 20)
        DeslBateriaBaixaMin = LeConfigLong("Configuracoes", "ShutDownBateriaBaixaMin", 0)
        DeslBateriaBaixaSeg = LeConfigLong("Configuracoes", "ShutDownBateriaBaixaSeg", 30)
        DesligamentoNobreak = LeConfigLong("Configuracoes", "DesligamentoNobreak", 1)
        HibernarTrueDesligarFalse = LeConfigBoolean("Configuracoes", "HibernarTrueDesligarFalse", False)
        DesligarNobreak = LeConfigBoolean("Configuracoes", "DesligarNobreak", False)

        AtivarEmail = LeConfigBoolean("Configuracoes", "AtivarEmail", False)
        EnviarMensagens = LeConfigBoolean("Configuracoes", "EnviarMensagens", False)

        Computador = LeConfigString("Configuracoes", "Computador", "")

        IdiomaPortugues1Spanol2English3 = LeConfigLong("Configuracoes", "IdiomaPortugues1Spanol2English3", 1)

        Remetente = LeConfigString("Configuracoes", "Remetente", "")
        Destinatario = LeConfigString("Configuracoes", "Destinatario", "")
        Cabecalho = LeConfigString("Configuracoes", "Cabecalho", "")
        Servidor = LeConfigString("Configuracoes", "Servidor", "")
        PortaSMTP = LeConfigLong("Configuracoes", "PortaSMTP", 587)
        Conta = LeConfigString("Configuracoes", "Conta", "")
        Senha = LeConfigString("Configuracoes", "Senha", "")
        Autenticacao = LeConfigBoolean("Configuracoes", "Autenticacao", False)

        msgComunicacaoOk = LeConfigString("Mensagens", "ComunicacaoOk", ObtemMensagemIdioma("labComunicacaoOk", IdiomaPortugues1Spanol2English3))
        msgFalhaComunicacao = LeConfigString("Mensagens", "FalhaComunicacao", ObtemMensagemIdioma("labFalhaComunicacao", IdiomaPortugues1Spanol2English3))
        msgRedeOk = LeConfigString("Mensagens", "RedeOk", ObtemMensagemIdioma("labRedeOk", IdiomaPortugues1Spanol2English3))
        msgFalhaRede = LeConfigString("Mensagens", "FalhaRede", ObtemMensagemIdioma("labFalhaRede", IdiomaPortugues1Spanol2English3))
        msgBateriaOk = LeConfigString("Mensagens", "BateriaOk", ObtemMensagemIdioma("labBateriaOk", IdiomaPortugues1Spanol2English3))
        msgBateriaBaixa = LeConfigString("Mensagens", "BateriaBaixa", ObtemMensagemIdioma("labBateriaBaixa", IdiomaPortugues1Spanol2English3))
        msgTesteSolicitado = LeConfigString("Mensagens", "TesteSolicitado", ObtemMensagemIdioma("labTesteSolicitado", IdiomaPortugues1Spanol2English3))
        msgRetornoTeste = LeConfigString("Mensagens", "RetornoTeste", ObtemMensagemIdioma("labRetornoTeste", IdiomaPortugues1Spanol2English3))
        msgDesligamentoSistema = LeConfigString("Mensagens", "DesligamentoSistema", ObtemMensagemIdioma("labDesligamentoSistema", IdiomaPortugues1Spanol2English3))
        msgHibernacaoSistema = LeConfigString("Mensagens", "HibernacaoSistema", ObtemMensagemIdioma("labHibernacaoSistema", IdiomaPortugues1Spanol2English3))
        msgRetornoSistema = LeConfigString("Mensagens", "RetornoSistema", ObtemMensagemIdioma("labRetornoSistema", IdiomaPortugues1Spanol2English3))
        msgBypass = LeConfigString("Mensagens", "Bypass", ObtemMensagemIdioma("labBypass", IdiomaPortugues1Spanol2English3))
        msgAnormalidade = LeConfigString("Mensagens", "Anormalidade", ObtemMensagemIdioma("labAnormalidade", IdiomaPortugues1Spanol2English3))

        msgAvComunicacaoOk = LeConfigBoolean("MensagensAvisos", "ComunicacaoOk", True)
        msgAvFalhaComunicacao = LeConfigBoolean("MensagensAvisos", "FalhaComunicacao", True)
        msgAvRedeOk = LeConfigBoolean("MensagensAvisos", "RedeOk", True)
        msgAvFalhaRede = LeConfigBoolean("MensagensAvisos", "FalhaRede", True)
        msgAvBateriaOk = LeConfigBoolean("MensagensAvisos", "BateriaOk", True)
        msgAvBateriaBaixa = LeConfigBoolean("MensagensAvisos", "BateriaBaixa", True)
        msgAvTesteSolicitado = LeConfigBoolean("MensagensAvisos", "TesteSolicitado", True)
        msgAvRetornoTeste = LeConfigBoolean("MensagensAvisos", "RetornoTeste", True)
        msgAvDesligamentoSistema = LeConfigBoolean("MensagensAvisos", "DesligamentoSistema", True)
        msgAvHibernacaoSistema = LeConfigBoolean("MensagensAvisos", "HibernacaoSistema", True)
        msgAvRetornoSistema = LeConfigBoolean("MensagensAvisos", "RetornoSistema", True)
        msgAvBypass = LeConfigBoolean("MensagensAvisos", "Bypass", True)
        msgAvAnormalidade = LeConfigBoolean("MensagensAvisos", "Anormalidade", True)

        msgRegComunicacaoOk = LeConfigBoolean("MensagensRegistro", "ComunicacaoOk", True)
        msgRegFalhaComunicacao = LeConfigBoolean("MensagensRegistro", "FalhaComunicacao", True)
        msgRegRedeOk = LeConfigBoolean("MensagensRegistro", "RedeOk", True)
        msgRegFalhaRede = LeConfigBoolean("MensagensRegistro", "FalhaRede", True)
        msgRegBateriaOk = LeConfigBoolean("MensagensRegistro", "BateriaOk", True)
        msgRegBateriaBaixa = LeConfigBoolean("MensagensRegistro", "BateriaBaixa", True)
        msgRegTesteSolicitado = LeConfigBoolean("MensagensRegistro", "TesteSolicitado", True)
        msgRegRetornoTeste = LeConfigBoolean("MensagensRegistro", "RetornoTeste", True)
        msgRegDesligamentoSistema = LeConfigBoolean("MensagensRegistro", "DesligamentoSistema", True)
        msgRegHibernacaoSistema = LeConfigBoolean("MensagensRegistro", "HibernacaoSistema", True)
        msgRegRetornoSistema = LeConfigBoolean("MensagensRegistro", "RetornoSistema", True)
        msgRegBypass = LeConfigBoolean("MensagensRegistro", "Bypass", True)
        msgRegAnormalidade = LeConfigBoolean("MensagensRegistro", "Anormalidade", True)

        On Error GoTo 0

        ' The meters menu entry is shown only while communication is good and the mode returns
        ' readings (mode 0 or 1).
        If StatusComunicacaoOk Then
            Select Case USB0TrueSerial1Standard2
                Case 0
                    mnuMedidores.Visible = True
                Case 1
                    mnuMedidores.Visible = True
                Case 2
                    mnuMedidores.Visible = False
            End Select
        Else
            mnuMedidores.Visible = False
        End If

        If flagFormInterfaceExiste Then frmInterface1.AtualizaVariaveisInterface()

    End Sub

    ''' <summary>
    ''' Keeps the link open and runs at the start of each main tick. In HID mode it retries
    ''' FindTheHid until a device is found. In serial modes a changed port number closes the old
    ''' port, and a closed port is reopened at 2400 baud, 8 data bits, no parity, one stop bit and
    ''' no handshake. Any exception, such as a missing port, is swallowed, leaving
    ''' StatusComunicacaoOk False as it was set before Open.
    ''' </summary>
    Public Sub ChecaPortaAberta()
        Try
            Select Case USB0TrueSerial1Standard2
                Case 0 'usb com driver hid do windows
                    If Not myDeviceDetected Then myDeviceDetected = FindTheHid()

                    If Not myDeviceDetected Then
                        StatusComunicacaoOk = False
                    End If

                Case 1, 2 ' Serial
                    If LastPortaSerial <> PortaSerial Then
                        If serPrincipal.IsOpen Then
                            serPrincipal.DiscardInBuffer()
                            serPrincipal.DiscardOutBuffer()
                            serPrincipal.Close()
                        End If
                    End If

                    LastPortaSerial = PortaSerial
                    If Not serPrincipal.IsOpen Then
                        StatusComunicacaoOk = False

                        serPrincipal.PortName = "COM" & PortaSerial.ToString.Trim
                        serPrincipal.BaudRate = 2400
                        serPrincipal.DataBits = 8
                        serPrincipal.StopBits = IO.Ports.StopBits.One
                        serPrincipal.Parity = IO.Ports.Parity.None
                        serPrincipal.Handshake = IO.Ports.Handshake.None
                        serPrincipal.Open()
                        serPrincipal.DiscardInBuffer()
                        serPrincipal.DiscardOutBuffer()
                        StatusComunicacaoOk = True
                        If USB0TrueSerial1Standard2 = 2 Then
                            serPrincipal.RtsEnable = True
                            ' CShort of True is -1 in Visual Basic, so the sum is 0, -1 or -2. It
                            ' is 0 only when both carrier detect and clear to send are low; then
                            ' no device is assumed and the port is closed, to be retried on the
                            ' next tick.
                            Select Case CShort(serPrincipal.CDHolding) + CShort(serPrincipal.CtsHolding)
                                Case 0
                                    StatusComunicacaoOk = False
                                    serPrincipal.Close()
                                Case Else
                                    StatusComunicacaoOk = True
                            End Select
                        End If

                    End If

            End Select

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Starts two hidden console commands without waiting for them, passing the destination and the
    ''' text on the command line.
    ''' </summary>
    Public Sub MandaMensagemRede(ByVal Destino As String, ByVal Mensagem As String)
        Shell("NET SEND " & Destino & " " & Mensagem, AppWinStyle.Hide, False)
        Shell("MSG " & Destino & " " & Mensagem, AppWinStyle.Hide, False)
    End Sub

    ''' <summary>
    ''' The main timer is stopped while sending so no poll runs while the send, or the error box, is
    ''' pumping messages; it is re-enabled afterward on both paths. Send returns OK on success, and
    ''' any other text is appended to the error box.
    ''' </summary>
    Public Sub MandaEmail(ByVal Destino As String, ByVal Mensagem As String)
        Dim vRetorno As String
        tmrPrincipal.Enabled = False
        Try
            With New cSMTP()
                .Sender = Remetente
                .SenderName = Remetente
                .Server = Servidor
                .Subject = Cabecalho
                .Body = Now.ToString & " : " & Mensagem
                .Recipient = Destino
                .RecipientName = Destino
                .Port = PortaSMTP
                .Auth = Autenticacao
                .Account = Conta
                .Pass = Senha
                vRetorno = .Send
            End With
            If vRetorno <> "OK" Then MessageBox.Show(ObtemMensagemIdioma("msgErroEmail1", IdiomaPortugues1Spanol2English3) + vbLf + ObtemMensagemIdioma("msgErroEmail2", IdiomaPortugues1Spanol2English3) + vbLf + ObtemMensagemIdioma("msgErroEmail3", IdiomaPortugues1Spanol2English3) + vbLf + vRetorno, "Power NT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Catch ex As Exception
            MessageBox.Show(ObtemMensagemIdioma("msgErroEmail1", IdiomaPortugues1Spanol2English3) + vbLf + ObtemMensagemIdioma("msgErroEmail2", IdiomaPortugues1Spanol2English3) + vbLf + ObtemMensagemIdioma("msgErroEmail3", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try
        tmrPrincipal.Enabled = True
    End Sub

    ''' <summary>
    ''' Each popup gets an Ordem slot from 0 to 3 in turn, e.g. four popups in a row get 0, 1, 2 and
    ''' 3, and a fifth gets 0 again. The TempoEsgotado handler also resets the slot to 0.
    ''' </summary>
    Public Sub MostraMensagemLocal(ByVal Mensagem As String, ByVal Imagem As Integer, ByVal TocarBeep As Boolean)

        frmPopUpMensagem1 = New frmPopUpMensagem
        frmPopUpMensagem1.Mensagem = Mensagem
        frmPopUpMensagem1.Imagem = Imagem
        frmPopUpMensagem1.Ordem = CountPopUp

        CountPopUp += 1
        If CountPopUp > 3 Then CountPopUp = 0

        frmPopUpMensagem1.Show()

    End Sub

    ''' <summary>
    ''' Raised by the latest popup when its time runs out, so the next popup starts again from the
    ''' first slot.
    ''' </summary>
    Public Sub frmPopUpMensagem_TempoEsgotado() Handles frmPopUpMensagem1.TempoEsgotado

        CountPopUp = 0

    End Sub


    ''' <summary>
    ''' Appends one comma-separated line per event to log.txt in the GetPath folder through file
    ''' number 1: the time, the event code and the readings. Bateria is a Long, so the percentage
    ''' passed in is rounded to a whole number. File errors are ignored, and the reports panel is
    ''' then refreshed by calling its VisibleChanged handler.
    ''' </summary>
    Public Sub GravaEvento(ByVal Evento As Integer, ByVal TensaoEntrada As Double, ByVal TensaoSaida As Double, ByVal Frequencia As Double, ByVal Carga As Double, ByVal Bateria As Long, ByVal Temperatura As Double)
        Try

            FileOpen(1, GetPath() + "log.txt", OpenMode.Append, OpenAccess.Write, OpenShare.Shared)
            WriteLine(1, Now, Evento, TensaoEntrada, TensaoSaida, Frequencia, Carga, Bateria, Temperatura)
            FileClose(1)
        Catch ex As Exception


        End Try

        frmInterface1.pnlRelatorios_VisibleChanged(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Sends the queued command for the current mode: HID writes an output report without starting
    ''' a read, and serial writes the text as it is. In mode 2 the command is dropped. The slot is
    ''' emptied in every case.
    ''' </summary>
    Public Sub GerenciaComandos()
        If ComandoInstrucao <> "" Then
            Select Case ComandoInstrucao
                Case "MandaComandoNobreak"
                    Select Case USB0TrueSerial1Standard2
                        Case 0
                            ExchangeInputAndOutputReports(ComandoParametro, False)
                        Case 1
                            serPrincipal.Write(ComandoParametro)

                    End Select

            End Select
            ComandoInstrucao = ""
            ComandoParametro = ""
        End If
    End Sub

    Public Function FindTheHid() As Boolean

        ' ------------------------------------------------------------------------------
        ' PURPOSE: Find a HID device whose Vendor ID and Product ID match the
        ' configured values, register for its device notifications and open it
        ' for reading and writing.

        ' Input :: None
        ' Returns:: True if the device was detected, False if not detected.
        ' ------------------------------------------------------------------------------

        Try

            Dim DevicePathName(127) As String
            Dim HidGuid As System.Guid
            Dim MemberIndex As Integer
            Dim MyDeviceDetailData() As Byte = Nothing
            Dim DevToFindProductID As Integer
            Dim DevToFindVendorID As Integer
            Dim OutputReportBuffer() As Byte = Nothing

            ' Reset first so that a search that finds nothing reports the device as not detected.
            myDeviceDetected = False 'e.g. so can detect when device is unplugged

            DevToFindVendorID = LeConfigLong("Configuracoes USB", "Vendor ID", &H483)
            DevToFindProductID = LeConfigLong("Configuracoes USB", "Product ID", &H35)

            Hid.HidD_GetHidGuid(HidGuid)

            If MyDeviceManagement.FindDeviceFromGuid(HidGuid, DevicePathName) Then
                MemberIndex = 0
                ' Each of up to 128 candidate paths is opened with no access rights, which is
                ' enough to read its attributes, and a handle that does not match is closed. The
                ' loop stops at the first match or after every slot of DevicePathName has been
                ' tried.
                Do
                    ' open a handle to see if this device is the device we are looking for
                    hidHandle = FileIO.CreateFile(DevicePathName(MemberIndex), 0, _
                    System.IO.FileShare.Read Or System.IO.FileShare.Write, IntPtr.Zero, _
                    CreationDisposition.OpenExisting, 0, 0)

                    If Not hidHandle.IsInvalid Then
                        ' set attribute struct size
                        MyHid.DeviceAttributes.Size = Marshal.SizeOf(MyHid.DeviceAttributes)

                        ' get the device attributes
                        If Hid.HidD_GetAttributes(hidHandle, MyHid.DeviceAttributes) Then
                            ' make sure the VendorID and ProductID match up with this device path
                            If (MyHid.DeviceAttributes.VendorID = DevToFindVendorID) And _
                               (MyHid.DeviceAttributes.ProductID = DevToFindProductID) Then
                                myDeviceDetected = True
                                myDevicePathName = DevicePathName(MemberIndex)
                            Else
                                ' not the hid we're looking for
                                myDeviceDetected = False
                                hidHandle.Close()
                            End If

                        Else
                            ' failed to get attributes for this device
                            myDeviceDetected = False
                            hidHandle.Close()
                        End If

                    End If
                    MemberIndex = MemberIndex + 1
                Loop Until (myDeviceDetected Or MemberIndex = DevicePathName.Length) ' do until device found or no more items
            End If

            ' Once a device is found, notifications are registered against frmMy's window handle,
            ' and the query handle is replaced by a read/write handle wrapped in a FileStream
            ' sized to one input report. If the read/write open fails, exclusiveAccess is set and
            ' no stream is made.
            If myDeviceDetected Then
                ' register the device now that we know we have a connection

                Dim deviceNotificationSuccess As Boolean
                deviceNotificationSuccess = MyDeviceManagement.RegisterForDeviceNotifications( _
                    myDevicePathName, frmMy.Handle, HidGuid, deviceNotificationHandle)
                ' get the capabilities
                MyHid.Capabilities = MyHid.GetDeviceCapabilities(hidHandle)
                ' make sure registered
                If deviceNotificationSuccess Then
                    ' set the hid usage
                    hidUsage = MyHid.GetHidUsage(MyHid.Capabilities)
                    ' close the handle and re-open it with read/write access
                    hidHandle.Close()
                    hidHandle = FileIO.CreateFile( _
                    myDevicePathName, _
                    GENERIC_READ Or GENERIC_WRITE, _
                    System.IO.FileShare.Read Or System.IO.FileShare.Write, _
                    IntPtr.Zero, _
                    CreationDisposition.OpenExisting, _
                    0, _
                    0)

                    If hidHandle.IsInvalid Then
                        exclusiveAccess = True
                    Else
                        ' get an input buffer of capabilities.inputreportbytelength size
                        If MyHid.Capabilities.InputReportByteLength > 0 Then
                            Array.Resize(MyDeviceDetailData, MyHid.Capabilities.InputReportByteLength)
                            ' use a filestream to read and write the reports
                            fileStreamdevicedata = New FileStream(hidHandle, _
                                                                  FileAccess.ReadWrite, _
                                                                  MyDeviceDetailData.Length, _
                                                                  False)
                        End If

                        ' Get an output buffer of Capabilities.OutputReportByteLength size
                        If MyHid.Capabilities.OutputReportByteLength > 0 Then
                            Array.Resize(OutputReportBuffer, _
                            MyHid.Capabilities.OutputReportByteLength)
                        End If
                        ' need to clear stale data out of buffers
                        MyHid.FlushQueue(hidHandle)

                    End If
                End If

            End If
            ' return true (detected) or false        
            Return myDeviceDetected

        Catch ex As Exception
            ' if an exception is thrown from a lower level, catch it here.
            ' The user is told first.
            DisplayException(Me.Name, ex)
            ' ChecaPortaAberta and PerguntaUSB both catch this rethrown exception, so the message
            ' box is its only visible effect on the polling path.
            Throw

        End Try

    End Function

    ' ----------------------------------------
    ' Purpose: message box the exceptions 
    '          that are thrown from low levels

    ' Inputs: text to display, the Exception object
    ' found as err in a Catch block
    Public Shared Sub DisplayException(ByVal moduleName As String, ByVal e As Exception)
        ' Builds a three-line message from the exception text, the module name and the name of the
        ' method that threw.
        Dim mesg As String
        mesg = "Exception: " & e.Message & ControlChars.CrLf
        mesg &= "Module: " + moduleName + ControlChars.CrLf
        mesg &= "Method: " + e.TargetSite.Name

        Dim caption As String
        caption = "Unexpected Exception"

        MessageBox.Show(mesg, caption, MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' indicates that transfer is in progress and communication with the device is possible.
    ''' </summary>
    Private transferInProgress As Boolean = False

    ''' <summary>
    '''      indicates that the device is attached and working.
    ''' </summary>
    Dim myDeviceDetected As Boolean

    ''' <summary>
    ''' Device path of the matched HID, kept so OnDeviceChange can tell whether a removal concerns
    ''' this device.
    ''' </summary>
    Dim myDevicePathName As String

    ''' <summary>
    ''' Finds the device if needed, then clears LeituraFinalizada and starts a write-then-read
    ''' exchange; exceptions are swallowed, so a failed poll simply counts as a missed reply.
    ''' </summary>
    Private Sub PerguntaUSB(ByVal Comando As String)

        Try
            ' Don't try to find the hid if we already have it
            If Not myDeviceDetected Then
                myDeviceDetected = FindTheHid()
            End If

            ' If the hid has been found, perform a data transfer.
            If myDeviceDetected Then
                LeituraFinalizada = False
                ExchangeInputAndOutputReports(Comando)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Output report layout: byte 0 is report ID 0, byte 1 is the command length plus one, then
    ''' come the command characters and a carriage return. For Q1: byte 1 = 3 and bytes 2-4 = 81,
    ''' 49, 13, with the rest zero. The report must therefore be at least the command length + 3
    ''' bytes long. With EscreveELe False only the write is done.
    ''' </summary>
    Private Sub ExchangeInputAndOutputReports(ByVal Comando As String, Optional ByVal EscreveELe As Boolean = True)


        Dim InputReportBuffer() As Byte = Nothing
        Dim OutputReportBuffer() As Byte = Nothing

        Try

            Dim success As Boolean = False

            If Not hidHandle.IsInvalid Then
                If MyHid.Capabilities.OutputReportByteLength > 0 Then
                    ' create an output report buffer of the size
                    ' given by the capabilities of the device
                    Array.Resize(OutputReportBuffer, _
                    MyHid.Capabilities.OutputReportByteLength)
                    'byte0 = report ID
                    OutputReportBuffer(0) = 0
                    'byte1 = #bytes/data packet 
                    OutputReportBuffer(1) = Len(Comando) + 1
                    ' copy data to output buffer

                    Dim I As Integer
                    For I = 1 To Len(Comando)
                        OutputReportBuffer(I + 1) = Asc(Mid(Comando, I, 1))
                    Next
                    OutputReportBuffer(Len(Comando) + 2) = 13
                    ' Write the output report
                    If fileStreamdevicedata.CanWrite Then
                        fileStreamdevicedata.Write(OutputReportBuffer, 0, OutputReportBuffer.Length)
                        success = True
                    Else
                        ' fileStreamdevicedata.CanWrite false so must be problem with connection
                        CloseCommunications()
                    End If

                    If Not success Then
                        CloseCommunications()
                    End If
                End If 'Query outputreportbuffer size

                ' Write the output report before reading an input report. No read is started while
                ' one is still pending, since a second BeginRead would wait for it.
                If EscreveELe And Not transferInProgress Then
                    success = False

                    If MyHid.Capabilities.InputReportByteLength > 0 Then
                        ' create an input report buffer of the size
                        ' given by the capabilities of the device
                        Array.Resize(InputReportBuffer, _
                        MyHid.Capabilities.InputReportByteLength)
                        ' GetInputReportData1 is the AsyncCallback delegate
                        ' that is called when the asynchronous read completes
                        transferInProgress = True
                        'Start the timer that looks for timeouts
                        tmrLeUSBTimeout.Start()

                        If fileStreamdevicedata.CanRead Then

                            fileStreamdevicedata.BeginRead(InputReportBuffer, 0, InputReportBuffer.Length, New AsyncCallback(AddressOf GetInputReportData1), InputReportBuffer)

                        Else
                            ' fileStreamdevicedata.canread false so must be problem with connection
                            CloseCommunications()
                        End If

                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Completion callback for each input report. Byte 1 holds the count of data bytes, and the
    ''' data start at byte 2; characters are appended to RespostaUSB1 up to and including a carriage
    ''' return. On the terminator the line moves to RespostaUSB and LeituraFinalizada is set;
    ''' otherwise another read is started, so one reply may span several reports.
    ''' </summary>
    Private Sub GetInputReportData1(ByVal ar As System.IAsyncResult)
        Dim InputReportBuffer() As Byte = Nothing

        Try
            ' Read has completed
            ' retrieve the data from the input report buffer
            InputReportBuffer = CType(ar.AsyncState, Byte())

            fileStreamdevicedata.EndRead(ar)
            ' stop the timeout timer
            tmrLeUSBTimeout.Stop()

            ' check to see if read is complete
            If ar.IsCompleted Then

                For I = 1 To InputReportBuffer(1)

                    RespostaUSB1 &= Chr(InputReportBuffer(I + 1))
                    If InputReportBuffer(I + 1) = 13 Then
                        tmrLeUSBTimeout.Stop()
                        RespostaUSB = RespostaUSB1
                        RespostaUSB1 = ""
                        LeituraFinalizada = True
                        Exit For
                    End If
                Next

            End If

            ' Cleared before any follow-up read so that the next ExchangeInputAndOutputReports
            ' call may start a new read once this reply is complete.
            transferInProgress = False

            ' READ more data if no read errors.
            If (Not LeituraFinalizada) Then
                If (fileStreamdevicedata.CanRead) Then
                    tmrLeUSBTimeout.Start()
                    transferInProgress = True
                    fileStreamdevicedata.BeginRead(InputReportBuffer, 0, InputReportBuffer.Length, New AsyncCallback(AddressOf GetInputReportData1), InputReportBuffer)
                Else    ' if fileStreamdevicedata.canread false so must 
                    ' be problem with connection
                    CloseCommunications()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    '''   Situations that would cause a Timeout include
    '''		The device is not connected,
    '''		The device is connected but is not configured with the correct Vendor or Product ID,
    '''		Communication is disrupted while the form is waiting for a response.
    ''' </summary>
    Private Sub OnLeUSBTimeout(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)

        ' Runs on the form's thread through SynchronizingObject; closing the handles clears
        ' myDeviceDetected, so the next poll searches for the device again.
        CloseCommunications()
        tmrLeUSBTimeout.Stop()
    End Sub

    ''' <summary>
    ''' Sets myDeviceDetected and transferInProgress to False, so the next PerguntaUSB or
    ''' ChecaPortaAberta searches for the device again and a new read may start.
    ''' </summary>
    Private Sub CloseCommunications()
        ' CloseCommunications closes open handles to the device. 

        If Not fileStreamdevicedata Is Nothing Then
            fileStreamdevicedata.Close()
        End If

        If (Not hidHandle Is Nothing And Not hidHandle.IsInvalid) Then
            hidHandle.Close()
        End If
        myDeviceDetected = False
        transferInProgress = False

    End Sub

    ' Handles device arrival and removal notifications and
    ' matches them against our device path name.
    ' DBT_DEVICEARRIVAL 0x8000
    ' DBT_DEVICEREMOVECOMPLETE 0x8004
    Friend Sub OnDeviceChange(ByVal m As System.Windows.Forms.Message)
        Try
            ' An arrival of the device needs no action here, since the next poll finds it again;
            ' only removal of the matched path closes the handles.
            If m.WParam.ToInt32 = &H8000 Then
                If MyDeviceManagement.DeviceNameMatch(m, myDevicePathName) Then
                End If
            ElseIf m.WParam.ToInt32 = &H8004 Then
                If MyDeviceManagement.DeviceNameMatch(m, myDevicePathName) Then
                    frmMy.CloseCommunications()
                End If
            End If
        Catch ex As Exception
            DisplayException(Me.Name, ex)
            Throw
        End Try
    End Sub

    Dim deviceNotificationHandle As IntPtr
    ''' <summary>
    ''' Set by FindTheHid when the device was found but could not be opened for reading and writing.
    ''' </summary>
    Dim exclusiveAccess As Boolean
    ''' <summary>
    ''' Native handle to the matched HID; after the read/write reopen, fileStreamdevicedata wraps it
    ''' for report reads and writes.
    ''' </summary>
    Dim hidHandle As Microsoft.Win32.SafeHandles.SafeFileHandle

    Dim fileStreamdevicedata As FileStream

    ''' <summary>
    ''' hidUsage is a text description of the top level hid usage(s)
    ''' </summary>
    Dim hidUsage As String

    ''' <summary>
    ''' Cleared before each HID exchange and set when a reply line ends, which stops further reads
    ''' for that reply.
    ''' </summary>
    Private LeituraFinalizada As Boolean

    Dim MyHid As New Hid
    Dim MyDebugging As New Debugging
    Dim MyDeviceManagement As New DeviceManagement

    ''' <summary>
    ''' Reference to the running monitor, set in Load; FindTheHid uses its window handle to receive
    ''' device notifications.
    ''' </summary>
    Friend frmMy As frmMonitor

    ''' <summary>
    ''' Shared across instances; it is created in Load and runs only while a HID read is pending.
    ''' </summary>
    Private Shared tmrLeUSBTimeout As System.Timers.Timer

#Region " Código gerado pelo Windows Form Designer "

    Private Sub pbxInicializacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxInicializacao.Click

    End Sub
#End Region

End Class
