''' <summary>
''' Fills the About window on load from the assembly's title, version, company and description, and
''' closes it when OK is clicked.
''' </summary>
Public Class AboutBox1

    ''' <summary>
    ''' Shows the assembly properties that P805ControlV12.vbproj sets.
    ''' </summary>
    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.Title
        LabelProductName.Text = My.Application.Info.Title
        ' Version.ToString() gives all four parts of the assembly version, for example 1.0.0.0.
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString()
        LabelCompanyName.Text = My.Application.Info.CompanyName
        TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
