<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Hardware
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
        Me.hwStatus = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.AnalogOff = New System.Windows.Forms.Button
        Me.AnalogOn = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.EnableOff = New System.Windows.Forms.Button
        Me.EnableOn = New System.Windows.Forms.Button
        Me.ReadButton = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Status"
        '
        'hwStatus
        '
        Me.hwStatus.Location = New System.Drawing.Point(72, 12)
        Me.hwStatus.Name = "hwStatus"
        Me.hwStatus.ReadOnly = True
        Me.hwStatus.Size = New System.Drawing.Size(200, 20)
        Me.hwStatus.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.AnalogOff)
        Me.GroupBox1.Controls.Add(Me.AnalogOn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 55)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ENL/IN2 Analog Input"
        '
        'AnalogOff
        '
        Me.AnalogOff.Location = New System.Drawing.Point(6, 19)
        Me.AnalogOff.Name = "AnalogOff"
        Me.AnalogOff.Size = New System.Drawing.Size(75, 23)
        Me.AnalogOff.TabIndex = 0
        Me.AnalogOff.Text = "Off"
        Me.AnalogOff.UseVisualStyleBackColor = True
        '
        'AnalogOn
        '
        Me.AnalogOn.Location = New System.Drawing.Point(87, 19)
        Me.AnalogOn.Name = "AnalogOn"
        Me.AnalogOn.Size = New System.Drawing.Size(75, 23)
        Me.AnalogOn.TabIndex = 1
        Me.AnalogOn.Text = "On"
        Me.AnalogOn.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(450, 120)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(88, 34)
        Me.SaveButton.TabIndex = 5
        Me.SaveButton.Text = "Save Configuration"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.EnableOff)
        Me.GroupBox2.Controls.Add(Me.EnableOn)
        Me.GroupBox2.Location = New System.Drawing.Point(278, 44)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(260, 55)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ENL/IN2 Enable Input"
        '
        'EnableOff
        '
        Me.EnableOff.Location = New System.Drawing.Point(6, 19)
        Me.EnableOff.Name = "EnableOff"
        Me.EnableOff.Size = New System.Drawing.Size(75, 23)
        Me.EnableOff.TabIndex = 0
        Me.EnableOff.Text = "Off"
        Me.EnableOff.UseVisualStyleBackColor = True
        '
        'EnableOn
        '
        Me.EnableOn.Location = New System.Drawing.Point(87, 19)
        Me.EnableOn.Name = "EnableOn"
        Me.EnableOn.Size = New System.Drawing.Size(75, 23)
        Me.EnableOn.TabIndex = 1
        Me.EnableOn.Text = "On"
        Me.EnableOn.UseVisualStyleBackColor = True
        '
        'ReadButton
        '
        Me.ReadButton.Location = New System.Drawing.Point(356, 120)
        Me.ReadButton.Name = "ReadButton"
        Me.ReadButton.Size = New System.Drawing.Size(88, 34)
        Me.ReadButton.TabIndex = 4
        Me.ReadButton.Text = "Read Configuration"
        Me.ReadButton.UseVisualStyleBackColor = True
        '
        'Hardware
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 166)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ReadButton)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.hwStatus)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Hardware"
        Me.Text = "Hardware"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents hwStatus As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents AnalogOff As System.Windows.Forms.Button
    Friend WithEvents AnalogOn As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents EnableOff As System.Windows.Forms.Button
    Friend WithEvents EnableOn As System.Windows.Forms.Button
    Friend WithEvents ReadButton As System.Windows.Forms.Button

End Class
