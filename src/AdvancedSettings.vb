Public Class AdvancedSettings

    ''' <summary>
    ''' Shows the control loop values from readK3 and the dither settings from readK7. GroupBox4's
    ''' enabled state is set by P805Main from the PWM frequency.
    ''' </summary>
    Private Sub AdvancedSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ltBox.Text = P805Main.lt
        kpBox.Text = P805Main.kp
        kiBox.Text = P805Main.ki
        kdBox.Text = P805Main.kd
        kgBox.Text = P805Main.kg
        ' -1 (forced on) is not an item, so it selects nothing.
        DitherCmdSrc.SelectedIndex = P805Main.ditherEn
        ditherFBox.Text = P805Main.ditherF
        ditherABox.Text = P805Main.ditherA
    End Sub
End Class
