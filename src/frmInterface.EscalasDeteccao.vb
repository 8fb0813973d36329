' Sets the colored bands of six gauges on the form and searches for a way to talk to the device,
' trying USB first and then COM1 through COM20. On each port it runs a query-and-reply probe
' (TentarTrueSerial) and then a modem-line probe (TentarStandard). All serial probes reuse
' frmMon.serPrincipal, closing it and reopening it under the next port name. A probe that succeeds
' asks the user to confirm. An accepted choice is saved through GravaConfigLong as a mode number
' plus a port, and flagAtualizarVariaveis is raised. The reply probe waits on tmrLeSerial, whose
' tick sets the shared Espera flag that the probe polls.
Partial Public Class frmInterface
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one Collection of RegioesEscala bands per gauge and assigns it to that gauge's
    ''' RegioesEscala property. Within each gauge the bands are listed in ascending order and are
    ''' contiguous: each Inicio equals the previous Fim. For input voltage that gives 0–80 red,
    ''' 80–140 green, 140–180 red and 180–250 green. To move a limit, change both the Fim of one
    ''' band and the Inicio of the next, or a gap or overlap appears.
    ''' </summary>
    Private Sub ConfiguraEscalasColoridasGauges()

        Dim rRegioesTensaoEntrada As RegioesEscala
        Dim cRegioesTensaoEntrada As New Collection

        Dim rRegioesTensaoSaida As RegioesEscala
        Dim cRegioesTensaoSaida As New Collection

        Dim rRegioesFrequencia As RegioesEscala
        Dim cRegioesFrequencia As New Collection

        Dim rRegioesTemperatura As RegioesEscala
        Dim cRegioesTemperatura As New Collection

        Dim rRegioesCarga As RegioesEscala
        Dim cRegioesCarga As New Collection

        Dim rRegioesBateria As RegioesEscala
        Dim cRegioesBateria As New Collection

        'Configura as faixas dos gauges

        rRegioesTensaoEntrada = New RegioesEscala
        rRegioesTensaoEntrada.Inicio = 0
        rRegioesTensaoEntrada.Fim = 80
        rRegioesTensaoEntrada.Cor = Color.Red
        cRegioesTensaoEntrada.Add(rRegioesTensaoEntrada)

        rRegioesTensaoEntrada = New RegioesEscala
        rRegioesTensaoEntrada.Inicio = 80
        rRegioesTensaoEntrada.Fim = 140
        rRegioesTensaoEntrada.Cor = Color.Green
        cRegioesTensaoEntrada.Add(rRegioesTensaoEntrada)

        rRegioesTensaoEntrada = New RegioesEscala
        rRegioesTensaoEntrada.Inicio = 140
        rRegioesTensaoEntrada.Fim = 180
        rRegioesTensaoEntrada.Cor = Color.Red
        cRegioesTensaoEntrada.Add(rRegioesTensaoEntrada)

        rRegioesTensaoEntrada = New RegioesEscala
        rRegioesTensaoEntrada.Inicio = 180
        rRegioesTensaoEntrada.Fim = 250
        rRegioesTensaoEntrada.Cor = Color.Green
        cRegioesTensaoEntrada.Add(rRegioesTensaoEntrada)

        gauTensaoEntrada.RegioesEscala = cRegioesTensaoEntrada

        ' Output voltage spans 0–250 in five bands, with two green windows, 108–122 and 206–234,
        ' each with red on both sides.
        rRegioesTensaoSaida = New RegioesEscala
        rRegioesTensaoSaida.Inicio = 0
        rRegioesTensaoSaida.Fim = 108
        rRegioesTensaoSaida.Cor = Color.Red
        cRegioesTensaoSaida.Add(rRegioesTensaoSaida)

        rRegioesTensaoSaida = New RegioesEscala
        rRegioesTensaoSaida.Inicio = 108
        rRegioesTensaoSaida.Fim = 122
        rRegioesTensaoSaida.Cor = Color.Green
        cRegioesTensaoSaida.Add(rRegioesTensaoSaida)

        rRegioesTensaoSaida = New RegioesEscala
        rRegioesTensaoSaida.Inicio = 122
        rRegioesTensaoSaida.Fim = 206
        rRegioesTensaoSaida.Cor = Color.Red
        cRegioesTensaoSaida.Add(rRegioesTensaoSaida)

        rRegioesTensaoSaida = New RegioesEscala
        rRegioesTensaoSaida.Inicio = 206
        rRegioesTensaoSaida.Fim = 234
        rRegioesTensaoSaida.Cor = Color.Green
        cRegioesTensaoSaida.Add(rRegioesTensaoSaida)

        rRegioesTensaoSaida = New RegioesEscala
        rRegioesTensaoSaida.Inicio = 234
        rRegioesTensaoSaida.Fim = 250
        rRegioesTensaoSaida.Cor = Color.Red
        cRegioesTensaoSaida.Add(rRegioesTensaoSaida)

        gauTensaoSaida.RegioesEscala = cRegioesTensaoSaida

        ' Battery bands cover 0–100: red below 10, yellow from 10 to 30 and green from 30 up.
        rRegioesBateria = New RegioesEscala
        rRegioesBateria.Inicio = 0
        rRegioesBateria.Fim = 10
        rRegioesBateria.Cor = Color.Red
        cRegioesBateria.Add(rRegioesBateria)

        rRegioesBateria = New RegioesEscala
        rRegioesBateria.Inicio = 10
        rRegioesBateria.Fim = 30
        rRegioesBateria.Cor = Color.Yellow
        cRegioesBateria.Add(rRegioesBateria)

        rRegioesBateria = New RegioesEscala
        rRegioesBateria.Inicio = 30
        rRegioesBateria.Fim = 100
        rRegioesBateria.Cor = Color.Green
        cRegioesBateria.Add(rRegioesBateria)

        gauBateria.RegioesEscala = cRegioesBateria

        ' Temperature puts green at the low end (0–80), with yellow from 80 to 95 and red in the
        ' top band, 95–100.
        rRegioesTemperatura = New RegioesEscala
        rRegioesTemperatura.Inicio = 0
        rRegioesTemperatura.Fim = 80
        rRegioesTemperatura.Cor = Color.Green
        cRegioesTemperatura.Add(rRegioesTemperatura)

        rRegioesTemperatura = New RegioesEscala
        rRegioesTemperatura.Inicio = 80
        rRegioesTemperatura.Fim = 95
        rRegioesTemperatura.Cor = Color.Yellow
        cRegioesTemperatura.Add(rRegioesTemperatura)

        rRegioesTemperatura = New RegioesEscala
        rRegioesTemperatura.Inicio = 95
        rRegioesTemperatura.Fim = 100
        rRegioesTemperatura.Cor = Color.Red
        cRegioesTemperatura.Add(rRegioesTemperatura)

        gauTemperatura.RegioesEscala = cRegioesTemperatura

        ' Frequency starts at 40 rather than 0 and uses seven symmetric bands: red 40–45, yellow
        ' 45–48, green 48–52, yellow 52–58, green 58–62, yellow 62–65 and red 65–70.
        rRegioesFrequencia = New RegioesEscala
        rRegioesFrequencia.Inicio = 40
        rRegioesFrequencia.Fim = 45
        rRegioesFrequencia.Cor = Color.Red
        cRegioesFrequencia.Add(rRegioesFrequencia)

        rRegioesFrequencia = New RegioesEscala
        rRegioesFrequencia.Inicio = 45
        rRegioesFrequencia.Fim = 48
        rRegioesFrequencia.Cor = Color.Yellow
        cRegioesFrequencia.Add(rRegioesFrequencia)

        rRegioesFrequencia = New RegioesEscala
        rRegioesFrequencia.Inicio = 48
        rRegioesFrequencia.Fim = 52
        rRegioesFrequencia.Cor = Color.Green
        cRegioesFrequencia.Add(rRegioesFrequencia)

        rRegioesFrequencia = New RegioesEscala
        rRegioesFrequencia.Inicio = 52
        rRegioesFrequencia.Fim = 58
        rRegioesFrequencia.Cor = Color.Yellow
        cRegioesFrequencia.Add(rRegioesFrequencia)

        rRegioesFrequencia = New RegioesEscala
        rRegioesFrequencia.Inicio = 58
        rRegioesFrequencia.Fim = 62
        rRegioesFrequencia.Cor = Color.Green
        cRegioesFrequencia.Add(rRegioesFrequencia)

        rRegioesFrequencia = New RegioesEscala
        rRegioesFrequencia.Inicio = 62
        rRegioesFrequencia.Fim = 65
        rRegioesFrequencia.Cor = Color.Yellow
        cRegioesFrequencia.Add(rRegioesFrequencia)

        rRegioesFrequencia = New RegioesEscala
        rRegioesFrequencia.Inicio = 65
        rRegioesFrequencia.Fim = 70
        rRegioesFrequencia.Cor = Color.Red
        cRegioesFrequencia.Add(rRegioesFrequencia)

        gauFrequencia.RegioesEscala = cRegioesFrequencia

        ' Load runs past 100 up to 120: green to 70, yellow from 70 to 90 and red from 90 up.
        rRegioesCarga = New RegioesEscala
        rRegioesCarga.Inicio = 0
        rRegioesCarga.Fim = 70
        rRegioesCarga.Cor = Color.Green
        cRegioesCarga.Add(rRegioesCarga)

        rRegioesCarga = New RegioesEscala
        rRegioesCarga.Inicio = 70
        rRegioesCarga.Fim = 90
        rRegioesCarga.Cor = Color.Yellow
        cRegioesCarga.Add(rRegioesCarga)

        rRegioesCarga = New RegioesEscala
        rRegioesCarga.Inicio = 90
        rRegioesCarga.Fim = 120
        rRegioesCarga.Cor = Color.Red
        cRegioesCarga.Add(rRegioesCarga)

        gauCarga.RegioesEscala = cRegioesCarga

    End Sub

    ''' <summary>
    ''' The first connection the user confirms is saved and ends the search. Declining a hit does
    ''' not stop it. After a declined USB device the ports are still scanned, and after a declined
    ''' TrueSerial reply the Standard probe still runs on that same port.
    ''' </summary>
    Private Function DetectaComunicacao()

        Dim Porta As Integer
        Dim AchouComunicacao As Boolean = False

        ' Set for the whole search and cleared only at the end, so code elsewhere that checks
        ' flagPararTimer can tell a search is running.
        flagPararTimer = True

        ' Probing up to twenty ports can take a while, so the wait cursor stays until it is reset
        ' to Default after the loop.
        Me.Cursor = Cursors.WaitCursor

        'Tenta USBHID
        If TentarUSB() Then
            If MessageBox.Show(ObtemMensagemIdioma("msgAchouUSB", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                ' Mode 0 with port 0 records USB. The serial branches below store mode 1 or 2
                ' together with the real port number.
                GravaConfigLong("Configuracoes", "USB0TrueSerial1Standard2", 0)
                GravaConfigLong("Configuracoes", "PortaSerial", 0)
                ' Raised after every saved choice so code that reads it can pick up the new mode
                ' and port.
                flagAtualizarVariaveis = True
                AchouComunicacao = True

            End If

        End If

        'Tenta conectar na porta serial, antes tenta TrueSerial, depois serial standard
        For Porta = 1 To 20
            ' A USB UPS the user accepted ends the search.
            If AchouComunicacao Then Exit For

            'Primeiro tenta TrueSerial
            If TentarTrueSerial(Porta) Then
                If MessageBox.Show(ObtemMensagemIdioma("msgAchouTrueSerial1", IdiomaPortugues1Spanol2English3) & " " & Porta.ToString.Trim & " " & ObtemMensagemIdioma("msgAchouTrueSerial2", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    GravaConfigLong("Configuracoes", "USB0TrueSerial1Standard2", 1)
                    ' Exit For leaves the loop here, so the Standard probe is skipped for this
                    ' port and for all later ports.
                    GravaConfigLong("Configuracoes", "PortaSerial", Porta)
                    flagAtualizarVariaveis = True
                    AchouComunicacao = True
                    Exit For

                End If

            End If

            'Se não achar TrueSerial acha uma serial standard
            If TentarStandard(Porta) Then
                If MessageBox.Show(ObtemMensagemIdioma("msgAchouStandard1", IdiomaPortugues1Spanol2English3) & " " & Porta.ToString.Trim & " " & ObtemMensagemIdioma("msgAchouStandard2", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    GravaConfigLong("Configuracoes", "USB0TrueSerial1Standard2", 2)
                    GravaConfigLong("Configuracoes", "PortaSerial", Porta)
                    flagAtualizarVariaveis = True
                    AchouComunicacao = True
                    Exit For

                End If

            End If

        Next

        ' Also shown when devices were found but the user declined every one of them.
        If AchouComunicacao = False Then
            MessageBox.Show(ObtemMensagemIdioma("msgNaoEncontrouComunicacao", IdiomaPortugues1Spanol2English3), "Power NT", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        End If

        Me.Cursor = Cursors.Default

        flagPararTimer = False

    End Function

    ''' <summary>
    ''' Opens COMn and counts it as found when both Carrier Detect and Clear To Send are asserted;
    ''' no data is sent or read. Any exception, such as a port that does not exist or is in use,
    ''' returns False. The port stays open on return, and the next probe closes it first.
    ''' </summary>
    Private Function TentarStandard(ByVal Porta As Integer) As Boolean

        Try

            ' Closing comes first because SerialPort does not allow PortName to be changed while
            ' the port is open.
            If frmMon.serPrincipal.IsOpen Then
                frmMon.serPrincipal.Close()

            End If

            frmMon.serPrincipal.PortName = "COM" & Porta

            frmMon.serPrincipal.Open()

            ' Non-short-circuit And on two Booleans, so both lines must be asserted for True.
            If frmMon.serPrincipal.CDHolding And frmMon.serPrincipal.CtsHolding Then
                Return True

            Else
                Return False

            End If

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Sends Q1 followed by CR. The port counts as found only if the reply, read up to the first
    ''' CR, is exactly 46 characters long. A failure to open or write is caught below and returns
    ''' False.
    ''' </summary>
    Private Function TentarTrueSerial(ByVal Porta As Integer) As Boolean

        Dim Resp As String
        Dim Caractere As Integer

        Try

            If frmMon.serPrincipal.IsOpen Then
                frmMon.serPrincipal.Close()

            End If

            frmMon.serPrincipal.PortName = "COM" & Porta

            frmMon.serPrincipal.Open()

            frmMon.serPrincipal.RtsEnable = True

            ' Old bytes are discarded so that the read below sees only the reply to this query.
            frmMon.serPrincipal.DiscardInBuffer()

            frmMon.serPrincipal.Write("Q1" & vbCr)

            ' Espera is cleared and the timer started. The loop then spins on DoEvents until
            ' tmrLeSerial_Tick sets Espera, which gives the device one timer interval to answer
            ' while the form keeps processing messages.
            Espera = False
            tmrLeSerial.Enabled = True

            Do While Espera = False
                Application.DoEvents()
            Loop

            'Começa a leitura da resposta

            Try

                Resp = ""

                ' ReadByte blocks until a byte arrives or ReadTimeout elapses, and a timeout
                ' throws. The empty Catch keeps whatever was read so far, so a cut-off reply just
                ' fails the length check.
                Caractere = frmMon.serPrincipal.ReadByte

                Do While Caractere <> -1

                    ' CR ends the reply and is not added to Resp, so the 46 below does not count
                    ' it. For example, 46 characters then CR returns True, while 45 characters
                    ' followed by a timeout returns False.
                    If Caractere = 13 Then
                        Exit Do

                    End If

                    Resp = Resp & Chr(Caractere)

                    Application.DoEvents()

                    Caractere = frmMon.serPrincipal.ReadByte

                Loop

            Catch ex As Exception

            End Try

            'Tem que ter 46 bytes na resposta

            If Len(Resp) = 46 Then
                Return True

            Else
                Return False

            End If

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Delegates to frmMon.FindTheHid and turns any exception into False, so the USB check never
    ''' throws into DetectaComunicacao.
    ''' </summary>
    Private Function TentarUSB() As Boolean

        Try

            If frmMon.FindTheHid() Then
                Return True

            Else
                Return False

            End If

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Only sets Espera. The wait loop in TentarTrueSerial exits on its next pass through DoEvents.
    ''' </summary>
    Private Sub tmrLeSerial_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLeSerial.Tick
        Espera = True
    End Sub

    ''' <summary>
    ''' Writes nothing to any port itself. It only stores the instruction name MandaComandoNobreak
    ''' and the given command on frmMon.
    ''' </summary>
    Private Sub EnviaComando(ByVal Comando As String)

        frmMon.ComandoInstrucao = "MandaComandoNobreak"
        frmMon.ComandoParametro = Comando

    End Sub

End Class


''' <summary>
''' Plain holder pairing an Icon with an integer Indice; both are public fields with no checks.
''' </summary>
Public Class ListaIcones

    Public Indice As Integer
    Public Icone As Drawing.Icon

End Class
