' Declares the controls of a Windows Forms window: two sets of thirteen ctrCheckBox fields, nine
' ctrTextBoxString fields, four ctrGauge fields each paired with a Label, a nine-button ToolBar, a
' four-panel StatusBar, a DataGrid with eight text columns, printing components, a Timer and
' several radio-button groups. Every control field is Friend WithEvents, so methods of this class
' can bind to its events with Handles clauses, and assigning a new object to a field moves those
' bindings from the old object to the new one. After the region come three plain fields: a
' Collection, a private Boolean flag and a frmMonitor reference.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInterface
    Inherits System.Windows.Forms.Form

#Region " Designer "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlMensagens As System.Windows.Forms.Panel
    ''' <summary>
    ''' The Avisar and Registrar sets use the same thirteen suffixes, so adding an event kind means
    ''' adding a checkbox to both sets.
    ''' </summary>
    Friend WithEvents chkAvisarAnormalidade As ctrCheckBox
    Friend WithEvents chkAvisarRetornoTeste As ctrCheckBox
    Friend WithEvents chkAvisarBypass As ctrCheckBox
    Friend WithEvents chkAvisarTesteSolicitado As ctrCheckBox
    Friend WithEvents chkAvisarRetornoSistema As ctrCheckBox
    Friend WithEvents chkAvisarHibernacaoSistema As ctrCheckBox
    Friend WithEvents chkAvisarDesligamentoSistema As ctrCheckBox
    Friend WithEvents chkAvisarBateriaBaixa As ctrCheckBox
    Friend WithEvents chkAvisarBateriaOk As ctrCheckBox
    Friend WithEvents chkAvisarFalhaRede As ctrCheckBox
    Friend WithEvents chkAvisarRedeOk As ctrCheckBox
    Friend WithEvents chkAvisarFalhaComunicacao As ctrCheckBox
    Friend WithEvents chkAvisarComunicacaoOk As ctrCheckBox
    Friend WithEvents chkRegistrarAnormalidade As ctrCheckBox
    Friend WithEvents chkRegistrarBypass As ctrCheckBox
    Friend WithEvents chkRegistrarRetornoTeste As ctrCheckBox
    Friend WithEvents chkRegistrarTesteSolicitado As ctrCheckBox
    Friend WithEvents chkRegistrarRetornoSistema As ctrCheckBox
    Friend WithEvents chkRegistrarHibernacaoSistema As ctrCheckBox
    Friend WithEvents chkRegistrarDesligamentoSistema As ctrCheckBox
    Friend WithEvents chkRegistrarBateriaBaixa As ctrCheckBox
    Friend WithEvents chkRegistrarBateriaOk As ctrCheckBox
    Friend WithEvents chkRegistrarFalhaRede As ctrCheckBox
    Friend WithEvents chkRegistrarRedeOk As ctrCheckBox
    Friend WithEvents chkRegistrarFalhaComunicacao As ctrCheckBox
    Friend WithEvents chkRegistrarComunicacaoOk As ctrCheckBox
    Friend WithEvents pnlConfiguracoes As System.Windows.Forms.Panel
    ''' <summary>
    ''' Only the first nine Avisar suffixes have a matching text box here; FalhaRede, RedeOk,
    ''' FalhaComunicacao and ComunicacaoOk have none.
    ''' </summary>
    Friend WithEvents txtAnormalidade As ctrTextBoxString
    Friend WithEvents txtBypass As ctrTextBoxString
    Friend WithEvents txtRetornoTeste As ctrTextBoxString
    Friend WithEvents txtTesteSolicitado As ctrTextBoxString
    Friend WithEvents txtRetornoSistema As ctrTextBoxString
    Friend WithEvents txtHibernacaoSistema As ctrTextBoxString
    Friend WithEvents txtDesligamentoSistema As ctrTextBoxString
    Friend WithEvents txtBateriaBaixa As ctrTextBoxString
    Friend WithEvents txtBateriaOk As ctrTextBoxString
    Friend WithEvents gauCarga As ctrGauge
    Friend WithEvents labCargaSaida As System.Windows.Forms.Label
    Friend WithEvents gauBateria As ctrGauge
    Friend WithEvents labBateria As System.Windows.Forms.Label
    Friend WithEvents gauTensaoSaida As ctrGauge
    Friend WithEvents labTensaoSaida As System.Windows.Forms.Label
    Friend WithEvents gauTensaoEntrada As ctrGauge
    Friend WithEvents labTensaoEntrada As System.Windows.Forms.Label
    Friend WithEvents imlPrincipal As System.Windows.Forms.ImageList
    ''' <summary>
    ''' A PrintDocument draws nothing by itself; the output comes from its PrintPage event, raised
    ''' once per page until HasMorePages is left False.
    ''' </summary>
    Friend WithEvents prnPrincipal As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' PrintDialog.ShowDialog throws ArgumentException when both its Document and PrinterSettings
    ''' are Nothing, so one of them must be set first.
    ''' </summary>
    Friend WithEvents prdPrincipal As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' A Windows.Forms.Timer raises Tick on the UI thread, so its handler can update the gauges and
    ''' labels directly without Invoke.
    ''' </summary>
    Friend WithEvents tmrLeSerial As System.Windows.Forms.Timer
    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all of its buttons, so a single handler tells the
    ''' nine buttons below apart through e.Button.
    ''' </summary>
    Friend WithEvents tlbPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents tbbMedidores As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbStatus As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbGraficos As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbComandos As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbRelatorios As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbConfiguracoes As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbMensagens As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbEncerrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAjuda As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A StatusBar shows its StatusBarPanel objects only while its ShowPanels property is True;
    ''' otherwise it shows just its Text.
    ''' </summary>
    Friend WithEvents stbPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents pnlConectado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlMensagemRede As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlMensagemBateria As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlTempoDesligamento As System.Windows.Forms.StatusBarPanel
    Friend WithEvents grdRelatorio As System.Windows.Forms.DataGrid
    Friend WithEvents dgcHorario As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgcEvento As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgcTensaoEntrada As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgcTensaoSaida As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgcCarga As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgcBateria As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgcFrequencia As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents dgcTemperatura As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents labFiltroAplicado As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons exclude one another only within the same parent container, so each group here
    ''' (three, two, three and five buttons) needs its own container to act as a separate choice.
    ''' </summary>
    Friend WithEvents rbtIdiomaEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents rbtIdiomaSpanol As System.Windows.Forms.RadioButton
    Friend WithEvents rbtIdiomaPortugues As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFinalDesligar As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFinalHibernar As System.Windows.Forms.RadioButton
    Friend WithEvents rbtComunicacaoStandard As System.Windows.Forms.RadioButton
    Friend WithEvents rbtComunicacaoTrueSerial As System.Windows.Forms.RadioButton
    Friend WithEvents rbtComunicacaoUSB As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A DataGridTableStyle applies only when its MappingName matches the name of the table bound
    ''' to the grid; on a mismatch the grid falls back to default columns and ignores the eight dgc
    ''' columns.
    ''' </summary>
    Friend WithEvents dgtRelatorio As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents rbtTemperatura As System.Windows.Forms.RadioButton
    Friend WithEvents rbtCarga As System.Windows.Forms.RadioButton
    Friend WithEvents rbtFrequencia As System.Windows.Forms.RadioButton
    Friend WithEvents rbtBateria As System.Windows.Forms.RadioButton
    Friend WithEvents rbtTensoesEntradaSaida As System.Windows.Forms.RadioButton
    Friend WithEvents labPortaSMTP As System.Windows.Forms.Label
    Friend WithEvents txtPortaSMTP As ctrTextBoxLong

#End Region

    ''' <summary>
    ''' Collection here is the Visual Basic Collection, whose indexes start at 1; the field holds
    ''' Nothing until something assigns it.
    ''' </summary>
    Public Icones As Collection
    ''' <summary>
    ''' Dim at class level makes this field Private, unlike the Public fields beside it.
    ''' </summary>
    Dim Espera As Boolean
    ''' <summary>
    ''' Declared without WithEvents, so events of the frmMonitor object cannot be bound with Handles
    ''' clauses and need AddHandler instead.
    ''' </summary>
    Public frmMon As frmMonitor
End Class
