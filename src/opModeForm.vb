Public Class opModeForm

    ''' <summary>
    ''' The dialog is hidden, not closed, after each use, so the device's mode is selected every
    ''' time it is shown rather than only on Load.
    ''' </summary>
    Private Sub opModeForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If (Me.Visible And P805Main.newMode >= 0 And P805Main.newMode < ModeList.Items.Count) Then
            ModeList.SelectedIndex = P805Main.newMode
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        P805Main.newMode = ModeList.SelectedIndex
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
