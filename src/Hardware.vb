''' <summary>
''' Lets the user switch the device's analog and enable outputs and read or save its configuration.
''' Each button calls one routine and shows the text it returns in hwStatus. Load opens the
''' connection and FormClosed releases it, so the button handlers run between those two events.
''' </summary>
Public Class Hardware

    ''' <summary>
    ''' p805Module opens its own handle on the device while this window is open.
    ''' </summary>
    Private Sub Hardware_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        hwStatus.Text = ConnectP805()
    End Sub

    Private Sub AnalogOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalogOff.Click
        hwStatus.Text = SetAnalogOff()
    End Sub

    Private Sub AnalogOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalogOn.Click
        hwStatus.Text = SetAnalogOn()
    End Sub

    Private Sub EnableOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableOff.Click
        ' EnableOff and EnableOn share SetAnalogP805, passing 0 for off and 1 for on.
        hwStatus.Text = SetAnalogP805(0)
    End Sub

    Private Sub EnableOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableOn.Click
        hwStatus.Text = SetAnalogP805(1)
    End Sub

    Private Sub ReadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadButton.Click
        hwStatus.Text = ReadConfiguration()
    End Sub

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        hwStatus.Text = SaveConfiguration()
    End Sub

    Private Sub Hardware_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CloseDevice()
    End Sub
End Class
