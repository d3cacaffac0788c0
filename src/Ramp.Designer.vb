<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ramp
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
        Me.rmpdcBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rampiBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.dcmaxBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dcminBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.dcxchBox = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ramp DC Increment"
        '
        'rmpdcBox
        '
        Me.rmpdcBox.Location = New System.Drawing.Point(150, 12)
        Me.rmpdcBox.Name = "rmpdcBox"
        Me.rmpdcBox.ReadOnly = True
        Me.rmpdcBox.Size = New System.Drawing.Size(120, 20)
        Me.rmpdcBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Ramp Current Increment"
        '
        'rampiBox
        '
        Me.rampiBox.Location = New System.Drawing.Point(150, 38)
        Me.rampiBox.Name = "rampiBox"
        Me.rampiBox.ReadOnly = True
        Me.rampiBox.Size = New System.Drawing.Size(120, 20)
        Me.rampiBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Duty Cycle Maximum"
        '
        'dcmaxBox
        '
        Me.dcmaxBox.Location = New System.Drawing.Point(150, 64)
        Me.dcmaxBox.Name = "dcmaxBox"
        Me.dcmaxBox.ReadOnly = True
        Me.dcmaxBox.Size = New System.Drawing.Size(120, 20)
        Me.dcmaxBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Duty Cycle Minimum"
        '
        'dcminBox
        '
        Me.dcminBox.Location = New System.Drawing.Point(150, 90)
        Me.dcminBox.Name = "dcminBox"
        Me.dcminBox.ReadOnly = True
        Me.dcminBox.Size = New System.Drawing.Size(120, 20)
        Me.dcminBox.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Duty Cycle Change"
        '
        'dcxchBox
        '
        Me.dcxchBox.Location = New System.Drawing.Point(150, 116)
        Me.dcxchBox.Name = "dcxchBox"
        Me.dcxchBox.ReadOnly = True
        Me.dcxchBox.Size = New System.Drawing.Size(120, 20)
        Me.dcxchBox.TabIndex = 9
        '
        'Ramp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 156)
        Me.Controls.Add(Me.dcxchBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dcminBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dcmaxBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.rampiBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.rmpdcBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Ramp"
        Me.Text = "Ramp"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rmpdcBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rampiBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dcmaxBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dcminBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dcxchBox As System.Windows.Forms.TextBox

End Class
