''' <summary>
''' Fills its five boxes on load from values P805Main holds, so they show what the last read stored.
''' </summary>
Public Class Ramp

    Private Sub Ramp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rmpdcBox.Text = P805Main.rmpdc
        rampiBox.Text = P805Main.rampi
        dcmaxBox.Text = P805Main.dcmax
        dcminBox.Text = P805Main.dcmin
        dcxchBox.Text = P805Main.dcxch
    End Sub
End Class
