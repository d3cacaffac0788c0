<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class USBTerm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.CommandText = New System.Windows.Forms.TextBox
        Me.SendButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.ReplyText = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Command"
        '
        'CommandText
        '
        Me.CommandText.Location = New System.Drawing.Point(72, 12)
        Me.CommandText.Name = "CommandText"
        Me.CommandText.Size = New System.Drawing.Size(219, 20)
        Me.CommandText.TabIndex = 1
        '
        'SendButton
        '
        Me.SendButton.Location = New System.Drawing.Point(297, 10)
        Me.SendButton.Name = "SendButton"
        Me.SendButton.Size = New System.Drawing.Size(75, 23)
        Me.SendButton.TabIndex = 2
        Me.SendButton.Text = "Send"
        Me.SendButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Reply"
        '
        'ReplyText
        '
        Me.ReplyText.Location = New System.Drawing.Point(15, 57)
        Me.ReplyText.Multiline = True
        Me.ReplyText.Name = "ReplyText"
        Me.ReplyText.ReadOnly = True
        Me.ReplyText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ReplyText.Size = New System.Drawing.Size(357, 192)
        Me.ReplyText.TabIndex = 4
        '
        'USBTerm
        '
        Me.AcceptButton = Me.SendButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 261)
        Me.Controls.Add(Me.ReplyText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SendButton)
        Me.Controls.Add(Me.CommandText)
        Me.Controls.Add(Me.Label1)
        Me.Name = "USBTerm"
        Me.Text = "Command Interface"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CommandText As System.Windows.Forms.TextBox
    Friend WithEvents SendButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ReplyText As System.Windows.Forms.TextBox

End Class
