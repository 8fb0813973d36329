<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMonitor))
        Me.pbxInicializacao = New System.Windows.Forms.PictureBox()
        Me.tmrInicializacao = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPrincipal = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLeSerial = New System.Windows.Forms.Timer(Me.components)
        Me.nfiPrincipal = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuSystemTray = New System.Windows.Forms.ContextMenu()
        Me.mnuMedidores = New System.Windows.Forms.MenuItem()
        Me.mnuConfiguracoes = New System.Windows.Forms.MenuItem()
        Me.mnuEncerrar = New System.Windows.Forms.MenuItem()
        Me.imlNotify = New System.Windows.Forms.ImageList(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.serPrincipal = New System.IO.Ports.SerialPort(Me.components)
        CType(Me.pbxInicializacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxInicializacao
        '
        Me.pbxInicializacao.Image = CType(resources.GetObject("pbxInicializacao.Image"), System.Drawing.Image)
        Me.pbxInicializacao.Location = New System.Drawing.Point(0, 0)
        Me.pbxInicializacao.Name = "pbxInicializacao"
        Me.pbxInicializacao.Size = New System.Drawing.Size(533, 300)
        Me.pbxInicializacao.TabIndex = 1
        Me.pbxInicializacao.TabStop = False
        '
        'tmrInicializacao
        '
        Me.tmrInicializacao.Interval = 3000
        '
        'tmrPrincipal
        '
        Me.tmrPrincipal.Interval = 1000
        '
        'tmrLeSerial
        '
        Me.tmrLeSerial.Interval = 300
        '
        'nfiPrincipal
        '
        Me.nfiPrincipal.Icon = CType(resources.GetObject("nfiPrincipal.Icon"), System.Drawing.Icon)
        Me.nfiPrincipal.Text = "Power NT"
        Me.nfiPrincipal.Visible = True
        '
        'mnuSystemTray
        '
        Me.mnuSystemTray.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMedidores, Me.mnuConfiguracoes, Me.mnuEncerrar})
        '
        'mnuMedidores
        '
        Me.mnuMedidores.Index = 0
        Me.mnuMedidores.Text = "Medidores"
        '
        'mnuConfiguracoes
        '
        Me.mnuConfiguracoes.Index = 1
        Me.mnuConfiguracoes.Text = "Configurações"
        '
        'mnuEncerrar
        '
        Me.mnuEncerrar.Index = 2
        Me.mnuEncerrar.Text = "Encerrar Power NT"
        '
        'imlNotify
        '
        Me.imlNotify.ImageStream = CType(resources.GetObject("imlNotify.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlNotify.TransparentColor = System.Drawing.Color.Transparent
        Me.imlNotify.Images.SetKeyName(0, "icoNotifyNaoConectado.ico")
        Me.imlNotify.Images.SetKeyName(1, "icoNotifyNormal.ico")
        Me.imlNotify.Images.SetKeyName(2, "icoNotifyFalha.ico")
        '
        'serPrincipal
        '
        Me.serPrincipal.ReadTimeout = 200
        '
        'frmMonitor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(533, 300)
        Me.Controls.Add(Me.pbxInicializacao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMonitor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PowerNT"
        Me.TopMost = True
        CType(Me.pbxInicializacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbxInicializacao As System.Windows.Forms.PictureBox
    Friend WithEvents tmrInicializacao As System.Windows.Forms.Timer
    Friend WithEvents tmrPrincipal As System.Windows.Forms.Timer
    Friend WithEvents tmrLeSerial As System.Windows.Forms.Timer
    Friend WithEvents nfiPrincipal As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuSystemTray As System.Windows.Forms.ContextMenu
    Friend WithEvents imlNotify As System.Windows.Forms.ImageList
    Friend WithEvents mnuMedidores As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConfiguracoes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEncerrar As System.Windows.Forms.MenuItem
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents serPrincipal As System.IO.Ports.SerialPort
End Class
