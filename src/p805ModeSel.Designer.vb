<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class P805ModeSel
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
        Me.ccSelect = New System.Windows.Forms.Button
        Me.phSelect = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ccSelect
        '
        Me.ccSelect.Location = New System.Drawing.Point(39, 44)
        Me.ccSelect.Name = "ccSelect"
        Me.ccSelect.Size = New System.Drawing.Size(75, 65)
        Me.ccSelect.TabIndex = 0
        Me.ccSelect.Text = "Constant Current"
        Me.ccSelect.UseVisualStyleBackColor = True
        '
        'phSelect
        '
        Me.phSelect.Location = New System.Drawing.Point(150, 44)
        Me.phSelect.Name = "phSelect"
        Me.phSelect.Size = New System.Drawing.Size(75, 65)
        Me.phSelect.TabIndex = 1
        Me.phSelect.Text = "Peak and Hold"
        Me.phSelect.UseVisualStyleBackColor = True
        '
        'P805ModeSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(266, 147)
        Me.Controls.Add(Me.phSelect)
        Me.Controls.Add(Me.ccSelect)
        Me.Name = "P805ModeSel"
        Me.Text = "PWMC805 Mode Select"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ccSelect As System.Windows.Forms.Button
    Friend WithEvents phSelect As System.Windows.Forms.Button

End Class
