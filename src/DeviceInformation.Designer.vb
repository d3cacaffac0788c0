<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceInformation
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
        Me.modelBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.serialBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.hwVersionBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.swVersionBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.analogTypeBox = New System.Windows.Forms.TextBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Model"
        '
        'modelBox
        '
        Me.modelBox.Location = New System.Drawing.Point(120, 12)
        Me.modelBox.Name = "modelBox"
        Me.modelBox.ReadOnly = True
        Me.modelBox.Size = New System.Drawing.Size(150, 20)
        Me.modelBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Serial Number"
        '
        'serialBox
        '
        Me.serialBox.Location = New System.Drawing.Point(120, 38)
        Me.serialBox.Name = "serialBox"
        Me.serialBox.ReadOnly = True
        Me.serialBox.Size = New System.Drawing.Size(150, 20)
        Me.serialBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Hardware Version"
        '
        'hwVersionBox
        '
        Me.hwVersionBox.Location = New System.Drawing.Point(120, 64)
        Me.hwVersionBox.Name = "hwVersionBox"
        Me.hwVersionBox.ReadOnly = True
        Me.hwVersionBox.Size = New System.Drawing.Size(150, 20)
        Me.hwVersionBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Software Version"
        '
        'swVersionBox
        '
        Me.swVersionBox.Location = New System.Drawing.Point(120, 90)
        Me.swVersionBox.Name = "swVersionBox"
        Me.swVersionBox.ReadOnly = True
        Me.swVersionBox.Size = New System.Drawing.Size(150, 20)
        Me.swVersionBox.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Analog Input"
        '
        'analogTypeBox
        '
        Me.analogTypeBox.Location = New System.Drawing.Point(120, 116)
        Me.analogTypeBox.Name = "analogTypeBox"
        Me.analogTypeBox.ReadOnly = True
        Me.analogTypeBox.Size = New System.Drawing.Size(150, 20)
        Me.analogTypeBox.TabIndex = 9
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(195, 151)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 10
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'DeviceInformation
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 186)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.analogTypeBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.swVersionBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.hwVersionBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.serialBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.modelBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "DeviceInformation"
        Me.Text = "Device Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents modelBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents serialBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents hwVersionBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents swVersionBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents analogTypeBox As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button

End Class
