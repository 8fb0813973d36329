<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrTextBoxData
     Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.txtData = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtData
        '
        Me.txtData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtData.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtData.Location = New System.Drawing.Point(0, 0)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(90, 20)
        Me.txtData.TabIndex = 0
        '
        'ctrTextBoxData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtData)
        Me.Name = "ctrTextBoxData"
        Me.Size = New System.Drawing.Size(90, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtData As System.Windows.Forms.TextBox

End Class
