''' <summary>
''' Holds the program's shared state as public module fields with no logic of its own. The fields
''' cover six chart arrays, current readings with Last-prefixed counterparts, status flags, shutdown
''' and e-mail settings, report filters, per-event message settings, and flags passed between Main
''' and the interface. Every field is visible across the project, and nothing here keeps related
''' fields consistent. Fields with no initializer start at their type's default: 0, False, or
''' Nothing for strings and the DataTable.
''' </summary>
Module modVariaveis

    Public ContagemParaDesligamento As Boolean = False
    Public ContagemFalhaComunicacao As Integer = 0
    Public Desligar As Boolean = False
    Public AtualizarBarraDeStatus As Boolean = False
    Public StatusComunicacaoOk As Boolean = False
    Public StatusLastComunicacaoOk As Boolean = False

    ''' <summary>
    ''' An upper bound of 400 gives each of these six arrays 401 slots, indices 0 to 400, all
    ''' starting at 0. Each array has a matching Grafico...Nome string below.
    ''' </summary>
    Public GraficoTensaoEntrada(400) As Long
    Public GraficoTensaoSaida(400) As Long
    Public GraficoCarga(400) As Long
    Public GraficoFrequencia(400) As Long
    Public GraficoPorcentagemBateria(400) As Long
    Public GraficoTemperatura(400) As Long

    'variaveis vindas do nobreak a cada 10s
    Public IdiomaPortugues1Spanol2English3 As Integer = 1
    Public PortaSerial As Integer = 0
    Public LastPortaSerial As Integer = 0
    Public HibernarTrueDesligarFalse As Boolean = False
    Public MandandoEmail As Boolean = False

    Public TempoDesligamento As Long

    ''' <summary>
    ''' Every current reading here has a Last-prefixed twin except TensaoBateria. PorcentagemBateria
    ''' is Integer while LastPorcentagemBateria is Double.
    ''' </summary>
    Public TensaoEntrada As Double
    Public TensaoEntrada2 As Double
    Public TensaoSaida As Double
    Public Carga As Long
    Public Frequencia As Double
    Public TensaoBateria As Double
    Public LastTensaoEntrada As Double
    Public LastTensaoEntrada2 As Double
    Public LastTensaoSaida As Double
    Public LastCarga As Long
    Public LastFrequencia As Double
    Public LastPorcentagemBateria As Double
    Public LastTemperatura As Double

    'variaveis nominais
    Public TensaoEntradaNominal As Double
    Public TensaoEntrada2Nominal As Double
    Public TensaoSaidaNominal As Double
    Public CargaNominal As Long
    Public FrequenciaNominal As Double
    Public TensaoBateriaNominal As Double

    ''' <summary>
    ''' Of these eight flags, seven have a StatusLast twin below; StatusUPSStandBy has none.
    ''' </summary>
    Public StatusUtilityFail As Boolean
    Public StatusBateriaBaixa As Boolean
    Public StatusBypassBoostBuckActive As Boolean
    Public StatusFalhaUPS As Boolean
    Public StatusUPSStandBy As Boolean
    Public StatusTesteEmProgresso As Boolean
    Public StatusShutdownAtivo As Boolean
    Public StatusBeepLigado As Boolean

    Public StatusLastUtilityFail As Boolean
    Public StatusLastBateriaBaixa As Boolean
    Public StatusLastBypassBoostBuckActive As Boolean
    Public StatusLastFalhaUPS As Boolean
    Public StatusLastTesteEmProgresso As Boolean
    Public StatusLastShutdownAtivo As Boolean
    Public StatusLastBeepLigado As Boolean

    Public PorcentagemBateria As Integer
    Public Temperatura As Double

    Public GraficoTensaoEntradaNome As String
    Public GraficoTensaoSaidaNome As String
    Public GraficoCargaNome As String
    Public GraficoFrequenciaNome As String
    Public GraficoPorcentagemBateriaNome As String
    Public GraficoTemperaturaNome As String

    Public USB0TrueSerial1Standard2 As Integer

    'Configuracoes do sistema
    Public DeslFalhaRedeH As Integer
    ''' <summary>
    ''' Together with DeslFalhaRedeH, this splits one delay into hours and minutes. The next two
    ''' fields split another delay into minutes and seconds, so a total needs both fields of a pair.
    ''' </summary>
    Public DeslFalhaRedeMin As Integer
    Public DeslBateriaBaixaMin As Integer
    Public DeslBateriaBaixaSeg As Integer
    Public DesligamentoNobreak As Integer
    Public DesligarNobreak As Boolean

    Public AtivarEmail As Boolean
    Public EnviarMensagens As Boolean
    Public Computador As String
    Public Cabecalho As String
    Public Remetente As String
    Public Destinatario As String
    Public Servidor As String
    Public PortaSMTP As Long
    Public Conta As String
    Public Senha As String
    Public Autenticacao As Boolean

    ''' <summary>
    ''' Starts as Nothing, so a DataTable must be assigned before rows are read from it.
    ''' </summary>
    Public dtaRelatorio As DataTable

    ''' <summary>
    ''' The eleven event flags after the date range match eleven of the thirteen message names
    ''' below; Bypass and Anormalidade have no filter.
    ''' </summary>
    Public RelatoriosFiltroData As Boolean
    Public RelatoriosFiltroDataDe As Date
    Public RelatoriosFiltroDataA As Date
    Public RelatoriosFiltroComunicacaoOk As Boolean
    Public RelatoriosFiltroFalhaComunicacao As Boolean
    Public RelatoriosFiltroRedeOk As Boolean
    Public RelatoriosFiltroFalhaRede As Boolean
    Public RelatoriosFiltroBateriaOk As Boolean
    Public RelatoriosFiltroBateriaBaixa As Boolean
    Public RelatoriosFiltroTesteSolicitado As Boolean
    Public RelatoriosFiltroRetornoTeste As Boolean
    Public RelatoriosFiltroHibernacaoSistema As Boolean
    Public RelatoriosFiltroDesligamentoSistema As Boolean
    Public RelatoriosFiltroRetornoSistema As Boolean

    ''' <summary>
    ''' The same thirteen event names repeat in three groups: msg text, msgAv flag and msgReg flag.
    ''' Adding an event means adding a field to each group.
    ''' </summary>
    Public msgComunicacaoOk As String
    Public msgFalhaComunicacao As String
    Public msgRedeOk As String
    Public msgFalhaRede As String
    Public msgBateriaOk As String
    Public msgBateriaBaixa As String
    Public msgTesteSolicitado As String
    Public msgRetornoTeste As String
    Public msgDesligamentoSistema As String
    Public msgHibernacaoSistema As String
    Public msgRetornoSistema As String
    Public msgBypass As String
    Public msgAnormalidade As String

    Public msgAvComunicacaoOk As Boolean
    Public msgAvFalhaComunicacao As Boolean
    Public msgAvRedeOk As Boolean
    Public msgAvFalhaRede As Boolean
    Public msgAvBateriaOk As Boolean
    Public msgAvBateriaBaixa As Boolean
    Public msgAvTesteSolicitado As Boolean
    Public msgAvRetornoTeste As Boolean
    Public msgAvDesligamentoSistema As Boolean
    Public msgAvHibernacaoSistema As Boolean
    Public msgAvRetornoSistema As Boolean
    Public msgAvBypass As Boolean
    Public msgAvAnormalidade As Boolean

    Public msgRegComunicacaoOk As Boolean
    Public msgRegFalhaComunicacao As Boolean
    Public msgRegRedeOk As Boolean
    Public msgRegFalhaRede As Boolean
    Public msgRegBateriaOk As Boolean
    Public msgRegBateriaBaixa As Boolean
    Public msgRegTesteSolicitado As Boolean
    Public msgRegRetornoTeste As Boolean
    Public msgRegDesligamentoSistema As Boolean
    Public msgRegHibernacaoSistema As Boolean
    Public msgRegRetornoSistema As Boolean
    Public msgRegBypass As Boolean
    Public msgRegAnormalidade As Boolean

    ''' <summary>
    ''' Both fields are String, because As String at the end of a comma list applies to every name
    ''' in it.
    ''' </summary>
    Public Q1Dados, FDados As String
    Public PrintingTime As Date
    Public PrintingRow As Integer = 0, PrintingPage As Integer = 0

    'flags para comunicacao entre Main e Interface
    Public flagAtualizarVariaveis As Boolean = False
    ''' <summary>
    ''' All four flags start False, so at launch nothing is pending and no interface form is
    ''' recorded as existing.
    ''' </summary>
    Public flagFormInterfaceExiste As Boolean = False
    Public flagFechar As Boolean = False
    Public flagPararTimer As Boolean = False

End Module
