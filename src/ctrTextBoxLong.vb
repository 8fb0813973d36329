''' <summary>
''' Wraps an inner text box that accepts only digit keys and Backspace, and turns Enter into a Tab
''' to the next control. It re-raises the inner box's TextChanged and LostFocus as parameterless
''' events of its own. Valor reads and writes the content as a whole number.
''' </summary>
Public Class ctrTextBoxLong

    Public Delegate Sub TextChangedEventHandler()
    Public Event TextChanged As TextChangedEventHandler
    Public Delegate Sub LostFocusEventHandler()
    Public Event LostFocus As LostFocusEventHandler

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Forwards every change of the inner box's text to users of this control.
        RaiseEvent TextChanged()
    End Sub


    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        ' Passes the inner box's loss of focus on to users of this control.
        RaiseEvent LostFocus()
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Code 8 is Backspace. Other non-digit keys are marked handled so they never reach the
        ' box.
        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) And Asc(e.KeyChar) <> 8 Then e.Handled = True

        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub


    Public Overrides Property Text() As String
        Get
            Text = TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property

    Public Property Valor() As Long
        Get
            ' Val reads leading digits, so an empty box gives 0.
            Valor = Val(TextBox1.Text)
        End Get
        Set(ByVal value As Long)
            ' Str puts a leading space before non-negative numbers, which Trim removes.
            TextBox1.Text = Trim(Str(value))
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
