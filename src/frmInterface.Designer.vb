Partial Class frmInterface
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInterface))
        Me.pnlMensagens = New System.Windows.Forms.Panel()
        Me.labAnormalidade = New System.Windows.Forms.Label()
        Me.labBypass = New System.Windows.Forms.Label()
        Me.labRetornoTeste = New System.Windows.Forms.Label()
        Me.labTesteSolicitado = New System.Windows.Forms.Label()
        Me.labRetornoSistema = New System.Windows.Forms.Label()
        Me.labHibernacaoSistema = New System.Windows.Forms.Label()
        Me.labDesligamentoSistema = New System.Windows.Forms.Label()
        Me.labBateriaBaixa = New System.Windows.Forms.Label()
        Me.labBateriaOk = New System.Windows.Forms.Label()
        Me.labFalhaRede = New System.Windows.Forms.Label()
        Me.labRedeOk = New System.Windows.Forms.Label()
        Me.labFalhaComunicacao = New System.Windows.Forms.Label()
        Me.labComunicacaoOk = New System.Windows.Forms.Label()
        Me.btnMensagensAplicar = New System.Windows.Forms.Button()
        Me.pnlConfiguracoes = New System.Windows.Forms.Panel()
        Me.btnConfiguracoesAplicar = New System.Windows.Forms.Button()
        Me.grpConfigEmail = New System.Windows.Forms.GroupBox()
        Me.labPortaSMTP = New System.Windows.Forms.Label()
        Me.labSenha = New System.Windows.Forms.Label()
        Me.labConta = New System.Windows.Forms.Label()
        Me.labServidorSMTP = New System.Windows.Forms.Label()
        Me.labCabecalho = New System.Windows.Forms.Label()
        Me.labDestinatario = New System.Windows.Forms.Label()
        Me.labRemetente = New System.Windows.Forms.Label()
        Me.grpIdioma = New System.Windows.Forms.GroupBox()
        Me.rbtIdiomaEnglish = New System.Windows.Forms.RadioButton()
        Me.rbtIdiomaSpanol = New System.Windows.Forms.RadioButton()
        Me.rbtIdiomaPortugues = New System.Windows.Forms.RadioButton()
        Me.grpHibernarDesligar = New System.Windows.Forms.GroupBox()
        Me.rbtFinalDesligar = New System.Windows.Forms.RadioButton()
        Me.rbtFinalHibernar = New System.Windows.Forms.RadioButton()
        Me.labComputador = New System.Windows.Forms.Label()
        Me.labDeslNobreakMin = New System.Windows.Forms.Label()
        Me.labDeslBateriaBaixaSeg = New System.Windows.Forms.Label()
        Me.labDeslBateriaBaixaMin = New System.Windows.Forms.Label()
        Me.labDeslFalhaRedeMin = New System.Windows.Forms.Label()
        Me.labDeslFalhaRedeH = New System.Windows.Forms.Label()
        Me.labDeslNobreak = New System.Windows.Forms.Label()
        Me.labDeslBateriaBaixa = New System.Windows.Forms.Label()
        Me.labDeslFalhaRede = New System.Windows.Forms.Label()
        Me.labPortaSerial = New System.Windows.Forms.Label()
        Me.grpTipoComunicacao = New System.Windows.Forms.GroupBox()
        Me.rbtComunicacaoStandard = New System.Windows.Forms.RadioButton()
        Me.rbtComunicacaoTrueSerial = New System.Windows.Forms.RadioButton()
        Me.rbtComunicacaoUSB = New System.Windows.Forms.RadioButton()
        Me.pnlRelatorios = New System.Windows.Forms.Panel()
        Me.labFiltroAplicado = New System.Windows.Forms.Label()
        Me.btnRelatoriosApagar = New System.Windows.Forms.Button()
        Me.grdRelatorio = New System.Windows.Forms.DataGrid()
        Me.dgtRelatorio = New System.Windows.Forms.DataGridTableStyle()
        Me.dgcHorario = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcEvento = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcTensaoEntrada = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcTensaoSaida = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcCarga = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcBateria = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcFrequencia = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.dgcTemperatura = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.grpFiltroRelatorio = New System.Windows.Forms.GroupBox()
        Me.labRelatoriosFiltroEventos = New System.Windows.Forms.Label()
        Me.btnRelatoriosFiltroCancelar = New System.Windows.Forms.Button()
        Me.btnRelatoriosFiltroAplicar = New System.Windows.Forms.Button()
        Me.labRelatoriosFiltroDataA = New System.Windows.Forms.Label()
        Me.labRelatoriosFiltroDataDe = New System.Windows.Forms.Label()
        Me.btnRelatoriosSelecionarTudo = New System.Windows.Forms.Button()
        Me.btnRelatoriosImprimir = New System.Windows.Forms.Button()
        Me.btnRelatoriosFiltrar = New System.Windows.Forms.Button()
        Me.labRelatorioErro = New System.Windows.Forms.Label()
        Me.pnlComandos = New System.Windows.Forms.Panel()
        Me.grpBeep = New System.Windows.Forms.GroupBox()
        Me.btnLigarDesligarBeep = New System.Windows.Forms.Button()
        Me.grpTestes = New System.Windows.Forms.GroupBox()
        Me.labTesteNMin = New System.Windows.Forms.Label()
        Me.nudTestarNMin = New System.Windows.Forms.NumericUpDown()
        Me.btnCancelaTestes = New System.Windows.Forms.Button()
        Me.btnTesteNMin = New System.Windows.Forms.Button()
        Me.btnTesteBateriaBaixa = New System.Windows.Forms.Button()
        Me.btnTeste10s = New System.Windows.Forms.Button()
        Me.pnlStatus = New System.Windows.Forms.Panel()
        Me.btnDetectar = New System.Windows.Forms.Button()
        Me.labStatusDesligamento1 = New System.Windows.Forms.Label()
        Me.labStatusDesligamento = New System.Windows.Forms.Label()
        Me.labStatusBateria1 = New System.Windows.Forms.Label()
        Me.labStatusBateria = New System.Windows.Forms.Label()
        Me.labStatusRedeEletrica1 = New System.Windows.Forms.Label()
        Me.labStatusRedeEletrica = New System.Windows.Forms.Label()
        Me.labStatusConectado1 = New System.Windows.Forms.Label()
        Me.labStatusConectado = New System.Windows.Forms.Label()
        Me.pnlGraficos = New System.Windows.Forms.Panel()
        Me.grpExibir = New System.Windows.Forms.GroupBox()
        Me.rbtTemperatura = New System.Windows.Forms.RadioButton()
        Me.rbtCarga = New System.Windows.Forms.RadioButton()
        Me.rbtFrequencia = New System.Windows.Forms.RadioButton()
        Me.rbtBateria = New System.Windows.Forms.RadioButton()
        Me.rbtTensoesEntradaSaida = New System.Windows.Forms.RadioButton()
        Me.pnlMedidores = New System.Windows.Forms.Panel()
        Me.labTemperatura = New System.Windows.Forms.Label()
        Me.labFrequencia = New System.Windows.Forms.Label()
        Me.labCargaSaida = New System.Windows.Forms.Label()
        Me.labBateria = New System.Windows.Forms.Label()
        Me.labTensaoSaida = New System.Windows.Forms.Label()
        Me.labTensaoEntrada = New System.Windows.Forms.Label()
        Me.imlPrincipal = New System.Windows.Forms.ImageList(Me.components)
        Me.prnPrincipal = New System.Drawing.Printing.PrintDocument()
        Me.prdPrincipal = New System.Windows.Forms.PrintDialog()
        Me.tmrLeSerial = New System.Windows.Forms.Timer(Me.components)
        Me.tlbPrincipal = New System.Windows.Forms.ToolBar()
        Me.tbbMedidores = New System.Windows.Forms.ToolBarButton()
        Me.tbbStatus = New System.Windows.Forms.ToolBarButton()
        Me.tbbGraficos = New System.Windows.Forms.ToolBarButton()
        Me.tbbComandos = New System.Windows.Forms.ToolBarButton()
        Me.tbbRelatorios = New System.Windows.Forms.ToolBarButton()
        Me.tbbConfiguracoes = New System.Windows.Forms.ToolBarButton()
        Me.tbbMensagens = New System.Windows.Forms.ToolBarButton()
        Me.tbbEncerrar = New System.Windows.Forms.ToolBarButton()
        Me.tbbAjuda = New System.Windows.Forms.ToolBarButton()
        Me.stbPrincipal = New System.Windows.Forms.StatusBar()
        Me.pnlConectado = New System.Windows.Forms.StatusBarPanel()
        Me.pnlMensagemRede = New System.Windows.Forms.StatusBarPanel()
        Me.pnlMensagemBateria = New System.Windows.Forms.StatusBarPanel()
        Me.pnlTempoDesligamento = New System.Windows.Forms.StatusBarPanel()
        Me.chkRelatoriosFiltroRetornoSistema = New Power_NT.ctrCheckBox()
        Me.txtRelatoriosFiltroDataA = New Power_NT.ctrTextBoxData()
        Me.txtRelatoriosFiltroDataDe = New Power_NT.ctrTextBoxData()
        Me.chkRelatoriosFiltroDesligamentoSistema = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroHibernacaoSistema = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroRetornoTeste = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroTesteSolicitado = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroBateriaBaixa = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroBateriaOk = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroFalhaRede = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroRedeOk = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroFalhaComunicacao = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroComunicacaoOk = New Power_NT.ctrCheckBox()
        Me.chkRelatoriosFiltroData = New Power_NT.ctrCheckBox()
        Me.gauTemperatura = New Power_NT.ctrGauge()
        Me.gauFrequencia = New Power_NT.ctrGauge()
        Me.gauCarga = New Power_NT.ctrGauge()
        Me.gauBateria = New Power_NT.ctrGauge()
        Me.gauTensaoSaida = New Power_NT.ctrGauge()
        Me.gauTensaoEntrada = New Power_NT.ctrGauge()
        Me.txtAnormalidade = New Power_NT.ctrTextBoxString()
        Me.txtBypass = New Power_NT.ctrTextBoxString()
        Me.txtRetornoTeste = New Power_NT.ctrTextBoxString()
        Me.txtTesteSolicitado = New Power_NT.ctrTextBoxString()
        Me.txtRetornoSistema = New Power_NT.ctrTextBoxString()
        Me.txtHibernacaoSistema = New Power_NT.ctrTextBoxString()
        Me.txtDesligamentoSistema = New Power_NT.ctrTextBoxString()
        Me.txtBateriaBaixa = New Power_NT.ctrTextBoxString()
        Me.txtBateriaOk = New Power_NT.ctrTextBoxString()
        Me.txtFalhaRede = New Power_NT.ctrTextBoxString()
        Me.txtRedeOk = New Power_NT.ctrTextBoxString()
        Me.txtFalhaComunicacao = New Power_NT.ctrTextBoxString()
        Me.txtComunicacaoOk = New Power_NT.ctrTextBoxString()
        Me.chkAvisarAnormalidade = New Power_NT.ctrCheckBox()
        Me.chkAvisarRetornoTeste = New Power_NT.ctrCheckBox()
        Me.chkAvisarBypass = New Power_NT.ctrCheckBox()
        Me.chkAvisarTesteSolicitado = New Power_NT.ctrCheckBox()
        Me.chkAvisarRetornoSistema = New Power_NT.ctrCheckBox()
        Me.chkAvisarHibernacaoSistema = New Power_NT.ctrCheckBox()
        Me.chkAvisarDesligamentoSistema = New Power_NT.ctrCheckBox()
        Me.chkAvisarBateriaBaixa = New Power_NT.ctrCheckBox()
        Me.chkAvisarBateriaOk = New Power_NT.ctrCheckBox()
        Me.chkAvisarFalhaRede = New Power_NT.ctrCheckBox()
        Me.chkAvisarRedeOk = New Power_NT.ctrCheckBox()
        Me.chkAvisarFalhaComunicacao = New Power_NT.ctrCheckBox()
        Me.chkAvisarComunicacaoOk = New Power_NT.ctrCheckBox()
        Me.chkRegistrarAnormalidade = New Power_NT.ctrCheckBox()
        Me.chkRegistrarBypass = New Power_NT.ctrCheckBox()
        Me.chkRegistrarRetornoTeste = New Power_NT.ctrCheckBox()
        Me.chkRegistrarTesteSolicitado = New Power_NT.ctrCheckBox()
        Me.chkRegistrarRetornoSistema = New Power_NT.ctrCheckBox()
        Me.chkRegistrarHibernacaoSistema = New Power_NT.ctrCheckBox()
        Me.chkRegistrarDesligamentoSistema = New Power_NT.ctrCheckBox()
        Me.chkRegistrarBateriaBaixa = New Power_NT.ctrCheckBox()
        Me.chkRegistrarBateriaOk = New Power_NT.ctrCheckBox()
        Me.chkRegistrarFalhaRede = New Power_NT.ctrCheckBox()
        Me.chkRegistrarRedeOk = New Power_NT.ctrCheckBox()
        Me.chkRegistrarFalhaComunicacao = New Power_NT.ctrCheckBox()
        Me.chkRegistrarComunicacaoOk = New Power_NT.ctrCheckBox()
        Me.grfPrincipal = New Power_NT.ctrGraficos()
        Me.txtPortaSMTP = New Power_NT.ctrTextBoxLong()
        Me.chkAutenticacao = New Power_NT.ctrCheckBox()
        Me.txtSenha = New Power_NT.ctrTextBoxString()
        Me.txtConta = New Power_NT.ctrTextBoxString()
        Me.txtServidorSMTP = New Power_NT.ctrTextBoxString()
        Me.txtCabecalho = New Power_NT.ctrTextBoxString()
        Me.txtDestinatario = New Power_NT.ctrTextBoxString()
        Me.txtRemetente = New Power_NT.ctrTextBoxString()
        Me.txtComputador = New Power_NT.ctrTextBoxString()
        Me.chkEnviarMensagens = New Power_NT.ctrCheckBox()
        Me.chkAtivarEmail = New Power_NT.ctrCheckBox()
        Me.chkAutoIniciar = New Power_NT.ctrCheckBox()
        Me.chkDesligarNobreak = New Power_NT.ctrCheckBox()
        Me.txtDeslNobreak = New Power_NT.ctrTextBoxLong()
        Me.txtDeslBateriaBaixaSeg = New Power_NT.ctrTextBoxLong()
        Me.txtDeslBateriaBaixaMin = New Power_NT.ctrTextBoxLong()
        Me.txtDeslFalhaRedeMin = New Power_NT.ctrTextBoxLong()
        Me.txtDeslFalhaRedeH = New Power_NT.ctrTextBoxLong()
        Me.txtPortaSerial = New Power_NT.ctrTextBoxLong()
        Me.pnlMensagens.SuspendLayout()
        Me.pnlConfiguracoes.SuspendLayout()
        Me.grpConfigEmail.SuspendLayout()
        Me.grpIdioma.SuspendLayout()
        Me.grpHibernarDesligar.SuspendLayout()
        Me.grpTipoComunicacao.SuspendLayout()
        Me.pnlRelatorios.SuspendLayout()
        CType(Me.grdRelatorio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFiltroRelatorio.SuspendLayout()
        Me.pnlComandos.SuspendLayout()
        Me.grpBeep.SuspendLayout()
        Me.grpTestes.SuspendLayout()
        CType(Me.nudTestarNMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStatus.SuspendLayout()
        Me.pnlGraficos.SuspendLayout()
        Me.grpExibir.SuspendLayout()
        Me.pnlMedidores.SuspendLayout()
        CType(Me.pnlConectado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMensagemRede, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlMensagemBateria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlTempoDesligamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMensagens
        '
        Me.pnlMensagens.Controls.Add(Me.labAnormalidade)
        Me.pnlMensagens.Controls.Add(Me.labBypass)
        Me.pnlMensagens.Controls.Add(Me.labRetornoTeste)
        Me.pnlMensagens.Controls.Add(Me.labTesteSolicitado)
        Me.pnlMensagens.Controls.Add(Me.labRetornoSistema)
        Me.pnlMensagens.Controls.Add(Me.labHibernacaoSistema)
        Me.pnlMensagens.Controls.Add(Me.labDesligamentoSistema)
        Me.pnlMensagens.Controls.Add(Me.labBateriaBaixa)
        Me.pnlMensagens.Controls.Add(Me.labBateriaOk)
        Me.pnlMensagens.Controls.Add(Me.labFalhaRede)
        Me.pnlMensagens.Controls.Add(Me.labRedeOk)
        Me.pnlMensagens.Controls.Add(Me.labFalhaComunicacao)
        Me.pnlMensagens.Controls.Add(Me.labComunicacaoOk)
        Me.pnlMensagens.Controls.Add(Me.btnMensagensAplicar)
        Me.pnlMensagens.Controls.Add(Me.txtAnormalidade)
        Me.pnlMensagens.Controls.Add(Me.txtBypass)
        Me.pnlMensagens.Controls.Add(Me.txtRetornoTeste)
        Me.pnlMensagens.Controls.Add(Me.txtTesteSolicitado)
        Me.pnlMensagens.Controls.Add(Me.txtRetornoSistema)
        Me.pnlMensagens.Controls.Add(Me.txtHibernacaoSistema)
        Me.pnlMensagens.Controls.Add(Me.txtDesligamentoSistema)
        Me.pnlMensagens.Controls.Add(Me.txtBateriaBaixa)
        Me.pnlMensagens.Controls.Add(Me.txtBateriaOk)
        Me.pnlMensagens.Controls.Add(Me.txtFalhaRede)
        Me.pnlMensagens.Controls.Add(Me.txtRedeOk)
        Me.pnlMensagens.Controls.Add(Me.txtFalhaComunicacao)
        Me.pnlMensagens.Controls.Add(Me.txtComunicacaoOk)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarAnormalidade)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarRetornoTeste)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarBypass)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarTesteSolicitado)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarRetornoSistema)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarHibernacaoSistema)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarDesligamentoSistema)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarBateriaBaixa)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarBateriaOk)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarFalhaRede)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarRedeOk)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarFalhaComunicacao)
        Me.pnlMensagens.Controls.Add(Me.chkAvisarComunicacaoOk)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarAnormalidade)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarBypass)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarRetornoTeste)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarTesteSolicitado)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarRetornoSistema)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarHibernacaoSistema)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarDesligamentoSistema)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarBateriaBaixa)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarBateriaOk)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarFalhaRede)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarRedeOk)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarFalhaComunicacao)
        Me.pnlMensagens.Controls.Add(Me.chkRegistrarComunicacaoOk)
        Me.pnlMensagens.Location = New System.Drawing.Point(0, 50)
        Me.pnlMensagens.Name = "pnlMensagens"
        Me.pnlMensagens.Size = New System.Drawing.Size(900, 340)
        Me.pnlMensagens.TabIndex = 0
        '
        'labAnormalidade
        '
        Me.labAnormalidade.AutoSize = True
        Me.labAnormalidade.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labAnormalidade.Location = New System.Drawing.Point(11, 299)
        Me.labAnormalidade.Name = "labAnormalidade"
        Me.labAnormalidade.Size = New System.Drawing.Size(91, 13)
        Me.labAnormalidade.TabIndex = 54
        Me.labAnormalidade.Text = "Anormalidade:"
        '
        'labBypass
        '
        Me.labBypass.AutoSize = True
        Me.labBypass.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labBypass.Location = New System.Drawing.Point(11, 275)
        Me.labBypass.Name = "labBypass"
        Me.labBypass.Size = New System.Drawing.Size(86, 13)
        Me.labBypass.TabIndex = 53
        Me.labBypass.Text = "Modo bypass:"
        '
        'labRetornoTeste
        '
        Me.labRetornoTeste.AutoSize = True
        Me.labRetornoTeste.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labRetornoTeste.Location = New System.Drawing.Point(11, 251)
        Me.labRetornoTeste.Name = "labRetornoTeste"
        Me.labRetornoTeste.Size = New System.Drawing.Size(107, 13)
        Me.labRetornoTeste.TabIndex = 52
        Me.labRetornoTeste.Text = "Retorno do teste:"
        '
        'labTesteSolicitado
        '
        Me.labTesteSolicitado.AutoSize = True
        Me.labTesteSolicitado.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labTesteSolicitado.Location = New System.Drawing.Point(11, 227)
        Me.labTesteSolicitado.Name = "labTesteSolicitado"
        Me.labTesteSolicitado.Size = New System.Drawing.Size(100, 13)
        Me.labTesteSolicitado.TabIndex = 51
        Me.labTesteSolicitado.Text = "Teste solicitado:"
        '
        'labRetornoSistema
        '
        Me.labRetornoSistema.AutoSize = True
        Me.labRetornoSistema.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labRetornoSistema.Location = New System.Drawing.Point(11, 203)
        Me.labRetornoSistema.Name = "labRetornoSistema"
        Me.labRetornoSistema.Size = New System.Drawing.Size(123, 13)
        Me.labRetornoSistema.TabIndex = 50
        Me.labRetornoSistema.Text = "Retorno do sistema:"
        '
        'labHibernacaoSistema
        '
        Me.labHibernacaoSistema.AutoSize = True
        Me.labHibernacaoSistema.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labHibernacaoSistema.Location = New System.Drawing.Point(11, 179)
        Me.labHibernacaoSistema.Name = "labHibernacaoSistema"
        Me.labHibernacaoSistema.Size = New System.Drawing.Size(142, 13)
        Me.labHibernacaoSistema.TabIndex = 49
        Me.labHibernacaoSistema.Text = "Hibernação do sistema:"
        '
        'labDesligamentoSistema
        '
        Me.labDesligamentoSistema.AutoSize = True
        Me.labDesligamentoSistema.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDesligamentoSistema.Location = New System.Drawing.Point(11, 155)
        Me.labDesligamentoSistema.Name = "labDesligamentoSistema"
        Me.labDesligamentoSistema.Size = New System.Drawing.Size(156, 13)
        Me.labDesligamentoSistema.TabIndex = 48
        Me.labDesligamentoSistema.Text = "Desligamento do sistema:"
        '
        'labBateriaBaixa
        '
        Me.labBateriaBaixa.AutoSize = True
        Me.labBateriaBaixa.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labBateriaBaixa.Location = New System.Drawing.Point(11, 131)
        Me.labBateriaBaixa.Name = "labBateriaBaixa"
        Me.labBateriaBaixa.Size = New System.Drawing.Size(88, 13)
        Me.labBateriaBaixa.TabIndex = 47
        Me.labBateriaBaixa.Text = "Bateria baixa:"
        '
        'labBateriaOk
        '
        Me.labBateriaOk.AutoSize = True
        Me.labBateriaOk.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labBateriaOk.Location = New System.Drawing.Point(11, 107)
        Me.labBateriaOk.Name = "labBateriaOk"
        Me.labBateriaOk.Size = New System.Drawing.Size(71, 13)
        Me.labBateriaOk.TabIndex = 46
        Me.labBateriaOk.Text = "Bateria ok:"
        '
        'labFalhaRede
        '
        Me.labFalhaRede.AutoSize = True
        Me.labFalhaRede.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labFalhaRede.Location = New System.Drawing.Point(11, 83)
        Me.labFalhaRede.Name = "labFalhaRede"
        Me.labFalhaRede.Size = New System.Drawing.Size(90, 13)
        Me.labFalhaRede.TabIndex = 45
        Me.labFalhaRede.Text = "Falha de rede:"
        '
        'labRedeOk
        '
        Me.labRedeOk.AutoSize = True
        Me.labRedeOk.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labRedeOk.Location = New System.Drawing.Point(11, 59)
        Me.labRedeOk.Name = "labRedeOk"
        Me.labRedeOk.Size = New System.Drawing.Size(59, 13)
        Me.labRedeOk.TabIndex = 44
        Me.labRedeOk.Text = "Rede ok:"
        '
        'labFalhaComunicacao
        '
        Me.labFalhaComunicacao.AutoSize = True
        Me.labFalhaComunicacao.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labFalhaComunicacao.Location = New System.Drawing.Point(11, 35)
        Me.labFalhaComunicacao.Name = "labFalhaComunicacao"
        Me.labFalhaComunicacao.Size = New System.Drawing.Size(138, 13)
        Me.labFalhaComunicacao.TabIndex = 43
        Me.labFalhaComunicacao.Text = "Falha na comunicação:"
        '
        'labComunicacaoOk
        '
        Me.labComunicacaoOk.AutoSize = True
        Me.labComunicacaoOk.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labComunicacaoOk.Location = New System.Drawing.Point(11, 11)
        Me.labComunicacaoOk.Name = "labComunicacaoOk"
        Me.labComunicacaoOk.Size = New System.Drawing.Size(107, 13)
        Me.labComunicacaoOk.TabIndex = 42
        Me.labComunicacaoOk.Text = "Comunicação ok:"
        '
        'btnMensagensAplicar
        '
        Me.btnMensagensAplicar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnMensagensAplicar.Location = New System.Drawing.Point(394, 315)
        Me.btnMensagensAplicar.Name = "btnMensagensAplicar"
        Me.btnMensagensAplicar.Size = New System.Drawing.Size(100, 25)
        Me.btnMensagensAplicar.TabIndex = 39
        Me.btnMensagensAplicar.Text = "Aplicar"
        Me.btnMensagensAplicar.UseVisualStyleBackColor = True
        '
        'pnlConfiguracoes
        '
        Me.pnlConfiguracoes.Controls.Add(Me.btnConfiguracoesAplicar)
        Me.pnlConfiguracoes.Controls.Add(Me.grpConfigEmail)
        Me.pnlConfiguracoes.Controls.Add(Me.grpIdioma)
        Me.pnlConfiguracoes.Controls.Add(Me.grpHibernarDesligar)
        Me.pnlConfiguracoes.Controls.Add(Me.txtComputador)
        Me.pnlConfiguracoes.Controls.Add(Me.labComputador)
        Me.pnlConfiguracoes.Controls.Add(Me.chkEnviarMensagens)
        Me.pnlConfiguracoes.Controls.Add(Me.chkAtivarEmail)
        Me.pnlConfiguracoes.Controls.Add(Me.chkAutoIniciar)
        Me.pnlConfiguracoes.Controls.Add(Me.chkDesligarNobreak)
        Me.pnlConfiguracoes.Controls.Add(Me.labDeslNobreakMin)
        Me.pnlConfiguracoes.Controls.Add(Me.txtDeslNobreak)
        Me.pnlConfiguracoes.Controls.Add(Me.labDeslBateriaBaixaSeg)
        Me.pnlConfiguracoes.Controls.Add(Me.labDeslBateriaBaixaMin)
        Me.pnlConfiguracoes.Controls.Add(Me.labDeslFalhaRedeMin)
        Me.pnlConfiguracoes.Controls.Add(Me.labDeslFalhaRedeH)
        Me.pnlConfiguracoes.Controls.Add(Me.txtDeslBateriaBaixaSeg)
        Me.pnlConfiguracoes.Controls.Add(Me.txtDeslBateriaBaixaMin)
        Me.pnlConfiguracoes.Controls.Add(Me.txtDeslFalhaRedeMin)
        Me.pnlConfiguracoes.Controls.Add(Me.txtDeslFalhaRedeH)
        Me.pnlConfiguracoes.Controls.Add(Me.txtPortaSerial)
        Me.pnlConfiguracoes.Controls.Add(Me.labDeslNobreak)
        Me.pnlConfiguracoes.Controls.Add(Me.labDeslBateriaBaixa)
        Me.pnlConfiguracoes.Controls.Add(Me.labDeslFalhaRede)
        Me.pnlConfiguracoes.Controls.Add(Me.labPortaSerial)
        Me.pnlConfiguracoes.Controls.Add(Me.grpTipoComunicacao)
        Me.pnlConfiguracoes.Location = New System.Drawing.Point(0, 50)
        Me.pnlConfiguracoes.Name = "pnlConfiguracoes"
        Me.pnlConfiguracoes.Size = New System.Drawing.Size(900, 340)
        Me.pnlConfiguracoes.TabIndex = 1
        '
        'btnConfiguracoesAplicar
        '
        Me.btnConfiguracoesAplicar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnConfiguracoesAplicar.Location = New System.Drawing.Point(408, 310)
        Me.btnConfiguracoesAplicar.Name = "btnConfiguracoesAplicar"
        Me.btnConfiguracoesAplicar.Size = New System.Drawing.Size(100, 25)
        Me.btnConfiguracoesAplicar.TabIndex = 43
        Me.btnConfiguracoesAplicar.Text = "Aplicar"
        Me.btnConfiguracoesAplicar.UseVisualStyleBackColor = True
        '
        'grpConfigEmail
        '
        Me.grpConfigEmail.Controls.Add(Me.txtPortaSMTP)
        Me.grpConfigEmail.Controls.Add(Me.labPortaSMTP)
        Me.grpConfigEmail.Controls.Add(Me.chkAutenticacao)
        Me.grpConfigEmail.Controls.Add(Me.labSenha)
        Me.grpConfigEmail.Controls.Add(Me.labConta)
        Me.grpConfigEmail.Controls.Add(Me.txtSenha)
        Me.grpConfigEmail.Controls.Add(Me.txtConta)
        Me.grpConfigEmail.Controls.Add(Me.labServidorSMTP)
        Me.grpConfigEmail.Controls.Add(Me.labCabecalho)
        Me.grpConfigEmail.Controls.Add(Me.txtServidorSMTP)
        Me.grpConfigEmail.Controls.Add(Me.txtCabecalho)
        Me.grpConfigEmail.Controls.Add(Me.txtDestinatario)
        Me.grpConfigEmail.Controls.Add(Me.txtRemetente)
        Me.grpConfigEmail.Controls.Add(Me.labDestinatario)
        Me.grpConfigEmail.Controls.Add(Me.labRemetente)
        Me.grpConfigEmail.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.grpConfigEmail.Location = New System.Drawing.Point(457, 98)
        Me.grpConfigEmail.Name = "grpConfigEmail"
        Me.grpConfigEmail.Size = New System.Drawing.Size(272, 198)
        Me.grpConfigEmail.TabIndex = 27
        Me.grpConfigEmail.TabStop = False
        Me.grpConfigEmail.Text = "Configurações para o envio de e-mail"
        '
        'labPortaSMTP
        '
        Me.labPortaSMTP.AutoSize = True
        Me.labPortaSMTP.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labPortaSMTP.Location = New System.Drawing.Point(3, 109)
        Me.labPortaSMTP.Name = "labPortaSMTP"
        Me.labPortaSMTP.Size = New System.Drawing.Size(77, 13)
        Me.labPortaSMTP.TabIndex = 36
        Me.labPortaSMTP.Text = "Porta SMTP:"
        '
        'labSenha
        '
        Me.labSenha.AutoSize = True
        Me.labSenha.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labSenha.Location = New System.Drawing.Point(3, 174)
        Me.labSenha.Name = "labSenha"
        Me.labSenha.Size = New System.Drawing.Size(48, 13)
        Me.labSenha.TabIndex = 41
        Me.labSenha.Text = "Senha:"
        '
        'labConta
        '
        Me.labConta.AutoSize = True
        Me.labConta.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labConta.Location = New System.Drawing.Point(3, 153)
        Me.labConta.Name = "labConta"
        Me.labConta.Size = New System.Drawing.Size(98, 13)
        Me.labConta.TabIndex = 39
        Me.labConta.Text = "Nome da conta:"
        '
        'labServidorSMTP
        '
        Me.labServidorSMTP.AutoSize = True
        Me.labServidorSMTP.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labServidorSMTP.Location = New System.Drawing.Point(3, 88)
        Me.labServidorSMTP.Name = "labServidorSMTP"
        Me.labServidorSMTP.Size = New System.Drawing.Size(96, 13)
        Me.labServidorSMTP.TabIndex = 34
        Me.labServidorSMTP.Text = "Servidor SMTP:"
        '
        'labCabecalho
        '
        Me.labCabecalho.AutoSize = True
        Me.labCabecalho.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labCabecalho.Location = New System.Drawing.Point(3, 67)
        Me.labCabecalho.Name = "labCabecalho"
        Me.labCabecalho.Size = New System.Drawing.Size(72, 13)
        Me.labCabecalho.TabIndex = 32
        Me.labCabecalho.Text = "Cabeçalho:"
        '
        'labDestinatario
        '
        Me.labDestinatario.AutoSize = True
        Me.labDestinatario.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDestinatario.Location = New System.Drawing.Point(3, 46)
        Me.labDestinatario.Name = "labDestinatario"
        Me.labDestinatario.Size = New System.Drawing.Size(119, 13)
        Me.labDestinatario.TabIndex = 30
        Me.labDestinatario.Text = "E-mail destinatário:"
        '
        'labRemetente
        '
        Me.labRemetente.AutoSize = True
        Me.labRemetente.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labRemetente.Location = New System.Drawing.Point(3, 25)
        Me.labRemetente.Name = "labRemetente"
        Me.labRemetente.Size = New System.Drawing.Size(111, 13)
        Me.labRemetente.TabIndex = 28
        Me.labRemetente.Text = "E-mail remetente:"
        '
        'grpIdioma
        '
        Me.grpIdioma.Controls.Add(Me.rbtIdiomaEnglish)
        Me.grpIdioma.Controls.Add(Me.rbtIdiomaSpanol)
        Me.grpIdioma.Controls.Add(Me.rbtIdiomaPortugues)
        Me.grpIdioma.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.grpIdioma.Location = New System.Drawing.Point(457, 51)
        Me.grpIdioma.Name = "grpIdioma"
        Me.grpIdioma.Size = New System.Drawing.Size(272, 40)
        Me.grpIdioma.TabIndex = 23
        Me.grpIdioma.TabStop = False
        Me.grpIdioma.Text = "Idioma"
        '
        'rbtIdiomaEnglish
        '
        Me.rbtIdiomaEnglish.AutoSize = True
        Me.rbtIdiomaEnglish.Location = New System.Drawing.Point(194, 17)
        Me.rbtIdiomaEnglish.Name = "rbtIdiomaEnglish"
        Me.rbtIdiomaEnglish.Size = New System.Drawing.Size(65, 17)
        Me.rbtIdiomaEnglish.TabIndex = 26
        Me.rbtIdiomaEnglish.TabStop = True
        Me.rbtIdiomaEnglish.Text = "English"
        Me.rbtIdiomaEnglish.UseVisualStyleBackColor = True
        '
        'rbtIdiomaSpanol
        '
        Me.rbtIdiomaSpanol.AutoSize = True
        Me.rbtIdiomaSpanol.Location = New System.Drawing.Point(106, 17)
        Me.rbtIdiomaSpanol.Name = "rbtIdiomaSpanol"
        Me.rbtIdiomaSpanol.Size = New System.Drawing.Size(64, 17)
        Me.rbtIdiomaSpanol.TabIndex = 25
        Me.rbtIdiomaSpanol.TabStop = True
        Me.rbtIdiomaSpanol.Text = "Spañol"
        Me.rbtIdiomaSpanol.UseVisualStyleBackColor = True
        '
        'rbtIdiomaPortugues
        '
        Me.rbtIdiomaPortugues.AutoSize = True
        Me.rbtIdiomaPortugues.Location = New System.Drawing.Point(6, 17)
        Me.rbtIdiomaPortugues.Name = "rbtIdiomaPortugues"
        Me.rbtIdiomaPortugues.Size = New System.Drawing.Size(82, 17)
        Me.rbtIdiomaPortugues.TabIndex = 24
        Me.rbtIdiomaPortugues.TabStop = True
        Me.rbtIdiomaPortugues.Text = "Português"
        Me.rbtIdiomaPortugues.UseVisualStyleBackColor = True
        '
        'grpHibernarDesligar
        '
        Me.grpHibernarDesligar.Controls.Add(Me.rbtFinalDesligar)
        Me.grpHibernarDesligar.Controls.Add(Me.rbtFinalHibernar)
        Me.grpHibernarDesligar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.grpHibernarDesligar.Location = New System.Drawing.Point(457, 4)
        Me.grpHibernarDesligar.Name = "grpHibernarDesligar"
        Me.grpHibernarDesligar.Size = New System.Drawing.Size(272, 40)
        Me.grpHibernarDesligar.TabIndex = 20
        Me.grpHibernarDesligar.TabStop = False
        Me.grpHibernarDesligar.Text = "Ao final do tempo de autonomia"
        '
        'rbtFinalDesligar
        '
        Me.rbtFinalDesligar.AutoSize = True
        Me.rbtFinalDesligar.Location = New System.Drawing.Point(106, 17)
        Me.rbtFinalDesligar.Name = "rbtFinalDesligar"
        Me.rbtFinalDesligar.Size = New System.Drawing.Size(72, 17)
        Me.rbtFinalDesligar.TabIndex = 22
        Me.rbtFinalDesligar.TabStop = True
        Me.rbtFinalDesligar.Text = "Desligar"
        Me.rbtFinalDesligar.UseVisualStyleBackColor = True
        '
        'rbtFinalHibernar
        '
        Me.rbtFinalHibernar.AutoSize = True
        Me.rbtFinalHibernar.Location = New System.Drawing.Point(6, 17)
        Me.rbtFinalHibernar.Name = "rbtFinalHibernar"
        Me.rbtFinalHibernar.Size = New System.Drawing.Size(74, 17)
        Me.rbtFinalHibernar.TabIndex = 21
        Me.rbtFinalHibernar.TabStop = True
        Me.rbtFinalHibernar.Text = "Hibernar"
        Me.rbtFinalHibernar.UseVisualStyleBackColor = True
        '
        'labComputador
        '
        Me.labComputador.AutoSize = True
        Me.labComputador.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labComputador.Location = New System.Drawing.Point(158, 263)
        Me.labComputador.Name = "labComputador"
        Me.labComputador.Size = New System.Drawing.Size(207, 13)
        Me.labComputador.TabIndex = 18
        Me.labComputador.Text = "Computador ou grupo de trabalho:"
        '
        'labDeslNobreakMin
        '
        Me.labDeslNobreakMin.AutoSize = True
        Me.labDeslNobreakMin.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDeslNobreakMin.Location = New System.Drawing.Point(379, 125)
        Me.labDeslNobreakMin.Name = "labDeslNobreakMin"
        Me.labDeslNobreakMin.Size = New System.Drawing.Size(28, 13)
        Me.labDeslNobreakMin.TabIndex = 15
        Me.labDeslNobreakMin.Text = "min"
        '
        'labDeslBateriaBaixaSeg
        '
        Me.labDeslBateriaBaixaSeg.AutoSize = True
        Me.labDeslBateriaBaixaSeg.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDeslBateriaBaixaSeg.Location = New System.Drawing.Point(425, 99)
        Me.labDeslBateriaBaixaSeg.Name = "labDeslBateriaBaixaSeg"
        Me.labDeslBateriaBaixaSeg.Size = New System.Drawing.Size(27, 13)
        Me.labDeslBateriaBaixaSeg.TabIndex = 13
        Me.labDeslBateriaBaixaSeg.Text = "seg"
        '
        'labDeslBateriaBaixaMin
        '
        Me.labDeslBateriaBaixaMin.AutoSize = True
        Me.labDeslBateriaBaixaMin.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDeslBateriaBaixaMin.Location = New System.Drawing.Point(379, 99)
        Me.labDeslBateriaBaixaMin.Name = "labDeslBateriaBaixaMin"
        Me.labDeslBateriaBaixaMin.Size = New System.Drawing.Size(18, 13)
        Me.labDeslBateriaBaixaMin.TabIndex = 12
        Me.labDeslBateriaBaixaMin.Text = "m"
        '
        'labDeslFalhaRedeMin
        '
        Me.labDeslFalhaRedeMin.AutoSize = True
        Me.labDeslFalhaRedeMin.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDeslFalhaRedeMin.Location = New System.Drawing.Point(425, 77)
        Me.labDeslFalhaRedeMin.Name = "labDeslFalhaRedeMin"
        Me.labDeslFalhaRedeMin.Size = New System.Drawing.Size(28, 13)
        Me.labDeslFalhaRedeMin.TabIndex = 11
        Me.labDeslFalhaRedeMin.Text = "min"
        '
        'labDeslFalhaRedeH
        '
        Me.labDeslFalhaRedeH.AutoSize = True
        Me.labDeslFalhaRedeH.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDeslFalhaRedeH.Location = New System.Drawing.Point(379, 77)
        Me.labDeslFalhaRedeH.Name = "labDeslFalhaRedeH"
        Me.labDeslFalhaRedeH.Size = New System.Drawing.Size(14, 13)
        Me.labDeslFalhaRedeH.TabIndex = 10
        Me.labDeslFalhaRedeH.Text = "h"
        '
        'labDeslNobreak
        '
        Me.labDeslNobreak.AutoSize = True
        Me.labDeslNobreak.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDeslNobreak.Location = New System.Drawing.Point(158, 122)
        Me.labDeslNobreak.Name = "labDeslNobreak"
        Me.labDeslNobreak.Size = New System.Drawing.Size(159, 13)
        Me.labDeslNobreak.TabIndex = 12
        Me.labDeslNobreak.Text = "Desligamento do nobreak:"
        '
        'labDeslBateriaBaixa
        '
        Me.labDeslBateriaBaixa.AutoSize = True
        Me.labDeslBateriaBaixa.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDeslBateriaBaixa.Location = New System.Drawing.Point(158, 98)
        Me.labDeslBateriaBaixa.Name = "labDeslBateriaBaixa"
        Me.labDeslBateriaBaixa.Size = New System.Drawing.Size(192, 13)
        Me.labDeslBateriaBaixa.TabIndex = 9
        Me.labDeslBateriaBaixa.Text = "Desligamento por bateria baixa:"
        '
        'labDeslFalhaRede
        '
        Me.labDeslFalhaRede.AutoSize = True
        Me.labDeslFalhaRede.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labDeslFalhaRede.Location = New System.Drawing.Point(158, 74)
        Me.labDeslFalhaRede.Name = "labDeslFalhaRede"
        Me.labDeslFalhaRede.Size = New System.Drawing.Size(193, 13)
        Me.labDeslFalhaRede.TabIndex = 6
        Me.labDeslFalhaRede.Text = "Desligamento por falha de rede:"
        '
        'labPortaSerial
        '
        Me.labPortaSerial.AutoSize = True
        Me.labPortaSerial.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labPortaSerial.Location = New System.Drawing.Point(158, 50)
        Me.labPortaSerial.Name = "labPortaSerial"
        Me.labPortaSerial.Size = New System.Drawing.Size(77, 13)
        Me.labPortaSerial.TabIndex = 4
        Me.labPortaSerial.Text = "Porta serial:"
        '
        'grpTipoComunicacao
        '
        Me.grpTipoComunicacao.Controls.Add(Me.rbtComunicacaoStandard)
        Me.grpTipoComunicacao.Controls.Add(Me.rbtComunicacaoTrueSerial)
        Me.grpTipoComunicacao.Controls.Add(Me.rbtComunicacaoUSB)
        Me.grpTipoComunicacao.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.grpTipoComunicacao.Location = New System.Drawing.Point(155, 4)
        Me.grpTipoComunicacao.Name = "grpTipoComunicacao"
        Me.grpTipoComunicacao.Size = New System.Drawing.Size(296, 40)
        Me.grpTipoComunicacao.TabIndex = 0
        Me.grpTipoComunicacao.TabStop = False
        Me.grpTipoComunicacao.Text = "Tipo de comunicação"
        '
        'rbtComunicacaoStandard
        '
        Me.rbtComunicacaoStandard.AutoSize = True
        Me.rbtComunicacaoStandard.Location = New System.Drawing.Point(193, 16)
        Me.rbtComunicacaoStandard.Name = "rbtComunicacaoStandard"
        Me.rbtComunicacaoStandard.Size = New System.Drawing.Size(77, 17)
        Me.rbtComunicacaoStandard.TabIndex = 3
        Me.rbtComunicacaoStandard.TabStop = True
        Me.rbtComunicacaoStandard.Text = "Standard"
        Me.rbtComunicacaoStandard.UseVisualStyleBackColor = True
        '
        'rbtComunicacaoTrueSerial
        '
        Me.rbtComunicacaoTrueSerial.AutoSize = True
        Me.rbtComunicacaoTrueSerial.Location = New System.Drawing.Point(95, 16)
        Me.rbtComunicacaoTrueSerial.Name = "rbtComunicacaoTrueSerial"
        Me.rbtComunicacaoTrueSerial.Size = New System.Drawing.Size(87, 17)
        Me.rbtComunicacaoTrueSerial.TabIndex = 2
        Me.rbtComunicacaoTrueSerial.TabStop = True
        Me.rbtComunicacaoTrueSerial.Text = "True-serial"
        Me.rbtComunicacaoTrueSerial.UseVisualStyleBackColor = True
        '
        'rbtComunicacaoUSB
        '
        Me.rbtComunicacaoUSB.AutoSize = True
        Me.rbtComunicacaoUSB.Location = New System.Drawing.Point(7, 16)
        Me.rbtComunicacaoUSB.Name = "rbtComunicacaoUSB"
        Me.rbtComunicacaoUSB.Size = New System.Drawing.Size(49, 17)
        Me.rbtComunicacaoUSB.TabIndex = 1
        Me.rbtComunicacaoUSB.TabStop = True
        Me.rbtComunicacaoUSB.Text = "USB"
        Me.rbtComunicacaoUSB.UseVisualStyleBackColor = True
        '
        'pnlRelatorios
        '
        Me.pnlRelatorios.Controls.Add(Me.labFiltroAplicado)
        Me.pnlRelatorios.Controls.Add(Me.btnRelatoriosApagar)
        Me.pnlRelatorios.Controls.Add(Me.grdRelatorio)
        Me.pnlRelatorios.Controls.Add(Me.grpFiltroRelatorio)
        Me.pnlRelatorios.Controls.Add(Me.btnRelatoriosSelecionarTudo)
        Me.pnlRelatorios.Controls.Add(Me.btnRelatoriosImprimir)
        Me.pnlRelatorios.Controls.Add(Me.btnRelatoriosFiltrar)
        Me.pnlRelatorios.Location = New System.Drawing.Point(0, 50)
        Me.pnlRelatorios.Name = "pnlRelatorios"
        Me.pnlRelatorios.Size = New System.Drawing.Size(900, 340)
        Me.pnlRelatorios.TabIndex = 2
        '
        'labFiltroAplicado
        '
        Me.labFiltroAplicado.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFiltroAplicado.Location = New System.Drawing.Point(158, 269)
        Me.labFiltroAplicado.Name = "labFiltroAplicado"
        Me.labFiltroAplicado.Size = New System.Drawing.Size(574, 19)
        Me.labFiltroAplicado.TabIndex = 20
        Me.labFiltroAplicado.Text = "Filtro aplicado"
        Me.labFiltroAplicado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRelatoriosApagar
        '
        Me.btnRelatoriosApagar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnRelatoriosApagar.Location = New System.Drawing.Point(568, 304)
        Me.btnRelatoriosApagar.Name = "btnRelatoriosApagar"
        Me.btnRelatoriosApagar.Size = New System.Drawing.Size(112, 25)
        Me.btnRelatoriosApagar.TabIndex = 4
        Me.btnRelatoriosApagar.Text = "Limpar"
        Me.btnRelatoriosApagar.UseVisualStyleBackColor = True
        '
        'grdRelatorio
        '
        Me.grdRelatorio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdRelatorio.CaptionVisible = False
        Me.grdRelatorio.DataMember = ""
        Me.grdRelatorio.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.grdRelatorio.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdRelatorio.Location = New System.Drawing.Point(156, 4)
        Me.grdRelatorio.Name = "grdRelatorio"
        Me.grdRelatorio.ReadOnly = True
        Me.grdRelatorio.RowHeaderWidth = 15
        Me.grdRelatorio.Size = New System.Drawing.Size(579, 262)
        Me.grdRelatorio.TabIndex = 0
        Me.grdRelatorio.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dgtRelatorio})
        '
        'dgtRelatorio
        '
        Me.dgtRelatorio.DataGrid = Me.grdRelatorio
        Me.dgtRelatorio.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dgcHorario, Me.dgcEvento, Me.dgcTensaoEntrada, Me.dgcTensaoSaida, Me.dgcCarga, Me.dgcBateria, Me.dgcFrequencia, Me.dgcTemperatura})
        Me.dgtRelatorio.HeaderFont = New System.Drawing.Font("Verdana", 6.75!)
        Me.dgtRelatorio.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgtRelatorio.MappingName = "Relatorio"
        Me.dgtRelatorio.ReadOnly = True
        '
        'dgcHorario
        '
        Me.dgcHorario.Format = "dd/MM/yyyy HH:mm:ss"
        Me.dgcHorario.FormatInfo = Nothing
        Me.dgcHorario.HeaderText = "Horário"
        Me.dgcHorario.MappingName = "Horario"
        Me.dgcHorario.Width = 135
        '
        'dgcEvento
        '
        Me.dgcEvento.Format = ""
        Me.dgcEvento.FormatInfo = Nothing
        Me.dgcEvento.HeaderText = "Evento"
        Me.dgcEvento.MappingName = "Evento"
        Me.dgcEvento.Width = 160
        '
        'dgcTensaoEntrada
        '
        Me.dgcTensaoEntrada.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.dgcTensaoEntrada.Format = "F1"
        Me.dgcTensaoEntrada.FormatInfo = Nothing
        Me.dgcTensaoEntrada.HeaderText = "Ent."
        Me.dgcTensaoEntrada.MappingName = "TensaoEntrada"
        Me.dgcTensaoEntrada.Width = 40
        '
        'dgcTensaoSaida
        '
        Me.dgcTensaoSaida.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.dgcTensaoSaida.Format = "F1"
        Me.dgcTensaoSaida.FormatInfo = Nothing
        Me.dgcTensaoSaida.HeaderText = "Saída"
        Me.dgcTensaoSaida.MappingName = "TensaoSaida"
        Me.dgcTensaoSaida.Width = 40
        '
        'dgcCarga
        '
        Me.dgcCarga.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.dgcCarga.Format = "F1"
        Me.dgcCarga.FormatInfo = Nothing
        Me.dgcCarga.HeaderText = "Carga"
        Me.dgcCarga.MappingName = "Carga"
        Me.dgcCarga.Width = 40
        '
        'dgcBateria
        '
        Me.dgcBateria.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.dgcBateria.Format = "F1"
        Me.dgcBateria.FormatInfo = Nothing
        Me.dgcBateria.HeaderText = "Bat"
        Me.dgcBateria.MappingName = "Bateria"
        Me.dgcBateria.Width = 40
        '
        'dgcFrequencia
        '
        Me.dgcFrequencia.Format = "F1"
        Me.dgcFrequencia.FormatInfo = Nothing
        Me.dgcFrequencia.HeaderText = "Freq"
        Me.dgcFrequencia.MappingName = "Frequencia"
        Me.dgcFrequencia.Width = 40
        '
        'dgcTemperatura
        '
        Me.dgcTemperatura.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.dgcTemperatura.Format = "F1"
        Me.dgcTemperatura.FormatInfo = Nothing
        Me.dgcTemperatura.HeaderText = "Temp"
        Me.dgcTemperatura.MappingName = "Temperatura"
        Me.dgcTemperatura.Width = 40
        '
        'grpFiltroRelatorio
        '
        Me.grpFiltroRelatorio.Controls.Add(Me.labRelatoriosFiltroEventos)
        Me.grpFiltroRelatorio.Controls.Add(Me.btnRelatoriosFiltroCancelar)
        Me.grpFiltroRelatorio.Controls.Add(Me.btnRelatoriosFiltroAplicar)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroRetornoSistema)
        Me.grpFiltroRelatorio.Controls.Add(Me.labRelatoriosFiltroDataA)
        Me.grpFiltroRelatorio.Controls.Add(Me.labRelatoriosFiltroDataDe)
        Me.grpFiltroRelatorio.Controls.Add(Me.txtRelatoriosFiltroDataA)
        Me.grpFiltroRelatorio.Controls.Add(Me.txtRelatoriosFiltroDataDe)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroDesligamentoSistema)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroHibernacaoSistema)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroRetornoTeste)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroTesteSolicitado)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroBateriaBaixa)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroBateriaOk)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroFalhaRede)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroRedeOk)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroFalhaComunicacao)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroComunicacaoOk)
        Me.grpFiltroRelatorio.Controls.Add(Me.chkRelatoriosFiltroData)
        Me.grpFiltroRelatorio.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.grpFiltroRelatorio.Location = New System.Drawing.Point(157, 4)
        Me.grpFiltroRelatorio.Name = "grpFiltroRelatorio"
        Me.grpFiltroRelatorio.Size = New System.Drawing.Size(579, 288)
        Me.grpFiltroRelatorio.TabIndex = 5
        Me.grpFiltroRelatorio.TabStop = False
        Me.grpFiltroRelatorio.Text = "Filtros para o relatório"
        '
        'labRelatoriosFiltroEventos
        '
        Me.labRelatoriosFiltroEventos.AutoSize = True
        Me.labRelatoriosFiltroEventos.Location = New System.Drawing.Point(120, 48)
        Me.labRelatoriosFiltroEventos.Name = "labRelatoriosFiltroEventos"
        Me.labRelatoriosFiltroEventos.Size = New System.Drawing.Size(57, 13)
        Me.labRelatoriosFiltroEventos.TabIndex = 18
        Me.labRelatoriosFiltroEventos.Text = "Eventos:"
        '
        'btnRelatoriosFiltroCancelar
        '
        Me.btnRelatoriosFiltroCancelar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnRelatoriosFiltroCancelar.Location = New System.Drawing.Point(296, 255)
        Me.btnRelatoriosFiltroCancelar.Name = "btnRelatoriosFiltroCancelar"
        Me.btnRelatoriosFiltroCancelar.Size = New System.Drawing.Size(112, 25)
        Me.btnRelatoriosFiltroCancelar.TabIndex = 17
        Me.btnRelatoriosFiltroCancelar.Text = "Cancelar"
        Me.btnRelatoriosFiltroCancelar.UseVisualStyleBackColor = True
        '
        'btnRelatoriosFiltroAplicar
        '
        Me.btnRelatoriosFiltroAplicar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnRelatoriosFiltroAplicar.Location = New System.Drawing.Point(178, 255)
        Me.btnRelatoriosFiltroAplicar.Name = "btnRelatoriosFiltroAplicar"
        Me.btnRelatoriosFiltroAplicar.Size = New System.Drawing.Size(112, 25)
        Me.btnRelatoriosFiltroAplicar.TabIndex = 16
        Me.btnRelatoriosFiltroAplicar.Text = "Aplicar"
        Me.btnRelatoriosFiltroAplicar.UseVisualStyleBackColor = True
        '
        'labRelatoriosFiltroDataA
        '
        Me.labRelatoriosFiltroDataA.AutoSize = True
        Me.labRelatoriosFiltroDataA.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labRelatoriosFiltroDataA.Location = New System.Drawing.Point(353, 26)
        Me.labRelatoriosFiltroDataA.Name = "labRelatoriosFiltroDataA"
        Me.labRelatoriosFiltroDataA.Size = New System.Drawing.Size(14, 13)
        Me.labRelatoriosFiltroDataA.TabIndex = 14
        Me.labRelatoriosFiltroDataA.Text = "a"
        '
        'labRelatoriosFiltroDataDe
        '
        Me.labRelatoriosFiltroDataDe.AutoSize = True
        Me.labRelatoriosFiltroDataDe.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labRelatoriosFiltroDataDe.Location = New System.Drawing.Point(215, 26)
        Me.labRelatoriosFiltroDataDe.Name = "labRelatoriosFiltroDataDe"
        Me.labRelatoriosFiltroDataDe.Size = New System.Drawing.Size(21, 13)
        Me.labRelatoriosFiltroDataDe.TabIndex = 13
        Me.labRelatoriosFiltroDataDe.Text = "de"
        '
        'btnRelatoriosSelecionarTudo
        '
        Me.btnRelatoriosSelecionarTudo.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnRelatoriosSelecionarTudo.Location = New System.Drawing.Point(450, 304)
        Me.btnRelatoriosSelecionarTudo.Name = "btnRelatoriosSelecionarTudo"
        Me.btnRelatoriosSelecionarTudo.Size = New System.Drawing.Size(112, 25)
        Me.btnRelatoriosSelecionarTudo.TabIndex = 3
        Me.btnRelatoriosSelecionarTudo.Text = "SelecionarTudo"
        Me.btnRelatoriosSelecionarTudo.UseVisualStyleBackColor = True
        '
        'btnRelatoriosImprimir
        '
        Me.btnRelatoriosImprimir.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnRelatoriosImprimir.Location = New System.Drawing.Point(332, 304)
        Me.btnRelatoriosImprimir.Name = "btnRelatoriosImprimir"
        Me.btnRelatoriosImprimir.Size = New System.Drawing.Size(112, 25)
        Me.btnRelatoriosImprimir.TabIndex = 2
        Me.btnRelatoriosImprimir.Text = "Imprimir"
        Me.btnRelatoriosImprimir.UseVisualStyleBackColor = True
        '
        'btnRelatoriosFiltrar
        '
        Me.btnRelatoriosFiltrar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnRelatoriosFiltrar.Location = New System.Drawing.Point(214, 304)
        Me.btnRelatoriosFiltrar.Name = "btnRelatoriosFiltrar"
        Me.btnRelatoriosFiltrar.Size = New System.Drawing.Size(112, 25)
        Me.btnRelatoriosFiltrar.TabIndex = 1
        Me.btnRelatoriosFiltrar.Text = "Filtrar"
        Me.btnRelatoriosFiltrar.UseVisualStyleBackColor = True
        '
        'labRelatorioErro
        '
        Me.labRelatorioErro.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.labRelatorioErro.Location = New System.Drawing.Point(606, 186)
        Me.labRelatorioErro.Name = "labRelatorioErro"
        Me.labRelatorioErro.Size = New System.Drawing.Size(574, 40)
        Me.labRelatorioErro.TabIndex = 19
        Me.labRelatorioErro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.labRelatorioErro.Visible = False
        '
        'pnlComandos
        '
        Me.pnlComandos.Controls.Add(Me.grpBeep)
        Me.pnlComandos.Controls.Add(Me.grpTestes)
        Me.pnlComandos.Location = New System.Drawing.Point(0, 47)
        Me.pnlComandos.Name = "pnlComandos"
        Me.pnlComandos.Size = New System.Drawing.Size(900, 340)
        Me.pnlComandos.TabIndex = 3
        '
        'grpBeep
        '
        Me.grpBeep.Controls.Add(Me.btnLigarDesligarBeep)
        Me.grpBeep.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.grpBeep.Location = New System.Drawing.Point(22, 198)
        Me.grpBeep.Name = "grpBeep"
        Me.grpBeep.Size = New System.Drawing.Size(288, 57)
        Me.grpBeep.TabIndex = 1
        Me.grpBeep.TabStop = False
        Me.grpBeep.Text = "Beep"
        '
        'btnLigarDesligarBeep
        '
        Me.btnLigarDesligarBeep.Location = New System.Drawing.Point(17, 19)
        Me.btnLigarDesligarBeep.Name = "btnLigarDesligarBeep"
        Me.btnLigarDesligarBeep.Size = New System.Drawing.Size(144, 24)
        Me.btnLigarDesligarBeep.TabIndex = 5
        Me.btnLigarDesligarBeep.Text = "Ligar Beep"
        Me.btnLigarDesligarBeep.UseVisualStyleBackColor = True
        '
        'grpTestes
        '
        Me.grpTestes.Controls.Add(Me.labTesteNMin)
        Me.grpTestes.Controls.Add(Me.nudTestarNMin)
        Me.grpTestes.Controls.Add(Me.btnCancelaTestes)
        Me.grpTestes.Controls.Add(Me.btnTesteNMin)
        Me.grpTestes.Controls.Add(Me.btnTesteBateriaBaixa)
        Me.grpTestes.Controls.Add(Me.btnTeste10s)
        Me.grpTestes.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.grpTestes.Location = New System.Drawing.Point(22, 18)
        Me.grpTestes.Name = "grpTestes"
        Me.grpTestes.Size = New System.Drawing.Size(288, 155)
        Me.grpTestes.TabIndex = 0
        Me.grpTestes.TabStop = False
        Me.grpTestes.Text = "Teste"
        '
        'labTesteNMin
        '
        Me.labTesteNMin.AutoSize = True
        Me.labTesteNMin.Location = New System.Drawing.Point(221, 90)
        Me.labTesteNMin.Name = "labTesteNMin"
        Me.labTesteNMin.Size = New System.Drawing.Size(28, 13)
        Me.labTesteNMin.TabIndex = 7
        Me.labTesteNMin.Text = "min"
        '
        'nudTestarNMin
        '
        Me.nudTestarNMin.Location = New System.Drawing.Point(167, 83)
        Me.nudTestarNMin.Name = "nudTestarNMin"
        Me.nudTestarNMin.Size = New System.Drawing.Size(48, 20)
        Me.nudTestarNMin.TabIndex = 3
        '
        'btnCancelaTestes
        '
        Me.btnCancelaTestes.Location = New System.Drawing.Point(17, 109)
        Me.btnCancelaTestes.Name = "btnCancelaTestes"
        Me.btnCancelaTestes.Size = New System.Drawing.Size(144, 24)
        Me.btnCancelaTestes.TabIndex = 4
        Me.btnCancelaTestes.Text = "Cancela testes"
        Me.btnCancelaTestes.UseVisualStyleBackColor = True
        '
        'btnTesteNMin
        '
        Me.btnTesteNMin.Location = New System.Drawing.Point(17, 79)
        Me.btnTesteNMin.Name = "btnTesteNMin"
        Me.btnTesteNMin.Size = New System.Drawing.Size(144, 24)
        Me.btnTesteNMin.TabIndex = 2
        Me.btnTesteNMin.Text = "Testar"
        Me.btnTesteNMin.UseVisualStyleBackColor = True
        '
        'btnTesteBateriaBaixa
        '
        Me.btnTesteBateriaBaixa.Location = New System.Drawing.Point(17, 49)
        Me.btnTesteBateriaBaixa.Name = "btnTesteBateriaBaixa"
        Me.btnTesteBateriaBaixa.Size = New System.Drawing.Size(144, 24)
        Me.btnTesteBateriaBaixa.TabIndex = 1
        Me.btnTesteBateriaBaixa.Text = "Até bateria baixa"
        Me.btnTesteBateriaBaixa.UseVisualStyleBackColor = True
        '
        'btnTeste10s
        '
        Me.btnTeste10s.Location = New System.Drawing.Point(17, 19)
        Me.btnTeste10s.Name = "btnTeste10s"
        Me.btnTeste10s.Size = New System.Drawing.Size(144, 24)
        Me.btnTeste10s.TabIndex = 0
        Me.btnTeste10s.Text = "Por 10 segundos"
        Me.btnTeste10s.UseVisualStyleBackColor = True
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.btnDetectar)
        Me.pnlStatus.Controls.Add(Me.labStatusDesligamento1)
        Me.pnlStatus.Controls.Add(Me.labStatusDesligamento)
        Me.pnlStatus.Controls.Add(Me.labStatusBateria1)
        Me.pnlStatus.Controls.Add(Me.labStatusBateria)
        Me.pnlStatus.Controls.Add(Me.labStatusRedeEletrica1)
        Me.pnlStatus.Controls.Add(Me.labStatusRedeEletrica)
        Me.pnlStatus.Controls.Add(Me.labStatusConectado1)
        Me.pnlStatus.Controls.Add(Me.labStatusConectado)
        Me.pnlStatus.Location = New System.Drawing.Point(0, 50)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(900, 340)
        Me.pnlStatus.TabIndex = 4
        '
        'btnDetectar
        '
        Me.btnDetectar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.btnDetectar.Location = New System.Drawing.Point(321, 275)
        Me.btnDetectar.Name = "btnDetectar"
        Me.btnDetectar.Size = New System.Drawing.Size(299, 23)
        Me.btnDetectar.TabIndex = 0
        Me.btnDetectar.Text = "Detectar comunicação automaticamente"
        Me.btnDetectar.UseVisualStyleBackColor = True
        '
        'labStatusDesligamento1
        '
        Me.labStatusDesligamento1.AutoSize = True
        Me.labStatusDesligamento1.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.labStatusDesligamento1.Location = New System.Drawing.Point(493, 180)
        Me.labStatusDesligamento1.Name = "labStatusDesligamento1"
        Me.labStatusDesligamento1.Size = New System.Drawing.Size(82, 18)
        Me.labStatusDesligamento1.TabIndex = 7
        Me.labStatusDesligamento1.Text = "00:00:00"
        '
        'labStatusDesligamento
        '
        Me.labStatusDesligamento.AutoSize = True
        Me.labStatusDesligamento.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.labStatusDesligamento.Location = New System.Drawing.Point(332, 180)
        Me.labStatusDesligamento.Name = "labStatusDesligamento"
        Me.labStatusDesligamento.Size = New System.Drawing.Size(128, 18)
        Me.labStatusDesligamento.TabIndex = 6
        Me.labStatusDesligamento.Text = "Desligamento:"
        '
        'labStatusBateria1
        '
        Me.labStatusBateria1.AutoSize = True
        Me.labStatusBateria1.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.labStatusBateria1.Location = New System.Drawing.Point(493, 140)
        Me.labStatusBateria1.Name = "labStatusBateria1"
        Me.labStatusBateria1.Size = New System.Drawing.Size(127, 18)
        Me.labStatusBateria1.TabIndex = 5
        Me.labStatusBateria1.Text = "não disponível"
        '
        'labStatusBateria
        '
        Me.labStatusBateria.AutoSize = True
        Me.labStatusBateria.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.labStatusBateria.Location = New System.Drawing.Point(332, 140)
        Me.labStatusBateria.Name = "labStatusBateria"
        Me.labStatusBateria.Size = New System.Drawing.Size(74, 18)
        Me.labStatusBateria.TabIndex = 4
        Me.labStatusBateria.Text = "Bateria:"
        '
        'labStatusRedeEletrica1
        '
        Me.labStatusRedeEletrica1.AutoSize = True
        Me.labStatusRedeEletrica1.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.labStatusRedeEletrica1.Location = New System.Drawing.Point(493, 100)
        Me.labStatusRedeEletrica1.Name = "labStatusRedeEletrica1"
        Me.labStatusRedeEletrica1.Size = New System.Drawing.Size(127, 18)
        Me.labStatusRedeEletrica1.TabIndex = 3
        Me.labStatusRedeEletrica1.Text = "não disponível"
        '
        'labStatusRedeEletrica
        '
        Me.labStatusRedeEletrica.AutoSize = True
        Me.labStatusRedeEletrica.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.labStatusRedeEletrica.Location = New System.Drawing.Point(332, 100)
        Me.labStatusRedeEletrica.Name = "labStatusRedeEletrica"
        Me.labStatusRedeEletrica.Size = New System.Drawing.Size(123, 18)
        Me.labStatusRedeEletrica.TabIndex = 2
        Me.labStatusRedeEletrica.Text = "Rede elétrica:"
        '
        'labStatusConectado1
        '
        Me.labStatusConectado1.AutoSize = True
        Me.labStatusConectado1.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.labStatusConectado1.Location = New System.Drawing.Point(493, 60)
        Me.labStatusConectado1.Name = "labStatusConectado1"
        Me.labStatusConectado1.Size = New System.Drawing.Size(38, 18)
        Me.labStatusConectado1.TabIndex = 1
        Me.labStatusConectado1.Text = "não"
        '
        'labStatusConectado
        '
        Me.labStatusConectado.AutoSize = True
        Me.labStatusConectado.Font = New System.Drawing.Font("Verdana", 12.0!)
        Me.labStatusConectado.Location = New System.Drawing.Point(332, 60)
        Me.labStatusConectado.Name = "labStatusConectado"
        Me.labStatusConectado.Size = New System.Drawing.Size(101, 18)
        Me.labStatusConectado.TabIndex = 0
        Me.labStatusConectado.Text = "Conectado:"
        '
        'pnlGraficos
        '
        Me.pnlGraficos.Controls.Add(Me.grpExibir)
        Me.pnlGraficos.Controls.Add(Me.grfPrincipal)
        Me.pnlGraficos.Location = New System.Drawing.Point(0, 50)
        Me.pnlGraficos.Name = "pnlGraficos"
        Me.pnlGraficos.Size = New System.Drawing.Size(900, 340)
        Me.pnlGraficos.TabIndex = 5
        '
        'grpExibir
        '
        Me.grpExibir.Controls.Add(Me.rbtTemperatura)
        Me.grpExibir.Controls.Add(Me.rbtCarga)
        Me.grpExibir.Controls.Add(Me.rbtFrequencia)
        Me.grpExibir.Controls.Add(Me.rbtBateria)
        Me.grpExibir.Controls.Add(Me.rbtTensoesEntradaSaida)
        Me.grpExibir.Location = New System.Drawing.Point(270, 229)
        Me.grpExibir.Name = "grpExibir"
        Me.grpExibir.Size = New System.Drawing.Size(420, 100)
        Me.grpExibir.TabIndex = 1
        Me.grpExibir.TabStop = False
        Me.grpExibir.Text = "Mostrar"
        '
        'rbtTemperatura
        '
        Me.rbtTemperatura.AutoSize = True
        Me.rbtTemperatura.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.rbtTemperatura.Location = New System.Drawing.Point(268, 41)
        Me.rbtTemperatura.Name = "rbtTemperatura"
        Me.rbtTemperatura.Size = New System.Drawing.Size(99, 17)
        Me.rbtTemperatura.TabIndex = 9
        Me.rbtTemperatura.Text = "Temperatura"
        Me.rbtTemperatura.UseVisualStyleBackColor = True
        '
        'rbtCarga
        '
        Me.rbtCarga.AutoSize = True
        Me.rbtCarga.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.rbtCarga.Location = New System.Drawing.Point(268, 22)
        Me.rbtCarga.Name = "rbtCarga"
        Me.rbtCarga.Size = New System.Drawing.Size(60, 17)
        Me.rbtCarga.TabIndex = 8
        Me.rbtCarga.Text = "Carga"
        Me.rbtCarga.UseVisualStyleBackColor = True
        '
        'rbtFrequencia
        '
        Me.rbtFrequencia.AutoSize = True
        Me.rbtFrequencia.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.rbtFrequencia.Location = New System.Drawing.Point(8, 63)
        Me.rbtFrequencia.Name = "rbtFrequencia"
        Me.rbtFrequencia.Size = New System.Drawing.Size(87, 17)
        Me.rbtFrequencia.TabIndex = 7
        Me.rbtFrequencia.Text = "Frequência"
        Me.rbtFrequencia.UseVisualStyleBackColor = True
        '
        'rbtBateria
        '
        Me.rbtBateria.AutoSize = True
        Me.rbtBateria.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.rbtBateria.Location = New System.Drawing.Point(8, 42)
        Me.rbtBateria.Name = "rbtBateria"
        Me.rbtBateria.Size = New System.Drawing.Size(66, 17)
        Me.rbtBateria.TabIndex = 6
        Me.rbtBateria.Text = "Bateria"
        Me.rbtBateria.UseVisualStyleBackColor = True
        '
        'rbtTensoesEntradaSaida
        '
        Me.rbtTensoesEntradaSaida.AutoSize = True
        Me.rbtTensoesEntradaSaida.Checked = True
        Me.rbtTensoesEntradaSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtTensoesEntradaSaida.Location = New System.Drawing.Point(8, 22)
        Me.rbtTensoesEntradaSaida.Name = "rbtTensoesEntradaSaida"
        Me.rbtTensoesEntradaSaida.Size = New System.Drawing.Size(183, 17)
        Me.rbtTensoesEntradaSaida.TabIndex = 5
        Me.rbtTensoesEntradaSaida.TabStop = True
        Me.rbtTensoesEntradaSaida.Text = "Tensões de entrada e saída"
        Me.rbtTensoesEntradaSaida.UseVisualStyleBackColor = True
        '
        'pnlMedidores
        '
        Me.pnlMedidores.Controls.Add(Me.gauTemperatura)
        Me.pnlMedidores.Controls.Add(Me.labTemperatura)
        Me.pnlMedidores.Controls.Add(Me.gauFrequencia)
        Me.pnlMedidores.Controls.Add(Me.labFrequencia)
        Me.pnlMedidores.Controls.Add(Me.gauCarga)
        Me.pnlMedidores.Controls.Add(Me.labCargaSaida)
        Me.pnlMedidores.Controls.Add(Me.gauBateria)
        Me.pnlMedidores.Controls.Add(Me.labBateria)
        Me.pnlMedidores.Controls.Add(Me.gauTensaoSaida)
        Me.pnlMedidores.Controls.Add(Me.labTensaoSaida)
        Me.pnlMedidores.Controls.Add(Me.gauTensaoEntrada)
        Me.pnlMedidores.Controls.Add(Me.labTensaoEntrada)
        Me.pnlMedidores.Location = New System.Drawing.Point(0, 50)
        Me.pnlMedidores.Name = "pnlMedidores"
        Me.pnlMedidores.Size = New System.Drawing.Size(900, 340)
        Me.pnlMedidores.TabIndex = 6
        '
        'labTemperatura
        '
        Me.labTemperatura.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTemperatura.Location = New System.Drawing.Point(564, 179)
        Me.labTemperatura.Name = "labTemperatura"
        Me.labTemperatura.Size = New System.Drawing.Size(160, 19)
        Me.labTemperatura.TabIndex = 10
        Me.labTemperatura.Text = "Temperatura"
        Me.labTemperatura.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labFrequencia
        '
        Me.labFrequencia.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labFrequencia.Location = New System.Drawing.Point(369, 179)
        Me.labFrequencia.Name = "labFrequencia"
        Me.labFrequencia.Size = New System.Drawing.Size(160, 19)
        Me.labFrequencia.TabIndex = 8
        Me.labFrequencia.Text = "Frequência"
        Me.labFrequencia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labCargaSaida
        '
        Me.labCargaSaida.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labCargaSaida.Location = New System.Drawing.Point(173, 179)
        Me.labCargaSaida.Name = "labCargaSaida"
        Me.labCargaSaida.Size = New System.Drawing.Size(160, 19)
        Me.labCargaSaida.TabIndex = 6
        Me.labCargaSaida.Text = "Carga de saída"
        Me.labCargaSaida.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labBateria
        '
        Me.labBateria.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labBateria.Location = New System.Drawing.Point(564, 24)
        Me.labBateria.Name = "labBateria"
        Me.labBateria.Size = New System.Drawing.Size(160, 19)
        Me.labBateria.TabIndex = 4
        Me.labBateria.Text = "Bateria"
        Me.labBateria.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labTensaoSaida
        '
        Me.labTensaoSaida.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTensaoSaida.Location = New System.Drawing.Point(369, 24)
        Me.labTensaoSaida.Name = "labTensaoSaida"
        Me.labTensaoSaida.Size = New System.Drawing.Size(160, 19)
        Me.labTensaoSaida.TabIndex = 2
        Me.labTensaoSaida.Text = "Tensão de saída"
        Me.labTensaoSaida.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labTensaoEntrada
        '
        Me.labTensaoEntrada.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTensaoEntrada.Location = New System.Drawing.Point(173, 24)
        Me.labTensaoEntrada.Name = "labTensaoEntrada"
        Me.labTensaoEntrada.Size = New System.Drawing.Size(160, 19)
        Me.labTensaoEntrada.TabIndex = 0
        Me.labTensaoEntrada.Text = "Tensão de entrada"
        Me.labTensaoEntrada.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imlPrincipal
        '
        Me.imlPrincipal.ImageStream = CType(resources.GetObject("imlPrincipal.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlPrincipal.TransparentColor = System.Drawing.Color.Transparent
        Me.imlPrincipal.Images.SetKeyName(0, "icoNada.ico")
        Me.imlPrincipal.Images.SetKeyName(1, "icoConectado.ico")
        Me.imlPrincipal.Images.SetKeyName(2, "icoNaoConectado.ico")
        Me.imlPrincipal.Images.SetKeyName(3, "icoRedeOk.ico")
        Me.imlPrincipal.Images.SetKeyName(4, "icoBateriaVd.ico")
        Me.imlPrincipal.Images.SetKeyName(5, "icoBateriaVm.ico")
        Me.imlPrincipal.Images.SetKeyName(6, "icoMedidores.ico")
        Me.imlPrincipal.Images.SetKeyName(7, "icoNotifyNormal.ico")
        Me.imlPrincipal.Images.SetKeyName(8, "icoComandos.ico")
        Me.imlPrincipal.Images.SetKeyName(9, "icoStatus.ico")
        Me.imlPrincipal.Images.SetKeyName(10, "icoRelatorios.ico")
        Me.imlPrincipal.Images.SetKeyName(11, "icoConfiguracoes.ico")
        Me.imlPrincipal.Images.SetKeyName(12, "icoMensagens.ico")
        Me.imlPrincipal.Images.SetKeyName(13, "icoEncerrar.ico")
        Me.imlPrincipal.Images.SetKeyName(14, "icoGraficos.ico")
        Me.imlPrincipal.Images.SetKeyName(15, "icoAjuda.ico")
        '
        'prdPrincipal
        '
        Me.prdPrincipal.UseEXDialog = True
        '
        'tmrLeSerial
        '
        Me.tmrLeSerial.Interval = 500
        '
        'tlbPrincipal
        '
        Me.tlbPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbMedidores, Me.tbbStatus, Me.tbbGraficos, Me.tbbComandos, Me.tbbRelatorios, Me.tbbConfiguracoes, Me.tbbMensagens, Me.tbbEncerrar, Me.tbbAjuda})
        Me.tlbPrincipal.DropDownArrows = True
        Me.tlbPrincipal.ImageList = Me.imlPrincipal
        Me.tlbPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tlbPrincipal.Name = "tlbPrincipal"
        Me.tlbPrincipal.ShowToolTips = True
        Me.tlbPrincipal.Size = New System.Drawing.Size(904, 44)
        Me.tlbPrincipal.TabIndex = 7
        '
        'tbbMedidores
        '
        Me.tbbMedidores.ImageIndex = 6
        Me.tbbMedidores.Name = "tbbMedidores"
        Me.tbbMedidores.Tag = "Medidores"
        '
        'tbbStatus
        '
        Me.tbbStatus.ImageIndex = 9
        Me.tbbStatus.Name = "tbbStatus"
        Me.tbbStatus.Tag = "Status"
        '
        'tbbGraficos
        '
        Me.tbbGraficos.ImageIndex = 14
        Me.tbbGraficos.Name = "tbbGraficos"
        Me.tbbGraficos.Tag = "Graficos"
        '
        'tbbComandos
        '
        Me.tbbComandos.ImageIndex = 8
        Me.tbbComandos.Name = "tbbComandos"
        Me.tbbComandos.Tag = "Comandos"
        '
        'tbbRelatorios
        '
        Me.tbbRelatorios.ImageIndex = 10
        Me.tbbRelatorios.Name = "tbbRelatorios"
        Me.tbbRelatorios.Tag = "Relatorios"
        '
        'tbbConfiguracoes
        '
        Me.tbbConfiguracoes.ImageIndex = 11
        Me.tbbConfiguracoes.Name = "tbbConfiguracoes"
        Me.tbbConfiguracoes.Tag = "Configuracoes"
        '
        'tbbMensagens
        '
        Me.tbbMensagens.ImageIndex = 12
        Me.tbbMensagens.Name = "tbbMensagens"
        Me.tbbMensagens.Tag = "Mensagens"
        '
        'tbbEncerrar
        '
        Me.tbbEncerrar.ImageIndex = 13
        Me.tbbEncerrar.Name = "tbbEncerrar"
        Me.tbbEncerrar.Tag = "Encerrar"
        '
        'tbbAjuda
        '
        Me.tbbAjuda.ImageIndex = 15
        Me.tbbAjuda.Name = "tbbAjuda"
        Me.tbbAjuda.Tag = "Ajuda"
        '
        'stbPrincipal
        '
        Me.stbPrincipal.Location = New System.Drawing.Point(0, 448)
        Me.stbPrincipal.Name = "stbPrincipal"
        Me.stbPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlConectado, Me.pnlMensagemRede, Me.pnlMensagemBateria, Me.pnlTempoDesligamento})
        Me.stbPrincipal.ShowPanels = True
        Me.stbPrincipal.Size = New System.Drawing.Size(904, 32)
        Me.stbPrincipal.TabIndex = 9
        '
        'pnlConectado
        '
        Me.pnlConectado.Name = "pnlConectado"
        Me.pnlConectado.Width = 260
        '
        'pnlMensagemRede
        '
        Me.pnlMensagemRede.Name = "pnlMensagemRede"
        Me.pnlMensagemRede.Width = 260
        '
        'pnlMensagemBateria
        '
        Me.pnlMensagemBateria.Name = "pnlMensagemBateria"
        Me.pnlMensagemBateria.Width = 260
        '
        'pnlTempoDesligamento
        '
        Me.pnlTempoDesligamento.Name = "pnlTempoDesligamento"
        Me.pnlTempoDesligamento.Width = 120
        '
        'chkRelatoriosFiltroRetornoSistema
        '
        Me.chkRelatoriosFiltroRetornoSistema.Caption = "Retorno do sistema"
        Me.chkRelatoriosFiltroRetornoSistema.Checked = False
        Me.chkRelatoriosFiltroRetornoSistema.Location = New System.Drawing.Point(320, 168)
        Me.chkRelatoriosFiltroRetornoSistema.Name = "chkRelatoriosFiltroRetornoSistema"
        Me.chkRelatoriosFiltroRetornoSistema.Size = New System.Drawing.Size(213, 24)
        Me.chkRelatoriosFiltroRetornoSistema.TabIndex = 15
        '
        'txtRelatoriosFiltroDataA
        '
        Me.txtRelatoriosFiltroDataA.Location = New System.Drawing.Point(373, 19)
        Me.txtRelatoriosFiltroDataA.Name = "txtRelatoriosFiltroDataA"
        Me.txtRelatoriosFiltroDataA.Size = New System.Drawing.Size(105, 20)
        Me.txtRelatoriosFiltroDataA.TabIndex = 12
        '
        'txtRelatoriosFiltroDataDe
        '
        Me.txtRelatoriosFiltroDataDe.Location = New System.Drawing.Point(241, 19)
        Me.txtRelatoriosFiltroDataDe.Name = "txtRelatoriosFiltroDataDe"
        Me.txtRelatoriosFiltroDataDe.Size = New System.Drawing.Size(105, 20)
        Me.txtRelatoriosFiltroDataDe.TabIndex = 11
        '
        'chkRelatoriosFiltroDesligamentoSistema
        '
        Me.chkRelatoriosFiltroDesligamentoSistema.Caption = "Desligamento do sistema"
        Me.chkRelatoriosFiltroDesligamentoSistema.Checked = False
        Me.chkRelatoriosFiltroDesligamentoSistema.Location = New System.Drawing.Point(320, 142)
        Me.chkRelatoriosFiltroDesligamentoSistema.Name = "chkRelatoriosFiltroDesligamentoSistema"
        Me.chkRelatoriosFiltroDesligamentoSistema.Size = New System.Drawing.Size(183, 24)
        Me.chkRelatoriosFiltroDesligamentoSistema.TabIndex = 10
        '
        'chkRelatoriosFiltroHibernacaoSistema
        '
        Me.chkRelatoriosFiltroHibernacaoSistema.Caption = "Hibernação do sistema"
        Me.chkRelatoriosFiltroHibernacaoSistema.Checked = False
        Me.chkRelatoriosFiltroHibernacaoSistema.Location = New System.Drawing.Point(320, 116)
        Me.chkRelatoriosFiltroHibernacaoSistema.Name = "chkRelatoriosFiltroHibernacaoSistema"
        Me.chkRelatoriosFiltroHibernacaoSistema.Size = New System.Drawing.Size(203, 24)
        Me.chkRelatoriosFiltroHibernacaoSistema.TabIndex = 9
        '
        'chkRelatoriosFiltroRetornoTeste
        '
        Me.chkRelatoriosFiltroRetornoTeste.Caption = "Retorno do teste"
        Me.chkRelatoriosFiltroRetornoTeste.Checked = False
        Me.chkRelatoriosFiltroRetornoTeste.Location = New System.Drawing.Point(320, 90)
        Me.chkRelatoriosFiltroRetornoTeste.Name = "chkRelatoriosFiltroRetornoTeste"
        Me.chkRelatoriosFiltroRetornoTeste.Size = New System.Drawing.Size(168, 24)
        Me.chkRelatoriosFiltroRetornoTeste.TabIndex = 8
        '
        'chkRelatoriosFiltroTesteSolicitado
        '
        Me.chkRelatoriosFiltroTesteSolicitado.Caption = "Teste solicitado"
        Me.chkRelatoriosFiltroTesteSolicitado.Checked = False
        Me.chkRelatoriosFiltroTesteSolicitado.Location = New System.Drawing.Point(320, 64)
        Me.chkRelatoriosFiltroTesteSolicitado.Name = "chkRelatoriosFiltroTesteSolicitado"
        Me.chkRelatoriosFiltroTesteSolicitado.Size = New System.Drawing.Size(168, 24)
        Me.chkRelatoriosFiltroTesteSolicitado.TabIndex = 7
        '
        'chkRelatoriosFiltroBateriaBaixa
        '
        Me.chkRelatoriosFiltroBateriaBaixa.Caption = "Bateria baixa"
        Me.chkRelatoriosFiltroBateriaBaixa.Checked = False
        Me.chkRelatoriosFiltroBateriaBaixa.Location = New System.Drawing.Point(122, 194)
        Me.chkRelatoriosFiltroBateriaBaixa.Name = "chkRelatoriosFiltroBateriaBaixa"
        Me.chkRelatoriosFiltroBateriaBaixa.Size = New System.Drawing.Size(167, 24)
        Me.chkRelatoriosFiltroBateriaBaixa.TabIndex = 6
        '
        'chkRelatoriosFiltroBateriaOk
        '
        Me.chkRelatoriosFiltroBateriaOk.Caption = "Bateria ok"
        Me.chkRelatoriosFiltroBateriaOk.Checked = False
        Me.chkRelatoriosFiltroBateriaOk.Location = New System.Drawing.Point(122, 168)
        Me.chkRelatoriosFiltroBateriaOk.Name = "chkRelatoriosFiltroBateriaOk"
        Me.chkRelatoriosFiltroBateriaOk.Size = New System.Drawing.Size(167, 24)
        Me.chkRelatoriosFiltroBateriaOk.TabIndex = 5
        '
        'chkRelatoriosFiltroFalhaRede
        '
        Me.chkRelatoriosFiltroFalhaRede.Caption = "Falha de rede"
        Me.chkRelatoriosFiltroFalhaRede.Checked = False
        Me.chkRelatoriosFiltroFalhaRede.Location = New System.Drawing.Point(122, 142)
        Me.chkRelatoriosFiltroFalhaRede.Name = "chkRelatoriosFiltroFalhaRede"
        Me.chkRelatoriosFiltroFalhaRede.Size = New System.Drawing.Size(167, 24)
        Me.chkRelatoriosFiltroFalhaRede.TabIndex = 4
        '
        'chkRelatoriosFiltroRedeOk
        '
        Me.chkRelatoriosFiltroRedeOk.Caption = "Rede ok"
        Me.chkRelatoriosFiltroRedeOk.Checked = False
        Me.chkRelatoriosFiltroRedeOk.Location = New System.Drawing.Point(122, 116)
        Me.chkRelatoriosFiltroRedeOk.Name = "chkRelatoriosFiltroRedeOk"
        Me.chkRelatoriosFiltroRedeOk.Size = New System.Drawing.Size(150, 24)
        Me.chkRelatoriosFiltroRedeOk.TabIndex = 3
        '
        'chkRelatoriosFiltroFalhaComunicacao
        '
        Me.chkRelatoriosFiltroFalhaComunicacao.Caption = "Falha comunicação"
        Me.chkRelatoriosFiltroFalhaComunicacao.Checked = False
        Me.chkRelatoriosFiltroFalhaComunicacao.Location = New System.Drawing.Point(122, 90)
        Me.chkRelatoriosFiltroFalhaComunicacao.Name = "chkRelatoriosFiltroFalhaComunicacao"
        Me.chkRelatoriosFiltroFalhaComunicacao.Size = New System.Drawing.Size(167, 24)
        Me.chkRelatoriosFiltroFalhaComunicacao.TabIndex = 2
        '
        'chkRelatoriosFiltroComunicacaoOk
        '
        Me.chkRelatoriosFiltroComunicacaoOk.Caption = "Comunicação ok"
        Me.chkRelatoriosFiltroComunicacaoOk.Checked = False
        Me.chkRelatoriosFiltroComunicacaoOk.Location = New System.Drawing.Point(122, 64)
        Me.chkRelatoriosFiltroComunicacaoOk.Name = "chkRelatoriosFiltroComunicacaoOk"
        Me.chkRelatoriosFiltroComunicacaoOk.Size = New System.Drawing.Size(150, 24)
        Me.chkRelatoriosFiltroComunicacaoOk.TabIndex = 1
        '
        'chkRelatoriosFiltroData
        '
        Me.chkRelatoriosFiltroData.Caption = "Data"
        Me.chkRelatoriosFiltroData.Checked = False
        Me.chkRelatoriosFiltroData.Location = New System.Drawing.Point(122, 19)
        Me.chkRelatoriosFiltroData.Name = "chkRelatoriosFiltroData"
        Me.chkRelatoriosFiltroData.Size = New System.Drawing.Size(78, 24)
        Me.chkRelatoriosFiltroData.TabIndex = 0
        '
        'gauTemperatura
        '
        Me.gauTemperatura.CasasDecimaisEscala = 0
        Me.gauTemperatura.CasasDecimaisValor = 0
        Me.gauTemperatura.CorBorda = System.Drawing.Color.Black
        Me.gauTemperatura.CorFundo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gauTemperatura.CorPonteiro = System.Drawing.Color.Orange
        Me.gauTemperatura.DivisaoPrincipal = 20.0R
        Me.gauTemperatura.DivisaoPrincipalCor = System.Drawing.Color.Black
        Me.gauTemperatura.DivisaoSecundaria = 10.0R
        Me.gauTemperatura.DivisaoSecundariaCor = System.Drawing.Color.Black
        Me.gauTemperatura.EscalaFim = 100.0R
        Me.gauTemperatura.EscalaInicio = 0.0R
        Me.gauTemperatura.Location = New System.Drawing.Point(564, 201)
        Me.gauTemperatura.Name = "gauTemperatura"
        Me.gauTemperatura.RegioesEscala = CType(resources.GetObject("gauTemperatura.RegioesEscala"), Microsoft.VisualBasic.Collection)
        Me.gauTemperatura.Size = New System.Drawing.Size(160, 120)
        Me.gauTemperatura.TabIndex = 11
        Me.gauTemperatura.UnidadeDeMedida = "°C"
        Me.gauTemperatura.Valor = 0.0R
        Me.gauTemperatura.WidthPonteiro = 2
        '
        'gauFrequencia
        '
        Me.gauFrequencia.CasasDecimaisEscala = 1
        Me.gauFrequencia.CasasDecimaisValor = 1
        Me.gauFrequencia.CorBorda = System.Drawing.Color.Black
        Me.gauFrequencia.CorFundo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gauFrequencia.CorPonteiro = System.Drawing.Color.Orange
        Me.gauFrequencia.DivisaoPrincipal = 10.0R
        Me.gauFrequencia.DivisaoPrincipalCor = System.Drawing.Color.Black
        Me.gauFrequencia.DivisaoSecundaria = 5.0R
        Me.gauFrequencia.DivisaoSecundariaCor = System.Drawing.Color.Black
        Me.gauFrequencia.EscalaFim = 70.0R
        Me.gauFrequencia.EscalaInicio = 40.0R
        Me.gauFrequencia.Location = New System.Drawing.Point(369, 201)
        Me.gauFrequencia.Name = "gauFrequencia"
        Me.gauFrequencia.RegioesEscala = CType(resources.GetObject("gauFrequencia.RegioesEscala"), Microsoft.VisualBasic.Collection)
        Me.gauFrequencia.Size = New System.Drawing.Size(160, 120)
        Me.gauFrequencia.TabIndex = 9
        Me.gauFrequencia.UnidadeDeMedida = "Hz"
        Me.gauFrequencia.Valor = 0.0R
        Me.gauFrequencia.WidthPonteiro = 2
        '
        'gauCarga
        '
        Me.gauCarga.CasasDecimaisEscala = 0
        Me.gauCarga.CasasDecimaisValor = 0
        Me.gauCarga.CorBorda = System.Drawing.Color.Black
        Me.gauCarga.CorFundo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gauCarga.CorPonteiro = System.Drawing.Color.Orange
        Me.gauCarga.DivisaoPrincipal = 20.0R
        Me.gauCarga.DivisaoPrincipalCor = System.Drawing.Color.Black
        Me.gauCarga.DivisaoSecundaria = 10.0R
        Me.gauCarga.DivisaoSecundariaCor = System.Drawing.Color.Black
        Me.gauCarga.EscalaFim = 120.0R
        Me.gauCarga.EscalaInicio = 0.0R
        Me.gauCarga.Location = New System.Drawing.Point(173, 201)
        Me.gauCarga.Name = "gauCarga"
        Me.gauCarga.RegioesEscala = CType(resources.GetObject("gauCarga.RegioesEscala"), Microsoft.VisualBasic.Collection)
        Me.gauCarga.Size = New System.Drawing.Size(160, 120)
        Me.gauCarga.TabIndex = 7
        Me.gauCarga.UnidadeDeMedida = "%"
        Me.gauCarga.Valor = 0.0R
        Me.gauCarga.WidthPonteiro = 2
        '
        'gauBateria
        '
        Me.gauBateria.CasasDecimaisEscala = 0
        Me.gauBateria.CasasDecimaisValor = 0
        Me.gauBateria.CorBorda = System.Drawing.Color.Black
        Me.gauBateria.CorFundo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gauBateria.CorPonteiro = System.Drawing.Color.Orange
        Me.gauBateria.DivisaoPrincipal = 20.0R
        Me.gauBateria.DivisaoPrincipalCor = System.Drawing.Color.Black
        Me.gauBateria.DivisaoSecundaria = 10.0R
        Me.gauBateria.DivisaoSecundariaCor = System.Drawing.Color.Black
        Me.gauBateria.EscalaFim = 100.0R
        Me.gauBateria.EscalaInicio = 0.0R
        Me.gauBateria.Location = New System.Drawing.Point(564, 46)
        Me.gauBateria.Name = "gauBateria"
        Me.gauBateria.RegioesEscala = CType(resources.GetObject("gauBateria.RegioesEscala"), Microsoft.VisualBasic.Collection)
        Me.gauBateria.Size = New System.Drawing.Size(160, 120)
        Me.gauBateria.TabIndex = 5
        Me.gauBateria.UnidadeDeMedida = "%"
        Me.gauBateria.Valor = 0.0R
        Me.gauBateria.WidthPonteiro = 2
        '
        'gauTensaoSaida
        '
        Me.gauTensaoSaida.CasasDecimaisEscala = 0
        Me.gauTensaoSaida.CasasDecimaisValor = 1
        Me.gauTensaoSaida.CorBorda = System.Drawing.Color.Black
        Me.gauTensaoSaida.CorFundo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gauTensaoSaida.CorPonteiro = System.Drawing.Color.Orange
        Me.gauTensaoSaida.DivisaoPrincipal = 50.0R
        Me.gauTensaoSaida.DivisaoPrincipalCor = System.Drawing.Color.Black
        Me.gauTensaoSaida.DivisaoSecundaria = 10.0R
        Me.gauTensaoSaida.DivisaoSecundariaCor = System.Drawing.Color.Black
        Me.gauTensaoSaida.EscalaFim = 250.0R
        Me.gauTensaoSaida.EscalaInicio = 0.0R
        Me.gauTensaoSaida.Location = New System.Drawing.Point(369, 46)
        Me.gauTensaoSaida.Name = "gauTensaoSaida"
        Me.gauTensaoSaida.RegioesEscala = CType(resources.GetObject("gauTensaoSaida.RegioesEscala"), Microsoft.VisualBasic.Collection)
        Me.gauTensaoSaida.Size = New System.Drawing.Size(160, 120)
        Me.gauTensaoSaida.TabIndex = 3
        Me.gauTensaoSaida.UnidadeDeMedida = "V ac"
        Me.gauTensaoSaida.Valor = 0.0R
        Me.gauTensaoSaida.WidthPonteiro = 2
        '
        'gauTensaoEntrada
        '
        Me.gauTensaoEntrada.CasasDecimaisEscala = 0
        Me.gauTensaoEntrada.CasasDecimaisValor = 1
        Me.gauTensaoEntrada.CorBorda = System.Drawing.Color.Black
        Me.gauTensaoEntrada.CorFundo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gauTensaoEntrada.CorPonteiro = System.Drawing.Color.Orange
        Me.gauTensaoEntrada.DivisaoPrincipal = 50.0R
        Me.gauTensaoEntrada.DivisaoPrincipalCor = System.Drawing.Color.Black
        Me.gauTensaoEntrada.DivisaoSecundaria = 10.0R
        Me.gauTensaoEntrada.DivisaoSecundariaCor = System.Drawing.Color.Black
        Me.gauTensaoEntrada.EscalaFim = 250.0R
        Me.gauTensaoEntrada.EscalaInicio = 0.0R
        Me.gauTensaoEntrada.Location = New System.Drawing.Point(173, 46)
        Me.gauTensaoEntrada.Name = "gauTensaoEntrada"
        Me.gauTensaoEntrada.RegioesEscala = CType(resources.GetObject("gauTensaoEntrada.RegioesEscala"), Microsoft.VisualBasic.Collection)
        Me.gauTensaoEntrada.Size = New System.Drawing.Size(160, 120)
        Me.gauTensaoEntrada.TabIndex = 1
        Me.gauTensaoEntrada.UnidadeDeMedida = "V ac"
        Me.gauTensaoEntrada.Valor = 0.0R
        Me.gauTensaoEntrada.WidthPonteiro = 2
        '
        'txtAnormalidade
        '
        Me.txtAnormalidade.AutoSize = True
        Me.txtAnormalidade.Location = New System.Drawing.Point(170, 292)
        Me.txtAnormalidade.MaxLength = 32767
        Me.txtAnormalidade.Name = "txtAnormalidade"
        Me.txtAnormalidade.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAnormalidade.Size = New System.Drawing.Size(528, 20)
        Me.txtAnormalidade.TabIndex = 36
        '
        'txtBypass
        '
        Me.txtBypass.AutoSize = True
        Me.txtBypass.Location = New System.Drawing.Point(170, 268)
        Me.txtBypass.MaxLength = 32767
        Me.txtBypass.Name = "txtBypass"
        Me.txtBypass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBypass.Size = New System.Drawing.Size(528, 20)
        Me.txtBypass.TabIndex = 33
        '
        'txtRetornoTeste
        '
        Me.txtRetornoTeste.AutoSize = True
        Me.txtRetornoTeste.Location = New System.Drawing.Point(170, 244)
        Me.txtRetornoTeste.MaxLength = 32767
        Me.txtRetornoTeste.Name = "txtRetornoTeste"
        Me.txtRetornoTeste.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRetornoTeste.Size = New System.Drawing.Size(528, 20)
        Me.txtRetornoTeste.TabIndex = 30
        '
        'txtTesteSolicitado
        '
        Me.txtTesteSolicitado.AutoSize = True
        Me.txtTesteSolicitado.Location = New System.Drawing.Point(170, 220)
        Me.txtTesteSolicitado.MaxLength = 32767
        Me.txtTesteSolicitado.Name = "txtTesteSolicitado"
        Me.txtTesteSolicitado.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTesteSolicitado.Size = New System.Drawing.Size(528, 20)
        Me.txtTesteSolicitado.TabIndex = 27
        '
        'txtRetornoSistema
        '
        Me.txtRetornoSistema.AutoSize = True
        Me.txtRetornoSistema.Location = New System.Drawing.Point(170, 196)
        Me.txtRetornoSistema.MaxLength = 32767
        Me.txtRetornoSistema.Name = "txtRetornoSistema"
        Me.txtRetornoSistema.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRetornoSistema.Size = New System.Drawing.Size(528, 20)
        Me.txtRetornoSistema.TabIndex = 24
        '
        'txtHibernacaoSistema
        '
        Me.txtHibernacaoSistema.AutoSize = True
        Me.txtHibernacaoSistema.Location = New System.Drawing.Point(170, 172)
        Me.txtHibernacaoSistema.MaxLength = 32767
        Me.txtHibernacaoSistema.Name = "txtHibernacaoSistema"
        Me.txtHibernacaoSistema.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtHibernacaoSistema.Size = New System.Drawing.Size(528, 20)
        Me.txtHibernacaoSistema.TabIndex = 21
        '
        'txtDesligamentoSistema
        '
        Me.txtDesligamentoSistema.AutoSize = True
        Me.txtDesligamentoSistema.Location = New System.Drawing.Point(170, 148)
        Me.txtDesligamentoSistema.MaxLength = 32767
        Me.txtDesligamentoSistema.Name = "txtDesligamentoSistema"
        Me.txtDesligamentoSistema.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDesligamentoSistema.Size = New System.Drawing.Size(528, 20)
        Me.txtDesligamentoSistema.TabIndex = 18
        '
        'txtBateriaBaixa
        '
        Me.txtBateriaBaixa.AutoSize = True
        Me.txtBateriaBaixa.Location = New System.Drawing.Point(170, 124)
        Me.txtBateriaBaixa.MaxLength = 32767
        Me.txtBateriaBaixa.Name = "txtBateriaBaixa"
        Me.txtBateriaBaixa.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBateriaBaixa.Size = New System.Drawing.Size(528, 20)
        Me.txtBateriaBaixa.TabIndex = 15
        '
        'txtBateriaOk
        '
        Me.txtBateriaOk.AutoSize = True
        Me.txtBateriaOk.Location = New System.Drawing.Point(170, 100)
        Me.txtBateriaOk.MaxLength = 32767
        Me.txtBateriaOk.Name = "txtBateriaOk"
        Me.txtBateriaOk.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBateriaOk.Size = New System.Drawing.Size(528, 20)
        Me.txtBateriaOk.TabIndex = 12
        '
        'txtFalhaRede
        '
        Me.txtFalhaRede.AutoSize = True
        Me.txtFalhaRede.Location = New System.Drawing.Point(170, 76)
        Me.txtFalhaRede.MaxLength = 32767
        Me.txtFalhaRede.Name = "txtFalhaRede"
        Me.txtFalhaRede.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFalhaRede.Size = New System.Drawing.Size(528, 20)
        Me.txtFalhaRede.TabIndex = 9
        '
        'txtRedeOk
        '
        Me.txtRedeOk.AutoSize = True
        Me.txtRedeOk.Location = New System.Drawing.Point(170, 52)
        Me.txtRedeOk.MaxLength = 32767
        Me.txtRedeOk.Name = "txtRedeOk"
        Me.txtRedeOk.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRedeOk.Size = New System.Drawing.Size(528, 20)
        Me.txtRedeOk.TabIndex = 6
        '
        'txtFalhaComunicacao
        '
        Me.txtFalhaComunicacao.AutoSize = True
        Me.txtFalhaComunicacao.Location = New System.Drawing.Point(170, 28)
        Me.txtFalhaComunicacao.MaxLength = 32767
        Me.txtFalhaComunicacao.Name = "txtFalhaComunicacao"
        Me.txtFalhaComunicacao.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFalhaComunicacao.Size = New System.Drawing.Size(528, 20)
        Me.txtFalhaComunicacao.TabIndex = 3
        '
        'txtComunicacaoOk
        '
        Me.txtComunicacaoOk.AutoSize = True
        Me.txtComunicacaoOk.Location = New System.Drawing.Point(170, 4)
        Me.txtComunicacaoOk.MaxLength = 32767
        Me.txtComunicacaoOk.Name = "txtComunicacaoOk"
        Me.txtComunicacaoOk.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtComunicacaoOk.Size = New System.Drawing.Size(528, 20)
        Me.txtComunicacaoOk.TabIndex = 0
        '
        'chkAvisarAnormalidade
        '
        Me.chkAvisarAnormalidade.Caption = "Avisar"
        Me.chkAvisarAnormalidade.Checked = False
        Me.chkAvisarAnormalidade.Location = New System.Drawing.Point(713, 292)
        Me.chkAvisarAnormalidade.Name = "chkAvisarAnormalidade"
        Me.chkAvisarAnormalidade.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarAnormalidade.TabIndex = 37
        '
        'chkAvisarRetornoTeste
        '
        Me.chkAvisarRetornoTeste.Caption = "Avisar"
        Me.chkAvisarRetornoTeste.Checked = False
        Me.chkAvisarRetornoTeste.Location = New System.Drawing.Point(713, 244)
        Me.chkAvisarRetornoTeste.Name = "chkAvisarRetornoTeste"
        Me.chkAvisarRetornoTeste.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarRetornoTeste.TabIndex = 31
        '
        'chkAvisarBypass
        '
        Me.chkAvisarBypass.Caption = "Avisar"
        Me.chkAvisarBypass.Checked = False
        Me.chkAvisarBypass.Location = New System.Drawing.Point(713, 268)
        Me.chkAvisarBypass.Name = "chkAvisarBypass"
        Me.chkAvisarBypass.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarBypass.TabIndex = 34
        '
        'chkAvisarTesteSolicitado
        '
        Me.chkAvisarTesteSolicitado.Caption = "Avisar"
        Me.chkAvisarTesteSolicitado.Checked = False
        Me.chkAvisarTesteSolicitado.Location = New System.Drawing.Point(713, 220)
        Me.chkAvisarTesteSolicitado.Name = "chkAvisarTesteSolicitado"
        Me.chkAvisarTesteSolicitado.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarTesteSolicitado.TabIndex = 28
        '
        'chkAvisarRetornoSistema
        '
        Me.chkAvisarRetornoSistema.Caption = "Avisar"
        Me.chkAvisarRetornoSistema.Checked = False
        Me.chkAvisarRetornoSistema.Location = New System.Drawing.Point(713, 196)
        Me.chkAvisarRetornoSistema.Name = "chkAvisarRetornoSistema"
        Me.chkAvisarRetornoSistema.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarRetornoSistema.TabIndex = 25
        '
        'chkAvisarHibernacaoSistema
        '
        Me.chkAvisarHibernacaoSistema.Caption = "Avisar"
        Me.chkAvisarHibernacaoSistema.Checked = False
        Me.chkAvisarHibernacaoSistema.Location = New System.Drawing.Point(713, 172)
        Me.chkAvisarHibernacaoSistema.Name = "chkAvisarHibernacaoSistema"
        Me.chkAvisarHibernacaoSistema.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarHibernacaoSistema.TabIndex = 22
        '
        'chkAvisarDesligamentoSistema
        '
        Me.chkAvisarDesligamentoSistema.Caption = "Avisar"
        Me.chkAvisarDesligamentoSistema.Checked = False
        Me.chkAvisarDesligamentoSistema.Location = New System.Drawing.Point(713, 148)
        Me.chkAvisarDesligamentoSistema.Name = "chkAvisarDesligamentoSistema"
        Me.chkAvisarDesligamentoSistema.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarDesligamentoSistema.TabIndex = 19
        '
        'chkAvisarBateriaBaixa
        '
        Me.chkAvisarBateriaBaixa.Caption = "Avisar"
        Me.chkAvisarBateriaBaixa.Checked = False
        Me.chkAvisarBateriaBaixa.Location = New System.Drawing.Point(713, 124)
        Me.chkAvisarBateriaBaixa.Name = "chkAvisarBateriaBaixa"
        Me.chkAvisarBateriaBaixa.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarBateriaBaixa.TabIndex = 16
        '
        'chkAvisarBateriaOk
        '
        Me.chkAvisarBateriaOk.Caption = "Avisar"
        Me.chkAvisarBateriaOk.Checked = False
        Me.chkAvisarBateriaOk.Location = New System.Drawing.Point(713, 100)
        Me.chkAvisarBateriaOk.Name = "chkAvisarBateriaOk"
        Me.chkAvisarBateriaOk.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarBateriaOk.TabIndex = 13
        '
        'chkAvisarFalhaRede
        '
        Me.chkAvisarFalhaRede.Caption = "Avisar"
        Me.chkAvisarFalhaRede.Checked = False
        Me.chkAvisarFalhaRede.Location = New System.Drawing.Point(713, 76)
        Me.chkAvisarFalhaRede.Name = "chkAvisarFalhaRede"
        Me.chkAvisarFalhaRede.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarFalhaRede.TabIndex = 10
        '
        'chkAvisarRedeOk
        '
        Me.chkAvisarRedeOk.Caption = "Avisar"
        Me.chkAvisarRedeOk.Checked = False
        Me.chkAvisarRedeOk.Location = New System.Drawing.Point(713, 52)
        Me.chkAvisarRedeOk.Name = "chkAvisarRedeOk"
        Me.chkAvisarRedeOk.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarRedeOk.TabIndex = 7
        '
        'chkAvisarFalhaComunicacao
        '
        Me.chkAvisarFalhaComunicacao.Caption = "Avisar"
        Me.chkAvisarFalhaComunicacao.Checked = False
        Me.chkAvisarFalhaComunicacao.Location = New System.Drawing.Point(713, 28)
        Me.chkAvisarFalhaComunicacao.Name = "chkAvisarFalhaComunicacao"
        Me.chkAvisarFalhaComunicacao.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarFalhaComunicacao.TabIndex = 4
        '
        'chkAvisarComunicacaoOk
        '
        Me.chkAvisarComunicacaoOk.Caption = "Avisar"
        Me.chkAvisarComunicacaoOk.Checked = False
        Me.chkAvisarComunicacaoOk.Location = New System.Drawing.Point(713, 4)
        Me.chkAvisarComunicacaoOk.Name = "chkAvisarComunicacaoOk"
        Me.chkAvisarComunicacaoOk.Size = New System.Drawing.Size(63, 24)
        Me.chkAvisarComunicacaoOk.TabIndex = 1
        '
        'chkRegistrarAnormalidade
        '
        Me.chkRegistrarAnormalidade.Caption = "Registrar"
        Me.chkRegistrarAnormalidade.Checked = False
        Me.chkRegistrarAnormalidade.Location = New System.Drawing.Point(782, 292)
        Me.chkRegistrarAnormalidade.Name = "chkRegistrarAnormalidade"
        Me.chkRegistrarAnormalidade.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarAnormalidade.TabIndex = 38
        '
        'chkRegistrarBypass
        '
        Me.chkRegistrarBypass.Caption = "Registrar"
        Me.chkRegistrarBypass.Checked = False
        Me.chkRegistrarBypass.Location = New System.Drawing.Point(782, 268)
        Me.chkRegistrarBypass.Name = "chkRegistrarBypass"
        Me.chkRegistrarBypass.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarBypass.TabIndex = 35
        '
        'chkRegistrarRetornoTeste
        '
        Me.chkRegistrarRetornoTeste.Caption = "Registrar"
        Me.chkRegistrarRetornoTeste.Checked = False
        Me.chkRegistrarRetornoTeste.Location = New System.Drawing.Point(782, 244)
        Me.chkRegistrarRetornoTeste.Name = "chkRegistrarRetornoTeste"
        Me.chkRegistrarRetornoTeste.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarRetornoTeste.TabIndex = 32
        '
        'chkRegistrarTesteSolicitado
        '
        Me.chkRegistrarTesteSolicitado.Caption = "Registrar"
        Me.chkRegistrarTesteSolicitado.Checked = False
        Me.chkRegistrarTesteSolicitado.Location = New System.Drawing.Point(782, 220)
        Me.chkRegistrarTesteSolicitado.Name = "chkRegistrarTesteSolicitado"
        Me.chkRegistrarTesteSolicitado.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarTesteSolicitado.TabIndex = 29
        '
        'chkRegistrarRetornoSistema
        '
        Me.chkRegistrarRetornoSistema.Caption = "Registrar"
        Me.chkRegistrarRetornoSistema.Checked = False
        Me.chkRegistrarRetornoSistema.Location = New System.Drawing.Point(782, 196)
        Me.chkRegistrarRetornoSistema.Name = "chkRegistrarRetornoSistema"
        Me.chkRegistrarRetornoSistema.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarRetornoSistema.TabIndex = 26
        '
        'chkRegistrarHibernacaoSistema
        '
        Me.chkRegistrarHibernacaoSistema.Caption = "Registrar"
        Me.chkRegistrarHibernacaoSistema.Checked = False
        Me.chkRegistrarHibernacaoSistema.Location = New System.Drawing.Point(782, 172)
        Me.chkRegistrarHibernacaoSistema.Name = "chkRegistrarHibernacaoSistema"
        Me.chkRegistrarHibernacaoSistema.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarHibernacaoSistema.TabIndex = 23
        '
        'chkRegistrarDesligamentoSistema
        '
        Me.chkRegistrarDesligamentoSistema.Caption = "Registrar"
        Me.chkRegistrarDesligamentoSistema.Checked = False
        Me.chkRegistrarDesligamentoSistema.Location = New System.Drawing.Point(782, 148)
        Me.chkRegistrarDesligamentoSistema.Name = "chkRegistrarDesligamentoSistema"
        Me.chkRegistrarDesligamentoSistema.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarDesligamentoSistema.TabIndex = 20
        '
        'chkRegistrarBateriaBaixa
        '
        Me.chkRegistrarBateriaBaixa.Caption = "Registrar"
        Me.chkRegistrarBateriaBaixa.Checked = False
        Me.chkRegistrarBateriaBaixa.Location = New System.Drawing.Point(782, 124)
        Me.chkRegistrarBateriaBaixa.Name = "chkRegistrarBateriaBaixa"
        Me.chkRegistrarBateriaBaixa.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarBateriaBaixa.TabIndex = 17
        '
        'chkRegistrarBateriaOk
        '
        Me.chkRegistrarBateriaOk.Caption = "Registrar"
        Me.chkRegistrarBateriaOk.Checked = False
        Me.chkRegistrarBateriaOk.Location = New System.Drawing.Point(782, 100)
        Me.chkRegistrarBateriaOk.Name = "chkRegistrarBateriaOk"
        Me.chkRegistrarBateriaOk.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarBateriaOk.TabIndex = 14
        '
        'chkRegistrarFalhaRede
        '
        Me.chkRegistrarFalhaRede.Caption = "Registrar"
        Me.chkRegistrarFalhaRede.Checked = False
        Me.chkRegistrarFalhaRede.Location = New System.Drawing.Point(782, 76)
        Me.chkRegistrarFalhaRede.Name = "chkRegistrarFalhaRede"
        Me.chkRegistrarFalhaRede.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarFalhaRede.TabIndex = 11
        '
        'chkRegistrarRedeOk
        '
        Me.chkRegistrarRedeOk.Caption = "Registrar"
        Me.chkRegistrarRedeOk.Checked = False
        Me.chkRegistrarRedeOk.Location = New System.Drawing.Point(782, 52)
        Me.chkRegistrarRedeOk.Name = "chkRegistrarRedeOk"
        Me.chkRegistrarRedeOk.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarRedeOk.TabIndex = 8
        '
        'chkRegistrarFalhaComunicacao
        '
        Me.chkRegistrarFalhaComunicacao.Caption = "Registrar"
        Me.chkRegistrarFalhaComunicacao.Checked = False
        Me.chkRegistrarFalhaComunicacao.Location = New System.Drawing.Point(782, 28)
        Me.chkRegistrarFalhaComunicacao.Name = "chkRegistrarFalhaComunicacao"
        Me.chkRegistrarFalhaComunicacao.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarFalhaComunicacao.TabIndex = 5
        '
        'chkRegistrarComunicacaoOk
        '
        Me.chkRegistrarComunicacaoOk.Caption = "Registrar"
        Me.chkRegistrarComunicacaoOk.Checked = False
        Me.chkRegistrarComunicacaoOk.Location = New System.Drawing.Point(782, 3)
        Me.chkRegistrarComunicacaoOk.Name = "chkRegistrarComunicacaoOk"
        Me.chkRegistrarComunicacaoOk.Size = New System.Drawing.Size(76, 24)
        Me.chkRegistrarComunicacaoOk.TabIndex = 2
        '
        'grfPrincipal
        '
        Me.grfPrincipal.Carga = Nothing
        Me.grfPrincipal.CargaNome = Nothing
        Me.grfPrincipal.CorBorda = System.Drawing.Color.Black
        Me.grfPrincipal.CorEscala = System.Drawing.Color.DimGray
        Me.grfPrincipal.CorFundo = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grfPrincipal.CorGrafico1 = System.Drawing.Color.Green
        Me.grfPrincipal.CorGrafico2 = System.Drawing.Color.Red
        Me.grfPrincipal.Frequencia = Nothing
        Me.grfPrincipal.FrequenciaNome = Nothing
        Me.grfPrincipal.Location = New System.Drawing.Point(270, 3)
        Me.grfPrincipal.Mostrar = 0
        Me.grfPrincipal.Name = "grfPrincipal"
        Me.grfPrincipal.PorcentagemBateria = Nothing
        Me.grfPrincipal.PorcentagemBateriaNome = Nothing
        Me.grfPrincipal.Size = New System.Drawing.Size(420, 220)
        Me.grfPrincipal.TabIndex = 0
        Me.grfPrincipal.Temperatura = Nothing
        Me.grfPrincipal.TemperaturaNome = Nothing
        Me.grfPrincipal.TensaoEntrada = Nothing
        Me.grfPrincipal.TensaoEntradaNome = Nothing
        Me.grfPrincipal.TensaoSaida = Nothing
        Me.grfPrincipal.TensaoSaidaNome = Nothing
        '
        'txtPortaSMTP
        '
        Me.txtPortaSMTP.Location = New System.Drawing.Point(122, 104)
        Me.txtPortaSMTP.MaxLength = 32767
        Me.txtPortaSMTP.Name = "txtPortaSMTP"
        Me.txtPortaSMTP.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPortaSMTP.Size = New System.Drawing.Size(143, 24)
        Me.txtPortaSMTP.TabIndex = 43
        Me.txtPortaSMTP.Valor = 0
        '
        'chkAutenticacao
        '
        Me.chkAutenticacao.Caption = "Servidor requer autenticação"
        Me.chkAutenticacao.Checked = False
        Me.chkAutenticacao.Location = New System.Drawing.Point(6, 126)
        Me.chkAutenticacao.Name = "chkAutenticacao"
        Me.chkAutenticacao.Size = New System.Drawing.Size(199, 21)
        Me.chkAutenticacao.TabIndex = 38
        '
        'txtSenha
        '
        Me.txtSenha.AutoSize = True
        Me.txtSenha.Location = New System.Drawing.Point(123, 169)
        Me.txtSenha.MaxLength = 32767
        Me.txtSenha.Name = "txtSenha"
        Me.txtSenha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSenha.Size = New System.Drawing.Size(144, 20)
        Me.txtSenha.TabIndex = 42
        '
        'txtConta
        '
        Me.txtConta.AutoSize = True
        Me.txtConta.Location = New System.Drawing.Point(123, 148)
        Me.txtConta.MaxLength = 32767
        Me.txtConta.Name = "txtConta"
        Me.txtConta.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtConta.Size = New System.Drawing.Size(144, 20)
        Me.txtConta.TabIndex = 40
        '
        'txtServidorSMTP
        '
        Me.txtServidorSMTP.AutoSize = True
        Me.txtServidorSMTP.Location = New System.Drawing.Point(123, 83)
        Me.txtServidorSMTP.MaxLength = 32767
        Me.txtServidorSMTP.Name = "txtServidorSMTP"
        Me.txtServidorSMTP.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtServidorSMTP.Size = New System.Drawing.Size(144, 20)
        Me.txtServidorSMTP.TabIndex = 35
        '
        'txtCabecalho
        '
        Me.txtCabecalho.AutoSize = True
        Me.txtCabecalho.Location = New System.Drawing.Point(123, 62)
        Me.txtCabecalho.MaxLength = 32767
        Me.txtCabecalho.Name = "txtCabecalho"
        Me.txtCabecalho.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCabecalho.Size = New System.Drawing.Size(144, 20)
        Me.txtCabecalho.TabIndex = 33
        '
        'txtDestinatario
        '
        Me.txtDestinatario.AutoSize = True
        Me.txtDestinatario.Location = New System.Drawing.Point(123, 41)
        Me.txtDestinatario.MaxLength = 32767
        Me.txtDestinatario.Name = "txtDestinatario"
        Me.txtDestinatario.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDestinatario.Size = New System.Drawing.Size(144, 20)
        Me.txtDestinatario.TabIndex = 31
        '
        'txtRemetente
        '
        Me.txtRemetente.AutoSize = True
        Me.txtRemetente.Location = New System.Drawing.Point(123, 20)
        Me.txtRemetente.MaxLength = 32767
        Me.txtRemetente.Name = "txtRemetente"
        Me.txtRemetente.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRemetente.Size = New System.Drawing.Size(144, 20)
        Me.txtRemetente.TabIndex = 29
        '
        'txtComputador
        '
        Me.txtComputador.AutoSize = True
        Me.txtComputador.Location = New System.Drawing.Point(362, 263)
        Me.txtComputador.MaxLength = 32767
        Me.txtComputador.Name = "txtComputador"
        Me.txtComputador.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtComputador.Size = New System.Drawing.Size(91, 20)
        Me.txtComputador.TabIndex = 19
        '
        'chkEnviarMensagens
        '
        Me.chkEnviarMensagens.Caption = "Ativar o envio de mensagens pela rede"
        Me.chkEnviarMensagens.Checked = False
        Me.chkEnviarMensagens.Location = New System.Drawing.Point(161, 223)
        Me.chkEnviarMensagens.Name = "chkEnviarMensagens"
        Me.chkEnviarMensagens.Size = New System.Drawing.Size(270, 29)
        Me.chkEnviarMensagens.TabIndex = 17
        '
        'chkAtivarEmail
        '
        Me.chkAtivarEmail.Caption = "Ativar o envio de e-mail"
        Me.chkAtivarEmail.Checked = False
        Me.chkAtivarEmail.Location = New System.Drawing.Point(161, 207)
        Me.chkAtivarEmail.Name = "chkAtivarEmail"
        Me.chkAtivarEmail.Size = New System.Drawing.Size(270, 15)
        Me.chkAtivarEmail.TabIndex = 16
        '
        'chkAutoIniciar
        '
        Me.chkAutoIniciar.Caption = "Iniciar o Power NT automaticamente"
        Me.chkAutoIniciar.Checked = False
        Me.chkAutoIniciar.Location = New System.Drawing.Point(161, 184)
        Me.chkAutoIniciar.Name = "chkAutoIniciar"
        Me.chkAutoIniciar.Size = New System.Drawing.Size(270, 15)
        Me.chkAutoIniciar.TabIndex = 15
        '
        'chkDesligarNobreak
        '
        Me.chkDesligarNobreak.Caption = "Desligar o Nobreak automaticamente após o desligamento do Windows"
        Me.chkDesligarNobreak.Checked = False
        Me.chkDesligarNobreak.Location = New System.Drawing.Point(161, 148)
        Me.chkDesligarNobreak.Name = "chkDesligarNobreak"
        Me.chkDesligarNobreak.Size = New System.Drawing.Size(270, 39)
        Me.chkDesligarNobreak.TabIndex = 14
        '
        'txtDeslNobreak
        '
        Me.txtDeslNobreak.Location = New System.Drawing.Point(347, 118)
        Me.txtDeslNobreak.MaxLength = 32767
        Me.txtDeslNobreak.Name = "txtDeslNobreak"
        Me.txtDeslNobreak.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDeslNobreak.Size = New System.Drawing.Size(32, 24)
        Me.txtDeslNobreak.TabIndex = 13
        Me.txtDeslNobreak.Valor = 0
        '
        'txtDeslBateriaBaixaSeg
        '
        Me.txtDeslBateriaBaixaSeg.Location = New System.Drawing.Point(393, 94)
        Me.txtDeslBateriaBaixaSeg.MaxLength = 32767
        Me.txtDeslBateriaBaixaSeg.Name = "txtDeslBateriaBaixaSeg"
        Me.txtDeslBateriaBaixaSeg.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDeslBateriaBaixaSeg.Size = New System.Drawing.Size(32, 24)
        Me.txtDeslBateriaBaixaSeg.TabIndex = 11
        Me.txtDeslBateriaBaixaSeg.Valor = 0
        '
        'txtDeslBateriaBaixaMin
        '
        Me.txtDeslBateriaBaixaMin.Location = New System.Drawing.Point(347, 94)
        Me.txtDeslBateriaBaixaMin.MaxLength = 32767
        Me.txtDeslBateriaBaixaMin.Name = "txtDeslBateriaBaixaMin"
        Me.txtDeslBateriaBaixaMin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDeslBateriaBaixaMin.Size = New System.Drawing.Size(32, 24)
        Me.txtDeslBateriaBaixaMin.TabIndex = 10
        Me.txtDeslBateriaBaixaMin.Valor = 0
        '
        'txtDeslFalhaRedeMin
        '
        Me.txtDeslFalhaRedeMin.Location = New System.Drawing.Point(393, 70)
        Me.txtDeslFalhaRedeMin.MaxLength = 32767
        Me.txtDeslFalhaRedeMin.Name = "txtDeslFalhaRedeMin"
        Me.txtDeslFalhaRedeMin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDeslFalhaRedeMin.Size = New System.Drawing.Size(32, 24)
        Me.txtDeslFalhaRedeMin.TabIndex = 8
        Me.txtDeslFalhaRedeMin.Valor = 0
        '
        'txtDeslFalhaRedeH
        '
        Me.txtDeslFalhaRedeH.Location = New System.Drawing.Point(347, 70)
        Me.txtDeslFalhaRedeH.MaxLength = 32767
        Me.txtDeslFalhaRedeH.Name = "txtDeslFalhaRedeH"
        Me.txtDeslFalhaRedeH.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDeslFalhaRedeH.Size = New System.Drawing.Size(32, 24)
        Me.txtDeslFalhaRedeH.TabIndex = 7
        Me.txtDeslFalhaRedeH.Valor = 0
        '
        'txtPortaSerial
        '
        Me.txtPortaSerial.Location = New System.Drawing.Point(347, 46)
        Me.txtPortaSerial.MaxLength = 32767
        Me.txtPortaSerial.Name = "txtPortaSerial"
        Me.txtPortaSerial.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPortaSerial.Size = New System.Drawing.Size(32, 24)
        Me.txtPortaSerial.TabIndex = 5
        Me.txtPortaSerial.Valor = 0
        '
        'frmInterface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(904, 480)
        Me.Controls.Add(Me.stbPrincipal)
        Me.Controls.Add(Me.tlbPrincipal)
        Me.Controls.Add(Me.pnlRelatorios)
        Me.Controls.Add(Me.pnlMedidores)
        Me.Controls.Add(Me.pnlMensagens)
        Me.Controls.Add(Me.pnlGraficos)
        Me.Controls.Add(Me.pnlComandos)
        Me.Controls.Add(Me.pnlConfiguracoes)
        Me.Controls.Add(Me.pnlStatus)
        Me.Controls.Add(Me.labRelatorioErro)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmInterface"
        Me.Text = "Power NT"
        Me.pnlMensagens.ResumeLayout(False)
        Me.pnlMensagens.PerformLayout()
        Me.pnlConfiguracoes.ResumeLayout(False)
        Me.pnlConfiguracoes.PerformLayout()
        Me.grpConfigEmail.ResumeLayout(False)
        Me.grpConfigEmail.PerformLayout()
        Me.grpIdioma.ResumeLayout(False)
        Me.grpIdioma.PerformLayout()
        Me.grpHibernarDesligar.ResumeLayout(False)
        Me.grpHibernarDesligar.PerformLayout()
        Me.grpTipoComunicacao.ResumeLayout(False)
        Me.grpTipoComunicacao.PerformLayout()
        Me.pnlRelatorios.ResumeLayout(False)
        CType(Me.grdRelatorio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFiltroRelatorio.ResumeLayout(False)
        Me.grpFiltroRelatorio.PerformLayout()
        Me.pnlComandos.ResumeLayout(False)
        Me.grpBeep.ResumeLayout(False)
        Me.grpTestes.ResumeLayout(False)
        Me.grpTestes.PerformLayout()
        CType(Me.nudTestarNMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStatus.ResumeLayout(False)
        Me.pnlStatus.PerformLayout()
        Me.pnlGraficos.ResumeLayout(False)
        Me.grpExibir.ResumeLayout(False)
        Me.grpExibir.PerformLayout()
        Me.pnlMedidores.ResumeLayout(False)
        CType(Me.pnlConectado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMensagemRede, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlMensagemBateria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlTempoDesligamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
