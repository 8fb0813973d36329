''' <summary>
''' Wraps an inner text box for hour:minute entry, putting a colon after the first two digits as
''' they are typed. When focus leaves, it clears anything that is not a valid 24-hour time. Key
''' presses filter input down to digits and Backspace, and also record the last key so the mask can
''' skip the colon while deleting. The control re-raises its own parameterless TextChanged and
''' LostFocus events after its formatting and validation have run, so hosts see the final text.
''' </summary>
Public Class ctrTextBoxHora

    ''' <summary>
    ''' Last key code, read by the text-change handler to tell Backspace from digit entry.
    ''' </summary>
    Dim UltimaTecla As Integer
    Public Delegate Sub TextChangedEventHandler()
    Public Event TextChanged As TextChangedEventHandler
    Public Delegate Sub LostFocusEventHandler()
    Public Event LostFocus As LostFocusEventHandler

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Dim Texto As String
        Dim SelectionStart As Integer
        'Formatando a Usando Mascara
        Texto = SoNum(TextBox1.Text)
        If TextBox1.SelectionStart > -1 Then
            SelectionStart = TextBox1.SelectionStart

        Else
            SelectionStart = 0

        End If
        ' At most four digits form a time. For example, "123" becomes "12:3" and "1230" becomes
        ' "12:30".
        Select Case Len(Texto)
            Case 1
                TextBox1.Text = SoNum(Texto)
                SelectionStart = SelectionStart + 1
            Case 2
                TextBox1.Text = Mid(Texto, 1, 2) & IIf(UltimaTecla <> Keys.Back, ":", "")
                SelectionStart = SelectionStart + 1
            Case 3
                TextBox1.Text = Mid(Texto, 1, 2) & ":" & Mid(Texto, 3, Len(SoNum(Texto)) - 2)
                SelectionStart = SelectionStart + 1
            Case 4
                TextBox1.Text = Mid(Texto, 1, 2) & ":" & Mid(Texto, 3, 2)
                SelectionStart = SelectionStart + 1

        End Select

        TextBox1.SelectionStart = SelectionStart
        TextBox1.SelectionLength = 0
        ' Raised after the mask and caret are applied, so listeners see the formatted text.
        RaiseEvent TextChanged()

    End Sub


    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Code 8 is Backspace. Every other non-digit key is dropped before it reaches the box.
        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) And Asc(e.KeyChar) <> 8 Then e.Handled = True

        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
        UltimaTecla = Asc(e.KeyChar)
    End Sub


    Private Function SoNum(ByVal Texto As String) As String
        Dim x As Integer
        Dim Saida As String
        For x = 1 To Len(Texto)
            If Asc(Mid(Texto, x, 1)) >= 48 And Asc(Mid(Texto, x, 1)) <= 57 Then
                Saida = Saida & Mid(Texto, x, 1)
            End If
        Next
        SoNum = Saida

    End Function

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
            ' Val stops reading at the colon, so "12:30" gives 12.
            Valor = Val(TextBox1.Text)
        End Get
        Set(ByVal value As Long)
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

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        ' Only the full five-character "HH:MM" shape survives. For example, "25:00" is cleared
        ' because 25 exceeds 23, and "12:75" is cleared because 75 exceeds 59.
        If Len(TextBox1.Text) <> 5 Then
            TextBox1.Text = ""
        ElseIf Val(Microsoft.VisualBasic.Left(TextBox1.Text, 2)) > 23 Then
            TextBox1.Text = ""
        ElseIf Val(Microsoft.VisualBasic.Right(TextBox1.Text, 2)) > 59 Then
            TextBox1.Text = ""

        End If
        RaiseEvent LostFocus()
    End Sub
End Class
