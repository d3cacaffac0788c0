<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class P805Main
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConnectStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeviceInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpModeStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CycleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RampToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DocumentationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MessageCenter = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SaveButton = New System.Windows.Forms.Button
        Me.CcurrentGB = New System.Windows.Forms.GroupBox
        Me.ccSetptSrc = New System.Windows.Forms.ComboBox
        Me.ccEnableSet = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.ccCSSet = New System.Windows.Forms.Button
        Me.ccCurrentSetpoint = New System.Windows.Forms.NumericUpDown
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ccFrqSet = New System.Windows.Forms.Button
        Me.ccFrequency = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.ManualGB = New System.Windows.Forms.GroupBox
        Me.mDCmdSrc = New System.Windows.Forms.ComboBox
        Me.mOutAct = New System.Windows.Forms.ComboBox
        Me.mDutyRes = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.mEnableSet = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.mDutySet = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.mDuty = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.HzRange = New System.Windows.Forms.ComboBox
        Me.mFrqSet = New System.Windows.Forms.Button
        Me.mFrequency = New System.Windows.Forms.NumericUpDown
        Me.PhGB = New System.Windows.Forms.GroupBox
        Me.peakTORng = New System.Windows.Forms.ComboBox
        Me.setPeakFactor = New System.Windows.Forms.Button
        Me.peakFactor = New System.Windows.Forms.NumericUpDown
        Me.Label23 = New System.Windows.Forms.Label
        Me.TDutySetButton = New System.Windows.Forms.Button
        Me.TFreqSetButton = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.TDuty = New System.Windows.Forms.NumericUpDown
        Me.TFrequency = New System.Windows.Forms.NumericUpDown
        Me.Label22 = New System.Windows.Forms.Label
        Me.TrigTiming = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.hCmdSrc = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.phHoldDutySet = New System.Windows.Forms.Button
        Me.phHoldCSet = New System.Windows.Forms.Button
        Me.peakTimeoutSet = New System.Windows.Forms.Button
        Me.peakCurrentSet = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.phHoldDuty = New System.Windows.Forms.NumericUpDown
        Me.phHoldCurrent = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.peakTimeout = New System.Windows.Forms.NumericUpDown
        Me.peakCurrent = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.phFSet = New System.Windows.Forms.Button
        Me.phFrequency = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.ModeSetting = New System.Windows.Forms.TextBox
        Me.ReadButton = New System.Windows.Forms.Button
        Me.CommandInterfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.CcurrentGB.SuspendLayout()
        CType(Me.ccCurrentSetpoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ccFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ManualGB.SuspendLayout()
        CType(Me.mDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PhGB.SuspendLayout()
        CType(Me.peakFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phHoldDuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phHoldCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.peakTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.peakCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgramToolStripMenuItem, Me.CycleToolStripMenuItem, Me.RampToolStripMenuItem, Me.HWToolStripMenuItem, Me.CommandInterfaceToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(816, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ProgramToolStripMenuItem
        '
        Me.ProgramToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectStripMenuItem, Me.DeviceInformationToolStripMenuItem, Me.OpModeStripMenuItem, Me.AdvancedToolStripMenuItem, Me.DisconnectToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ProgramToolStripMenuItem.Name = "ProgramToolStripMenuItem"
        Me.ProgramToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ProgramToolStripMenuItem.Text = "Program"
        '
        'ConnectStripMenuItem
        '
        Me.ConnectStripMenuItem.Name = "ConnectStripMenuItem"
        Me.ConnectStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ConnectStripMenuItem.Text = "Connect"
        '
        'DeviceInformationToolStripMenuItem
        '
        Me.DeviceInformationToolStripMenuItem.Name = "DeviceInformationToolStripMenuItem"
        Me.DeviceInformationToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.DeviceInformationToolStripMenuItem.Text = "Device Information"
        '
        'OpModeStripMenuItem
        '
        Me.OpModeStripMenuItem.Name = "OpModeStripMenuItem"
        Me.OpModeStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.OpModeStripMenuItem.Text = "Operation Mode"
        '
        'AdvancedToolStripMenuItem
        '
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        Me.AdvancedToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.AdvancedToolStripMenuItem.Text = "Advanced Settings"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.DisconnectToolStripMenuItem.Text = "Disconnect"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'CycleToolStripMenuItem
        '
        Me.CycleToolStripMenuItem.Name = "CycleToolStripMenuItem"
        Me.CycleToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.CycleToolStripMenuItem.Text = "Cycle"
        '
        'RampToolStripMenuItem
        '
        Me.RampToolStripMenuItem.Name = "RampToolStripMenuItem"
        Me.RampToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.RampToolStripMenuItem.Text = "Ramp"
        '
        'HWToolStripMenuItem
        '
        Me.HWToolStripMenuItem.Name = "HWToolStripMenuItem"
        Me.HWToolStripMenuItem.Size = New System.Drawing.Size(70, 20)
        Me.HWToolStripMenuItem.Text = "Hardware"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentationToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'DocumentationToolStripMenuItem
        '
        Me.DocumentationToolStripMenuItem.Name = "DocumentationToolStripMenuItem"
        Me.DocumentationToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.DocumentationToolStripMenuItem.Text = "Documentation"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'MessageCenter
        '
        Me.MessageCenter.Location = New System.Drawing.Point(213, 347)
        Me.MessageCenter.Multiline = True
        Me.MessageCenter.Name = "MessageCenter"
        Me.MessageCenter.ReadOnly = True
        Me.MessageCenter.Size = New System.Drawing.Size(222, 44)
        Me.MessageCenter.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(210, 331)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Status"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(444, 360)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(88, 34)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "Save Configuration"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CcurrentGB
        '
        Me.CcurrentGB.Controls.Add(Me.ccSetptSrc)
        Me.CcurrentGB.Controls.Add(Me.ccEnableSet)
        Me.CcurrentGB.Controls.Add(Me.Label17)
        Me.CcurrentGB.Controls.Add(Me.ccCSSet)
        Me.CcurrentGB.Controls.Add(Me.ccCurrentSetpoint)
        Me.CcurrentGB.Controls.Add(Me.Label16)
        Me.CcurrentGB.Controls.Add(Me.Label2)
        Me.CcurrentGB.Controls.Add(Me.Label10)
        Me.CcurrentGB.Controls.Add(Me.ccFrqSet)
        Me.CcurrentGB.Controls.Add(Me.ccFrequency)
        Me.CcurrentGB.Location = New System.Drawing.Point(12, 39)
        Me.CcurrentGB.Name = "CcurrentGB"
        Me.CcurrentGB.Size = New System.Drawing.Size(260, 275)
        Me.CcurrentGB.TabIndex = 8
        Me.CcurrentGB.TabStop = False
        Me.CcurrentGB.Text = "Proportional Control"
        '
        'ccSetptSrc
        '
        Me.ccSetptSrc.FormattingEnabled = True
        Me.ccSetptSrc.Items.AddRange(New Object() {"USB", "Analog"})
        Me.ccSetptSrc.Location = New System.Drawing.Point(117, 125)
        Me.ccSetptSrc.Name = "ccSetptSrc"
        Me.ccSetptSrc.Size = New System.Drawing.Size(121, 21)
        Me.ccSetptSrc.TabIndex = 23
        '
        'ccEnableSet
        '
        Me.ccEnableSet.FormattingEnabled = True
        Me.ccEnableSet.Items.AddRange(New Object() {"Disabled", "Enabled"})
        Me.ccEnableSet.Location = New System.Drawing.Point(117, 177)
        Me.ccEnableSet.Name = "ccEnableSet"
        Me.ccEnableSet.Size = New System.Drawing.Size(121, 21)
        Me.ccEnableSet.TabIndex = 22
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 180)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(81, 13)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "External Enable"
        '
        'ccCSSet
        '
        Me.ccCSSet.Location = New System.Drawing.Point(216, 75)
        Me.ccCSSet.Name = "ccCSSet"
        Me.ccCSSet.Size = New System.Drawing.Size(35, 23)
        Me.ccCSSet.TabIndex = 20
        Me.ccCSSet.Text = "Set"
        Me.ccCSSet.UseVisualStyleBackColor = True
        '
        'ccCurrentSetpoint
        '
        Me.ccCurrentSetpoint.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.ccCurrentSetpoint.Location = New System.Drawing.Point(117, 78)
        Me.ccCurrentSetpoint.Maximum = New Decimal(New Integer() {3500, 0, 0, 0})
        Me.ccCurrentSetpoint.Name = "ccCurrentSetpoint"
        Me.ccCurrentSetpoint.Size = New System.Drawing.Size(90, 20)
        Me.ccCurrentSetpoint.TabIndex = 19
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 80)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(107, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Current Setpoint (mA)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Setpoint Source"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(109, 13)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "PWM Frequency (Hz)"
        '
        'ccFrqSet
        '
        Me.ccFrqSet.Location = New System.Drawing.Point(216, 25)
        Me.ccFrqSet.Name = "ccFrqSet"
        Me.ccFrqSet.Size = New System.Drawing.Size(35, 23)
        Me.ccFrqSet.TabIndex = 8
        Me.ccFrqSet.Text = "Set"
        Me.ccFrqSet.UseVisualStyleBackColor = True
        '
        'ccFrequency
        '
        Me.ccFrequency.Location = New System.Drawing.Point(117, 28)
        Me.ccFrequency.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.ccFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ccFrequency.Name = "ccFrequency"
        Me.ccFrequency.Size = New System.Drawing.Size(90, 20)
        Me.ccFrequency.TabIndex = 7
        Me.ccFrequency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(59, 26)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Peak Timeout"
        '
        'ManualGB
        '
        Me.ManualGB.Controls.Add(Me.mDCmdSrc)
        Me.ManualGB.Controls.Add(Me.mOutAct)
        Me.ManualGB.Controls.Add(Me.mDutyRes)
        Me.ManualGB.Controls.Add(Me.Label9)
        Me.ManualGB.Controls.Add(Me.mEnableSet)
        Me.ManualGB.Controls.Add(Me.Label4)
        Me.ManualGB.Controls.Add(Me.Label8)
        Me.ManualGB.Controls.Add(Me.Label7)
        Me.ManualGB.Controls.Add(Me.Label6)
        Me.ManualGB.Controls.Add(Me.mDutySet)
        Me.ManualGB.Controls.Add(Me.Label5)
        Me.ManualGB.Controls.Add(Me.mDuty)
        Me.ManualGB.Controls.Add(Me.Label3)
        Me.ManualGB.Controls.Add(Me.HzRange)
        Me.ManualGB.Controls.Add(Me.mFrqSet)
        Me.ManualGB.Controls.Add(Me.mFrequency)
        Me.ManualGB.Location = New System.Drawing.Point(278, 39)
        Me.ManualGB.Name = "ManualGB"
        Me.ManualGB.Size = New System.Drawing.Size(260, 275)
        Me.ManualGB.TabIndex = 9
        Me.ManualGB.TabStop = False
        Me.ManualGB.Text = "Manual"
        '
        'mDCmdSrc
        '
        Me.mDCmdSrc.FormattingEnabled = True
        Me.mDCmdSrc.Items.AddRange(New Object() {"USB", "Analog"})
        Me.mDCmdSrc.Location = New System.Drawing.Point(113, 197)
        Me.mDCmdSrc.Name = "mDCmdSrc"
        Me.mDCmdSrc.Size = New System.Drawing.Size(121, 21)
        Me.mDCmdSrc.TabIndex = 17
        '
        'mOutAct
        '
        Me.mOutAct.FormattingEnabled = True
        Me.mOutAct.Items.AddRange(New Object() {"Normal", "Reverse Acting"})
        Me.mOutAct.Location = New System.Drawing.Point(113, 157)
        Me.mOutAct.Name = "mOutAct"
        Me.mOutAct.Size = New System.Drawing.Size(121, 21)
        Me.mOutAct.TabIndex = 16
        '
        'mDutyRes
        '
        Me.mDutyRes.FormattingEnabled = True
        Me.mDutyRes.Items.AddRange(New Object() {"1%", "0.5%", "0.2%"})
        Me.mDutyRes.Location = New System.Drawing.Point(113, 112)
        Me.mDutyRes.Name = "mDutyRes"
        Me.mDutyRes.Size = New System.Drawing.Size(121, 21)
        Me.mDutyRes.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 200)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 33)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Duty Cycle Command Source"
        '
        'mEnableSet
        '
        Me.mEnableSet.FormattingEnabled = True
        Me.mEnableSet.Items.AddRange(New Object() {"Disabled", "Enabled"})
        Me.mEnableSet.Location = New System.Drawing.Point(113, 237)
        Me.mEnableSet.Name = "mEnableSet"
        Me.mEnableSet.Size = New System.Drawing.Size(121, 21)
        Me.mEnableSet.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "External Enable"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Output Action"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Duty Resolution (%)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(177, 71)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "%"
        '
        'mDutySet
        '
        Me.mDutySet.Location = New System.Drawing.Point(219, 67)
        Me.mDutySet.Name = "mDutySet"
        Me.mDutySet.Size = New System.Drawing.Size(35, 23)
        Me.mDutySet.TabIndex = 7
        Me.mDutySet.Text = "Set"
        Me.mDutySet.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Duty"
        '
        'mDuty
        '
        Me.mDuty.DecimalPlaces = 1
        Me.mDuty.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.mDuty.Location = New System.Drawing.Point(74, 67)
        Me.mDuty.Name = "mDuty"
        Me.mDuty.Size = New System.Drawing.Size(83, 20)
        Me.mDuty.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(11, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 35)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "PWM Frequency"
        '
        'HzRange
        '
        Me.HzRange.FormattingEnabled = True
        Me.HzRange.Items.AddRange(New Object() {"Hz", "mHz"})
        Me.HzRange.Location = New System.Drawing.Point(163, 24)
        Me.HzRange.Name = "HzRange"
        Me.HzRange.Size = New System.Drawing.Size(50, 21)
        Me.HzRange.TabIndex = 6
        '
        'mFrqSet
        '
        Me.mFrqSet.Location = New System.Drawing.Point(219, 22)
        Me.mFrqSet.Name = "mFrqSet"
        Me.mFrqSet.Size = New System.Drawing.Size(35, 23)
        Me.mFrqSet.TabIndex = 1
        Me.mFrqSet.Text = "Set"
        Me.mFrqSet.UseVisualStyleBackColor = True
        '
        'mFrequency
        '
        Me.mFrequency.Location = New System.Drawing.Point(74, 24)
        Me.mFrequency.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.mFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.mFrequency.Name = "mFrequency"
        Me.mFrequency.Size = New System.Drawing.Size(83, 20)
        Me.mFrequency.TabIndex = 0
        Me.mFrequency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'PhGB
        '
        Me.PhGB.Controls.Add(Me.peakTORng)
        Me.PhGB.Controls.Add(Me.setPeakFactor)
        Me.PhGB.Controls.Add(Me.peakFactor)
        Me.PhGB.Controls.Add(Me.Label23)
        Me.PhGB.Controls.Add(Me.TDutySetButton)
        Me.PhGB.Controls.Add(Me.TFreqSetButton)
        Me.PhGB.Controls.Add(Me.Label21)
        Me.PhGB.Controls.Add(Me.TDuty)
        Me.PhGB.Controls.Add(Me.TFrequency)
        Me.PhGB.Controls.Add(Me.Label22)
        Me.PhGB.Controls.Add(Me.Label13)
        Me.PhGB.Controls.Add(Me.TrigTiming)
        Me.PhGB.Controls.Add(Me.Label20)
        Me.PhGB.Controls.Add(Me.hCmdSrc)
        Me.PhGB.Controls.Add(Me.Label19)
        Me.PhGB.Controls.Add(Me.phHoldDutySet)
        Me.PhGB.Controls.Add(Me.phHoldCSet)
        Me.PhGB.Controls.Add(Me.peakTimeoutSet)
        Me.PhGB.Controls.Add(Me.peakCurrentSet)
        Me.PhGB.Controls.Add(Me.Label12)
        Me.PhGB.Controls.Add(Me.phHoldDuty)
        Me.PhGB.Controls.Add(Me.phHoldCurrent)
        Me.PhGB.Controls.Add(Me.Label15)
        Me.PhGB.Controls.Add(Me.peakTimeout)
        Me.PhGB.Controls.Add(Me.peakCurrent)
        Me.PhGB.Controls.Add(Me.Label14)
        Me.PhGB.Controls.Add(Me.Label11)
        Me.PhGB.Controls.Add(Me.phFSet)
        Me.PhGB.Controls.Add(Me.phFrequency)
        Me.PhGB.Location = New System.Drawing.Point(544, 39)
        Me.PhGB.Name = "PhGB"
        Me.PhGB.Size = New System.Drawing.Size(260, 355)
        Me.PhGB.TabIndex = 9
        Me.PhGB.TabStop = False
        Me.PhGB.Text = "Peak and Hold"
        '
        'peakTORng
        '
        Me.peakTORng.FormattingEnabled = True
        Me.peakTORng.Items.AddRange(New Object() {"usec", "msec"})
        Me.peakTORng.Location = New System.Drawing.Point(58, 88)
        Me.peakTORng.Name = "peakTORng"
        Me.peakTORng.Size = New System.Drawing.Size(48, 21)
        Me.peakTORng.TabIndex = 41
        '
        'setPeakFactor
        '
        Me.setPeakFactor.Location = New System.Drawing.Point(219, 54)
        Me.setPeakFactor.Name = "setPeakFactor"
        Me.setPeakFactor.Size = New System.Drawing.Size(35, 23)
        Me.setPeakFactor.TabIndex = 40
        Me.setPeakFactor.Text = "Set"
        Me.setPeakFactor.UseVisualStyleBackColor = True
        '
        'peakFactor
        '
        Me.peakFactor.Location = New System.Drawing.Point(117, 56)
        Me.peakFactor.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.peakFactor.Name = "peakFactor"
        Me.peakFactor.Size = New System.Drawing.Size(90, 20)
        Me.peakFactor.TabIndex = 39
        Me.peakFactor.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 60)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(82, 13)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "Peak Factor (%)"
        '
        'TDutySetButton
        '
        Me.TDutySetButton.Location = New System.Drawing.Point(219, 310)
        Me.TDutySetButton.Name = "TDutySetButton"
        Me.TDutySetButton.Size = New System.Drawing.Size(35, 23)
        Me.TDutySetButton.TabIndex = 37
        Me.TDutySetButton.Text = "Set"
        Me.TDutySetButton.UseVisualStyleBackColor = True
        '
        'TFreqSetButton
        '
        Me.TFreqSetButton.Location = New System.Drawing.Point(219, 278)
        Me.TFreqSetButton.Name = "TFreqSetButton"
        Me.TFreqSetButton.Size = New System.Drawing.Size(35, 23)
        Me.TFreqSetButton.TabIndex = 36
        Me.TFreqSetButton.Text = "Set"
        Me.TFreqSetButton.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 319)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(82, 13)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "Trigger Duty (%)"
        '
        'TDuty
        '
        Me.TDuty.Location = New System.Drawing.Point(117, 312)
        Me.TDuty.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.TDuty.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TDuty.Name = "TDuty"
        Me.TDuty.Size = New System.Drawing.Size(90, 20)
        Me.TDuty.TabIndex = 34
        Me.TDuty.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'TFrequency
        '
        Me.TFrequency.Location = New System.Drawing.Point(117, 280)
        Me.TFrequency.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.TFrequency.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TFrequency.Name = "TFrequency"
        Me.TFrequency.Size = New System.Drawing.Size(90, 20)
        Me.TFrequency.TabIndex = 33
        Me.TFrequency.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(9, 278)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 28)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Trigger Frequency (Hz)"
        '
        'TrigTiming
        '
        Me.TrigTiming.FormattingEnabled = True
        Me.TrigTiming.Items.AddRange(New Object() {"External Signal", "Self-Timed"})
        Me.TrigTiming.Location = New System.Drawing.Point(117, 248)
        Me.TrigTiming.Name = "TrigTiming"
        Me.TrigTiming.Size = New System.Drawing.Size(121, 21)
        Me.TrigTiming.TabIndex = 31
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 250)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(74, 13)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "Trigger Timing"
        '
        'hCmdSrc
        '
        Me.hCmdSrc.FormattingEnabled = True
        Me.hCmdSrc.Items.AddRange(New Object() {"USB", "Analog"})
        Me.hCmdSrc.Location = New System.Drawing.Point(117, 216)
        Me.hCmdSrc.Name = "hCmdSrc"
        Me.hCmdSrc.Size = New System.Drawing.Size(121, 21)
        Me.hCmdSrc.TabIndex = 29
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 218)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 13)
        Me.Label19.TabIndex = 28
        Me.Label19.Text = "Hold Source"
        '
        'phHoldDutySet
        '
        Me.phHoldDutySet.Location = New System.Drawing.Point(219, 182)
        Me.phHoldDutySet.Name = "phHoldDutySet"
        Me.phHoldDutySet.Size = New System.Drawing.Size(35, 23)
        Me.phHoldDutySet.TabIndex = 27
        Me.phHoldDutySet.Text = "Set"
        Me.phHoldDutySet.UseVisualStyleBackColor = True
        '
        'phHoldCSet
        '
        Me.phHoldCSet.Location = New System.Drawing.Point(219, 150)
        Me.phHoldCSet.Name = "phHoldCSet"
        Me.phHoldCSet.Size = New System.Drawing.Size(35, 23)
        Me.phHoldCSet.TabIndex = 26
        Me.phHoldCSet.Text = "Set"
        Me.phHoldCSet.UseVisualStyleBackColor = True
        '
        'peakTimeoutSet
        '
        Me.peakTimeoutSet.Location = New System.Drawing.Point(219, 86)
        Me.peakTimeoutSet.Name = "peakTimeoutSet"
        Me.peakTimeoutSet.Size = New System.Drawing.Size(35, 23)
        Me.peakTimeoutSet.TabIndex = 25
        Me.peakTimeoutSet.Text = "Set"
        Me.peakTimeoutSet.UseVisualStyleBackColor = True
        '
        'peakCurrentSet
        '
        Me.peakCurrentSet.Location = New System.Drawing.Point(219, 22)
        Me.peakCurrentSet.Name = "peakCurrentSet"
        Me.peakCurrentSet.Size = New System.Drawing.Size(35, 23)
        Me.peakCurrentSet.TabIndex = 24
        Me.peakCurrentSet.Text = "Set"
        Me.peakCurrentSet.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 186)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Hold Duty Cycle (%)"
        '
        'phHoldDuty
        '
        Me.phHoldDuty.DecimalPlaces = 1
        Me.phHoldDuty.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.phHoldDuty.Location = New System.Drawing.Point(117, 184)
        Me.phHoldDuty.Name = "phHoldDuty"
        Me.phHoldDuty.Size = New System.Drawing.Size(90, 20)
        Me.phHoldDuty.TabIndex = 22
        '
        'phHoldCurrent
        '
        Me.phHoldCurrent.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.phHoldCurrent.Location = New System.Drawing.Point(117, 152)
        Me.phHoldCurrent.Maximum = New Decimal(New Integer() {3500, 0, 0, 0})
        Me.phHoldCurrent.Name = "phHoldCurrent"
        Me.phHoldCurrent.Size = New System.Drawing.Size(90, 20)
        Me.phHoldCurrent.TabIndex = 21
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 156)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "Hold Current (mA)"
        '
        'peakTimeout
        '
        Me.peakTimeout.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.peakTimeout.Location = New System.Drawing.Point(117, 88)
        Me.peakTimeout.Maximum = New Decimal(New Integer() {25000, 0, 0, 0})
        Me.peakTimeout.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.peakTimeout.Name = "peakTimeout"
        Me.peakTimeout.Size = New System.Drawing.Size(90, 20)
        Me.peakTimeout.TabIndex = 18
        Me.peakTimeout.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'peakCurrent
        '
        Me.peakCurrent.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.peakCurrent.Location = New System.Drawing.Point(117, 24)
        Me.peakCurrent.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.peakCurrent.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.peakCurrent.Name = "peakCurrent"
        Me.peakCurrent.Size = New System.Drawing.Size(90, 20)
        Me.peakCurrent.TabIndex = 17
        Me.peakCurrent.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(93, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Peak Current (mA)"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 118)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 31)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Hold PWM Frequency (Hz)"
        '
        'phFSet
        '
        Me.phFSet.Location = New System.Drawing.Point(219, 118)
        Me.phFSet.Name = "phFSet"
        Me.phFSet.Size = New System.Drawing.Size(35, 23)
        Me.phFSet.TabIndex = 12
        Me.phFSet.Text = "Set"
        Me.phFSet.UseVisualStyleBackColor = True
        '
        'phFrequency
        '
        Me.phFrequency.Location = New System.Drawing.Point(117, 120)
        Me.phFrequency.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.phFrequency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.phFrequency.Name = "phFrequency"
        Me.phFrequency.Size = New System.Drawing.Size(90, 20)
        Me.phFrequency.TabIndex = 11
        Me.phFrequency.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(18, 331)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 13)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Mode Setting"
        '
        'ModeSetting
        '
        Me.ModeSetting.Location = New System.Drawing.Point(21, 347)
        Me.ModeSetting.Name = "ModeSetting"
        Me.ModeSetting.ReadOnly = True
        Me.ModeSetting.Size = New System.Drawing.Size(186, 20)
        Me.ModeSetting.TabIndex = 10
        '
        'ReadButton
        '
        Me.ReadButton.Location = New System.Drawing.Point(444, 320)
        Me.ReadButton.Name = "ReadButton"
        Me.ReadButton.Size = New System.Drawing.Size(88, 34)
        Me.ReadButton.TabIndex = 12
        Me.ReadButton.Text = "Read Current Settings"
        Me.ReadButton.UseVisualStyleBackColor = True
        '
        'CommandInterfaceToolStripMenuItem
        '
        Me.CommandInterfaceToolStripMenuItem.Name = "CommandInterfaceToolStripMenuItem"
        Me.CommandInterfaceToolStripMenuItem.Size = New System.Drawing.Size(125, 20)
        Me.CommandInterfaceToolStripMenuItem.Text = "Command Interface"
        '
        'P805Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(816, 411)
        Me.Controls.Add(Me.ReadButton)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.ModeSetting)
        Me.Controls.Add(Me.PhGB)
        Me.Controls.Add(Me.ManualGB)
        Me.Controls.Add(Me.CcurrentGB)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MessageCenter)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "P805Main"
        Me.Text = "PWMC 805 Control Application"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.CcurrentGB.ResumeLayout(False)
        Me.CcurrentGB.PerformLayout()
        CType(Me.ccCurrentSetpoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ccFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ManualGB.ResumeLayout(False)
        Me.ManualGB.PerformLayout()
        CType(Me.mDuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PhGB.ResumeLayout(False)
        Me.PhGB.PerformLayout()
        CType(Me.peakFactor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TDuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phHoldDuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phHoldCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.peakTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.peakCurrent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ProgramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeviceInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CycleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RampToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MessageCenter As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ConnectStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpModeStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CcurrentGB As System.Windows.Forms.GroupBox
    Friend WithEvents ManualGB As System.Windows.Forms.GroupBox
    Friend WithEvents PhGB As System.Windows.Forms.GroupBox
    Friend WithEvents mDuty As System.Windows.Forms.NumericUpDown
    Friend WithEvents mDutySet As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mEnableSet As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents HzRange As System.Windows.Forms.ComboBox
    Friend WithEvents mFrqSet As System.Windows.Forms.Button
    Friend WithEvents mFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents mDCmdSrc As System.Windows.Forms.ComboBox
    Friend WithEvents mOutAct As System.Windows.Forms.ComboBox
    Friend WithEvents mDutyRes As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ccFrqSet As System.Windows.Forms.Button
    Friend WithEvents ccFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents phFSet As System.Windows.Forms.Button
    Friend WithEvents phFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ccEnableSet As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ccCSSet As System.Windows.Forms.Button
    Friend WithEvents ccCurrentSetpoint As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents phHoldDutySet As System.Windows.Forms.Button
    Friend WithEvents phHoldCSet As System.Windows.Forms.Button
    Friend WithEvents peakTimeoutSet As System.Windows.Forms.Button
    Friend WithEvents peakCurrentSet As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents phHoldDuty As System.Windows.Forms.NumericUpDown
    Friend WithEvents phHoldCurrent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents peakTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents peakCurrent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ModeSetting As System.Windows.Forms.TextBox
    Friend WithEvents ccSetptSrc As System.Windows.Forms.ComboBox
    Friend WithEvents AdvancedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents hCmdSrc As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ReadButton As System.Windows.Forms.Button
    Friend WithEvents DisconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HWToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TDutySetButton As System.Windows.Forms.Button
    Friend WithEvents TFreqSetButton As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TDuty As System.Windows.Forms.NumericUpDown
    Friend WithEvents TFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TrigTiming As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents setPeakFactor As System.Windows.Forms.Button
    Friend WithEvents peakFactor As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents peakTORng As System.Windows.Forms.ComboBox
    Friend WithEvents CommandInterfaceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
