Public Class USBTerm

    ''' <summary>
    ''' Starts with the raw replies of the last settings read.
    ''' </summary>
    Private Sub USBTerm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ReplyText.Text = P805Main.readResponse
    End Sub

    ''' <summary>
    ''' Sends the typed text as it stands, so the user ends it with "*", and shows whatever came
    ''' back within 100 bytes. A reply shorter than that ends in a read timeout, so cmdSuccess is put
    ''' back to 0 for the main window's handlers, which send nothing otherwise.
    ''' </summary>
    Private Sub SendButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendButton.Click
        Dim cbuffer() As Byte = System.Text.Encoding.ASCII.GetBytes(CommandText.Text)

        P805Main.NumbytesRead = 0
        P805Main.SendUSBCommand(cbuffer, cbuffer.Length, 100)

        If P805Main.NumbytesRead > 0 Then
            ReplyText.Text = System.Text.Encoding.ASCII.GetString(P805Main.rbuffer, 0, P805Main.NumbytesRead)
        Else
            ReplyText.Text = "Device Error"
        End If
        P805Main.cmdSuccess = 0
    End Sub
End Class
