Public Class DeviceInformation

    ''' <summary>
    ''' Shows the identity that P805Main's Connect read from the device.
    ''' </summary>
    Private Sub DeviceInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modelBox.Text = P805Main.pNumber
        serialBox.Text = P805Main.sNumber
        hwVersionBox.Text = P805Main.hVersion
        swVersionBox.Text = P805Main.sVersion
        analogTypeBox.Text = P805Main.aType
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
