<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopUpMensagem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPopUpMensagem))
        Me.picPopUp = New System.Windows.Forms.PictureBox()
        Me.tmrPopUpMensagem = New System.Windows.Forms.Timer(Me.components)
        Me.imlLumini = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrPopUpMensagem1 = New System.Windows.Forms.Timer(Me.components)
        Me.labMensagem = New System.Windows.Forms.Label()
        CType(Me.picPopUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picPopUp
        '
        Me.picPopUp.Location = New System.Drawing.Point(29, 48)
        Me.picPopUp.Name = "picPopUp"
        Me.picPopUp.Size = New System.Drawing.Size(100, 70)
        Me.picPopUp.TabIndex = 0
        Me.picPopUp.TabStop = False
        '
        'tmrPopUpMensagem
        '
        Me.tmrPopUpMensagem.Interval = 20
        '
        'imlLumini
        '
        Me.imlLumini.ImageStream = CType(resources.GetObject("imlLumini.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlLumini.TransparentColor = System.Drawing.Color.White
        Me.imlLumini.Images.SetKeyName(0, "vazio.bmp")
        Me.imlLumini.Images.SetKeyName(1, "ComunicacaoOk.bmp")
        Me.imlLumini.Images.SetKeyName(2, "FalhaComunicacao.bmp")
        Me.imlLumini.Images.SetKeyName(3, "RedeOk.bmp")
        Me.imlLumini.Images.SetKeyName(4, "FalhaRede.bmp")
        Me.imlLumini.Images.SetKeyName(5, "BateriaBaixa.bmp")
        Me.imlLumini.Images.SetKeyName(6, "TesteEmProgresso.bmp")
        Me.imlLumini.Images.SetKeyName(7, "TesteOk.bmp")
        Me.imlLumini.Images.SetKeyName(8, "Desligar.bmp")
        '
        'tmrPopUpMensagem1
        '
        Me.tmrPopUpMensagem1.Interval = 5000
        '
        'labMensagem
        '
        Me.labMensagem.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labMensagem.Location = New System.Drawing.Point(0, 8)
        Me.labMensagem.Name = "labMensagem"
        Me.labMensagem.Size = New System.Drawing.Size(160, 32)
        Me.labMensagem.TabIndex = 1
        Me.labMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPopUpMensagem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(154, 116)
        Me.ControlBox = False
        Me.Controls.Add(Me.labMensagem)
        Me.Controls.Add(Me.picPopUp)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(170, 150)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(168, 143)
        Me.Name = "frmPopUpMensagem"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Power NT"
        CType(Me.picPopUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picPopUp As System.Windows.Forms.PictureBox
    Friend WithEvents tmrPopUpMensagem As System.Windows.Forms.Timer
    Friend WithEvents imlLumini As System.Windows.Forms.ImageList
    Friend WithEvents tmrPopUpMensagem1 As System.Windows.Forms.Timer
    Friend WithEvents labMensagem As System.Windows.Forms.Label
End Class
