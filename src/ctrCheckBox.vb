''' <summary>
''' Wraps the inner CheckBox1 so forms can set its text through either Text or Caption and its
''' checked state through Checked, and re-raises its CheckedChanged and KeyPress as events without
''' arguments.
''' </summary>
Public Class ctrCheckBox
    Public Event CheckedChanged()
    Public Event KeyPress()

    Public Overrides Property Text As String
        Get
            Return CheckBox1.Text
        End Get
        Set(value As String)
            CheckBox1.Text = value
        End Set
    End Property


    Public Property Caption As String
        Get
            Return CheckBox1.Text
        End Get
        Set(value As String)
            Me.CheckBox1.Text = value
        End Set
    End Property

    Public Property Checked As Boolean
        Get
            Return CheckBox1.Checked
        End Get
        Set(value As Boolean)
            CheckBox1.Checked = value
        End Set
    End Property

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        RaiseEvent CheckedChanged()
    End Sub

    Private Sub CheckBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CheckBox1.KeyPress

        ' Enter (character 13, the value of Keys.Enter) is consumed and replaced by a Tab
        ' keystroke so focus moves on. KeyPress is still raised afterwards for every key, Enter
        ' included.
        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

        RaiseEvent KeyPress()
    End Sub
End Class
