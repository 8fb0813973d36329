''' <summary>
''' Stores the language picked by radio button in the shared IdiomaPortugues1Spanol2English3 value
''' (1, 2 or 3), then closes.
''' </summary>
Public Class frmPerguntaIdioma

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' When no button is checked, the shared value keeps whatever it held before.
        If rbtPortugues.Checked = True Then
            IdiomaPortugues1Spanol2English3 = 1
        End If
        If rbtEspanol.Checked = True Then
            IdiomaPortugues1Spanol2English3 = 2
        End If
        If rbtEnglish.Checked = True Then
            IdiomaPortugues1Spanol2English3 = 3
        End If
        Me.Close()
    End Sub
End Class
