<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedSettings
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
        Me.LoopGB = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ltBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.kpBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.kiBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.kdBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.kgBox = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.DitherCmdSrc = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ditherFBox = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ditherABox = New System.Windows.Forms.TextBox
        Me.LoopGB.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'LoopGB
        '
        Me.LoopGB.Controls.Add(Me.Label1)
        Me.LoopGB.Controls.Add(Me.ltBox)
        Me.LoopGB.Controls.Add(Me.Label2)
        Me.LoopGB.Controls.Add(Me.kpBox)
        Me.LoopGB.Controls.Add(Me.Label3)
        Me.LoopGB.Controls.Add(Me.kiBox)
        Me.LoopGB.Controls.Add(Me.Label4)
        Me.LoopGB.Controls.Add(Me.kdBox)
        Me.LoopGB.Controls.Add(Me.Label5)
        Me.LoopGB.Controls.Add(Me.kgBox)
        Me.LoopGB.Location = New System.Drawing.Point(12, 12)
        Me.LoopGB.Name = "LoopGB"
        Me.LoopGB.Size = New System.Drawing.Size(260, 155)
        Me.LoopGB.TabIndex = 0
        Me.LoopGB.TabStop = False
        Me.LoopGB.Text = "Current Control Loop"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Kt"
        '
        'ltBox
        '
        Me.ltBox.Location = New System.Drawing.Point(100, 20)
        Me.ltBox.Name = "ltBox"
        Me.ltBox.ReadOnly = True
        Me.ltBox.Size = New System.Drawing.Size(150, 20)
        Me.ltBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Kp"
        '
        'kpBox
        '
        Me.kpBox.Location = New System.Drawing.Point(100, 46)
        Me.kpBox.Name = "kpBox"
        Me.kpBox.ReadOnly = True
        Me.kpBox.Size = New System.Drawing.Size(150, 20)
        Me.kpBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Ki"
        '
        'kiBox
        '
        Me.kiBox.Location = New System.Drawing.Point(100, 72)
        Me.kiBox.Name = "kiBox"
        Me.kiBox.ReadOnly = True
        Me.kiBox.Size = New System.Drawing.Size(150, 20)
        Me.kiBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Kd"
        '
        'kdBox
        '
        Me.kdBox.Location = New System.Drawing.Point(100, 98)
        Me.kdBox.Name = "kdBox"
        Me.kdBox.ReadOnly = True
        Me.kdBox.Size = New System.Drawing.Size(150, 20)
        Me.kdBox.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Kg"
        '
        'kgBox
        '
        Me.kgBox.Location = New System.Drawing.Point(100, 124)
        Me.kgBox.Name = "kgBox"
        Me.kgBox.ReadOnly = True
        Me.kgBox.Size = New System.Drawing.Size(150, 20)
        Me.kgBox.TabIndex = 9
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.DitherCmdSrc)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.ditherFBox)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.ditherABox)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 173)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(260, 102)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dither"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Dither"
        '
        'DitherCmdSrc
        '
        Me.DitherCmdSrc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DitherCmdSrc.Enabled = False
        Me.DitherCmdSrc.FormattingEnabled = True
        Me.DitherCmdSrc.Items.AddRange(New Object() {"Off", "On"})
        Me.DitherCmdSrc.Location = New System.Drawing.Point(100, 20)
        Me.DitherCmdSrc.Name = "DitherCmdSrc"
        Me.DitherCmdSrc.Size = New System.Drawing.Size(150, 21)
        Me.DitherCmdSrc.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Frequency (Hz)"
        '
        'ditherFBox
        '
        Me.ditherFBox.Location = New System.Drawing.Point(100, 47)
        Me.ditherFBox.Name = "ditherFBox"
        Me.ditherFBox.ReadOnly = True
        Me.ditherFBox.Size = New System.Drawing.Size(150, 20)
        Me.ditherFBox.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Amplitude"
        '
        'ditherABox
        '
        Me.ditherABox.Location = New System.Drawing.Point(100, 73)
        Me.ditherABox.Name = "ditherABox"
        Me.ditherABox.ReadOnly = True
        Me.ditherABox.Size = New System.Drawing.Size(150, 20)
        Me.ditherABox.TabIndex = 5
        '
        'AdvancedSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 287)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.LoopGB)
        Me.Name = "AdvancedSettings"
        Me.Text = "Advanced Settings"
        Me.LoopGB.ResumeLayout(False)
        Me.LoopGB.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LoopGB As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ltBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents kpBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents kiBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents kdBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents kgBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DitherCmdSrc As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ditherFBox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ditherABox As System.Windows.Forms.TextBox

End Class
