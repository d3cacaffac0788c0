''' <summary>
''' Mode selection form whose two buttons do the same thing: each shows P805Main and hides this
''' form.
''' </summary>
Public Class P805ModeSel

    Private Sub ccSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ccSelect.Click
        P805Main.Show()
        Me.Hide()
    End Sub

    Private Sub phSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles phSelect.Click
        P805Main.Show()
        Me.Hide()
    End Sub
End Class
