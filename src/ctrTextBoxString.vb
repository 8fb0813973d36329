''' <summary>
''' Box whose value is read and written as text.
''' </summary>
Public Class ctrTextBoxString

    Public Delegate Sub TextChangedEventHandler()
    Public Event TextChanged As TextChangedEventHandler

    ''' <summary>
    ''' Passes each change of the inner box on to this control's own TextChanged, which carries no
    ''' sender or arguments.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        RaiseEvent TextChanged()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter moves focus to the next control as Tab would; marking the key handled keeps the
        ' inner box from acting on it.
        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reads and writes the inner box, so setting Text from code also raises TextChanged through
    ''' the handler above.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Text = TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    Public Property MaxLength() As Long
        Get
            MaxLength = TextBox1.MaxLength
        End Get
        Set(ByVal value As Long)
            TextBox1.MaxLength = value
        End Set
    End Property

    Public Property PasswordChar() As String
        Get
            PasswordChar = TextBox1.PasswordChar
        End Get
        Set(ByVal value As String)
            TextBox1.PasswordChar = value
        End Set
    End Property

End Class
