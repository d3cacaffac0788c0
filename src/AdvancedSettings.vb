Public Class AdvancedSettings

    ''' <summary>
    ''' Shows the control loop values from readK3 and the dither settings from readK7 each time the
    ''' window is shown.
    ''' </summary>
    Private Sub AdvancedSettings_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            ltBox.Text = P805Main.lt
            kpBox.Text = P805Main.kp
            kiBox.Text = P805Main.ki
            kdBox.Text = P805Main.kd
            kgBox.Text = P805Main.kg
            ' -1 (forced on) is not an item, so it selects nothing.
            DitherCmdSrc.SelectedIndex = P805Main.ditherEn
            ditherFBox.Text = P805Main.ditherF
            ditherABox.Text = P805Main.ditherA
        End If
    End Sub

    ''' <summary>
    ''' P805Main sets GroupBox4 and DitherCmdSrc from the PWM frequency whether or not this window is
    ''' open, so closing it only hides it and keeps what P805Main set.
    ''' </summary>
    Private Sub AdvancedSettings_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
