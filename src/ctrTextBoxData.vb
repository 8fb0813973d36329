''' <summary>
''' Wraps an inner text box that builds a day/month/year mask around typed digits and checks the
''' result when focus leaves. Each key press records its character code, so the text-change handler
''' knows whether Backspace caused the change and can hold back the trailing slash. On losing focus,
''' a valid date is rewritten in a fixed layout and reported through DataCorreta, and anything else
''' is reported through DataErrada. Data gives the host the parsed value.
''' </summary>
Public Class ctrTextBoxData
    ''' <summary>
    ''' Character code of the last key pressed. KeyPress runs before the TextChanged it causes, so
    ''' the mask reads the key behind the edit.
    ''' </summary>
    Dim UltimaTecla As Integer
    Public Delegate Sub DataErradaEventHandler()
    Public Event DataErrada As DataErradaEventHandler
    Public Delegate Sub DataCorretaEventHandler()
    Public Event DataCorreta As DataCorretaEventHandler

    Private Sub txtData_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.TextChanged
        Dim Texto As String
        Dim SelectionStart As Integer
        'Formatando a Usando Mascara
        Texto = SoNum(txtData.Text)
        If txtData.SelectionStart > -1 Then
            SelectionStart = txtData.SelectionStart

        Else
            SelectionStart = 0

        End If
        ' The digit count picks the layout. For example, digits "1203" become "12/03/" after a
        ' digit key but "12/03" after Backspace, so the user can delete the slash.
        Select Case Len(Texto)
            Case 1
                txtData.Text = SoNum(Texto)
                SelectionStart = SelectionStart + 1
            Case 2
                txtData.Text = Mid(Texto, 1, 2) & IIf(UltimaTecla <> Keys.Back, "/", "")
                SelectionStart = SelectionStart + 1
            Case 3
                txtData.Text = Mid(Texto, 1, 2) & "/" & Mid(Texto, 3, Len(SoNum(Texto)) - 2)
                SelectionStart = SelectionStart + 1
            Case 4
                txtData.Text = Mid(Texto, 1, 2) & "/" & Mid(Texto, 3, 2) & IIf(UltimaTecla <> Keys.Back, "/", "")
                SelectionStart = SelectionStart + 1
            Case 5 To 8
                txtData.Text = Mid(Texto, 1, 2) & "/" & Mid(Texto, 3, 2) & "/" & Mid(Texto, 5, Len(Texto - 4))
                SelectionStart = SelectionStart + 1
        End Select

        ' Restores the caret after the rewrite, which would otherwise move it.
        txtData.SelectionStart = SelectionStart
        txtData.SelectionLength = 0
    End Sub

    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        ' Enter is turned into Tab so focus moves to the next control, and it is marked handled so
        ' no character reaches the box.
        If Asc(e.KeyChar) = Keys.Enter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
        UltimaTecla = Asc(e.KeyChar)
    End Sub

    Private Sub txtData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.LostFocus
        ' An empty box counts as valid, so the field may be left blank.
        If IsDate(txtData.Text) Or txtData.Text = "" Then
            If txtData.Text <> "" Then txtData.Text = Format(CDate(txtData.Text), "dd/MM/yyyy")
            RaiseEvent DataCorreta()
        Else
            RaiseEvent DataErrada()

        End If
    End Sub

    Private Sub txtData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Enter
        ' Selecting everything on entry lets the first typed digit replace the whole date.
        txtData.SelectionStart = 0
        txtData.SelectionLength = Len(txtData.Text)
    End Sub

    ''' <summary>
    ''' Returns only the characters with codes 48 to 57, the ASCII digits, in their original order.
    ''' </summary>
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
            Text = txtData.Text
        End Get
        Set(ByVal value As String)
            txtData.Text = value
        End Set
    End Property

    Public ReadOnly Property Data() As Date
        Get
            ' Text that is not a date yields the conversion of the string "0:0:0" instead of
            ' raising an error.
            If IsDate(txtData.Text) Then
                Data = txtData.Text
            Else
                Data = "0:0:0"
            End If
        End Get
    End Property

    Public Property Locked() As Boolean
        Get
            Locked = txtData.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            txtData.ReadOnly = value
        End Set
    End Property


End Class
