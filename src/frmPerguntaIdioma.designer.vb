<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPerguntaIdioma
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbtPortugues = New System.Windows.Forms.RadioButton()
        Me.rbtEspanol = New System.Windows.Forms.RadioButton()
        Me.rbtEnglish = New System.Windows.Forms.RadioButton()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(89, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Selecione o idioma"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(84, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Seleccione el idioma"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(84, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Select the language"
        '
        'rbtPortugues
        '
        Me.rbtPortugues.AutoSize = True
        Me.rbtPortugues.Location = New System.Drawing.Point(105, 59)
        Me.rbtPortugues.Name = "rbtPortugues"
        Me.rbtPortugues.Size = New System.Drawing.Size(82, 17)
        Me.rbtPortugues.TabIndex = 3
        Me.rbtPortugues.TabStop = True
        Me.rbtPortugues.Text = "Português"
        Me.rbtPortugues.UseVisualStyleBackColor = True
        '
        'rbtEspanol
        '
        Me.rbtEspanol.AutoSize = True
        Me.rbtEspanol.Location = New System.Drawing.Point(105, 82)
        Me.rbtEspanol.Name = "rbtEspanol"
        Me.rbtEspanol.Size = New System.Drawing.Size(69, 17)
        Me.rbtEspanol.TabIndex = 4
        Me.rbtEspanol.TabStop = True
        Me.rbtEspanol.Text = "Español"
        Me.rbtEspanol.UseVisualStyleBackColor = True
        '
        'rbtEnglish
        '
        Me.rbtEnglish.AutoSize = True
        Me.rbtEnglish.Location = New System.Drawing.Point(105, 105)
        Me.rbtEnglish.Name = "rbtEnglish"
        Me.rbtEnglish.Size = New System.Drawing.Size(65, 17)
        Me.rbtEnglish.TabIndex = 5
        Me.rbtEnglish.TabStop = True
        Me.rbtEnglish.Text = "English"
        Me.rbtEnglish.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(96, 136)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(100, 25)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'frmPerguntaIdioma
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(292, 166)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.rbtEnglish)
        Me.Controls.Add(Me.rbtEspanol)
        Me.Controls.Add(Me.rbtPortugues)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.Name = "frmPerguntaIdioma"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPerguntaIdioma"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rbtPortugues As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEspanol As System.Windows.Forms.RadioButton
    Friend WithEvents rbtEnglish As System.Windows.Forms.RadioButton
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
