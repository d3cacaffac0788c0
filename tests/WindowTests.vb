''' <summary>
''' The windows that the main window's menus and the mode window open.
''' </summary>
Public Class WindowTests

    <Fact>
    Sub DeviceInformationShowsTheIdentityRead()
        ' The fake HardwareVersion is set before Connect, so the identity shown must come from
        ' what the device reports and not from a value fixed in the window.
        Run(Sub()
                SLABHIDtoUART.HardwareVersion = "02.06"
                Dim main = Connect(0)
                main.DeviceInformationToolStripMenuItem.PerformClick()
                Dim info = App.Forms.DeviceInformation
                Assert.Equal("805", info.modelBox.Text)
                Assert.Equal("02.06", info.hwVersionBox.Text)
                ' Serial and software versions are compared with the fake device's own values, so
                ' these checks keep passing if those defaults change.
                Assert.Equal(SLABHIDtoUART.SerialNumber, info.serialBox.Text)
                Assert.Equal(SLABHIDtoUART.SoftwareVersion, info.swVersionBox.Text)
                Assert.Equal("4 to 20mA", info.analogTypeBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub AdvancedSettingsShowsLoopAndDither()
        Run(Sub()
                ' KP and DF are set in the fake's Fixed table, while KQ and HZ go to its Settings
                ' table; each value is expected to reach a different control.
                SLABHIDtoUART.Fixed("KP") = 240
                SLABHIDtoUART.Fixed("DF") = 300
                SLABHIDtoUART.Settings("KQ") = 1
                SLABHIDtoUART.Settings("HZ") = 500
                Dim main = Connect(2)
                main.AdvancedToolStripMenuItem.PerformClick()
                Dim advanced = App.Forms.AdvancedSettings
                Assert.True(advanced.Visible)
                Assert.Equal("240", advanced.kpBox.Text)
                ' No loop-time value is set here, so "10" is what the window shows with the fake
                ' device's defaults.
                Assert.Equal("10", advanced.ltBox.Text)
                Assert.Equal("300", advanced.ditherFBox.Text)
                ' A KQ setting of 1 is expected to select item 1 of DitherCmdSrc.
                Assert.Equal(1, advanced.DitherCmdSrc.SelectedIndex)
                Assert.False(advanced.GroupBox4.Enabled)
                ' The window is closed and opened again to check that reopening it from the menu
                ' shows it again with the group still disabled.
                advanced.Close()
                main.AdvancedToolStripMenuItem.PerformClick()
                Assert.True(App.Forms.AdvancedSettings.Visible)
                Assert.False(App.Forms.AdvancedSettings.GroupBox4.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub RampShowsTheRampValuesRead()
        Run(Sub()
                SLABHIDtoUART.Fixed("DCMAX") = 4000
                SLABHIDtoUART.Fixed("DCX") = 75
                Dim main = Connect(0)
                main.RampToolStripMenuItem.PerformClick()
                Dim ramp = App.Forms.Ramp
                Assert.Equal("4000", ramp.dcmaxBox.Text)
                Assert.Equal("75", ramp.dcxchBox.Text)
                Assert.Equal("1", ramp.rmpdcBox.Text)
            End Sub)
    End Sub

    <Fact>
    Sub OperationModeSendsTheChosenMode()
        Run(Sub()
                Dim main = Connect(0)
                Dim dialog = App.Forms.opModeForm
                ' The -1 start value means a callback that never ran fails the check for index 0.
                Dim shownMode = -1
                ' The callback is registered before the menu click; it records the selection the
                ' dialog opens with, then chooses item 3 before OK is pressed.
                Answer(dialog, dialog.OK_Button, Sub()
                                                     shownMode = dialog.ModeList.SelectedIndex
                                                     dialog.ModeList.SelectedIndex = 3
                                                 End Sub)
                main.OpModeStripMenuItem.PerformClick()
                Assert.Equal(0, shownMode)
                ' Item 3 is expected to go out as KM, the index padded to four digits, then '*': 3
                ' becomes "KM0003*".
                Assert.Contains("KM0003*", SLABHIDtoUART.Received)
                Assert.Equal("Peak Current, Current Hold", main.ModeSetting.Text)
                Assert.True(main.PhGB.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub OperationModeCancelSendsNothing()
        Run(Sub()
                Dim main = Connect(0)
                ' The command count is taken before Cancel, so an equal count afterwards shows
                ' that cancelling sent nothing.
                Dim count = SLABHIDtoUART.Received.Count
                Dim dialog = App.Forms.opModeForm
                Answer(dialog, dialog.Cancel_Button)
                main.OpModeStripMenuItem.PerformClick()
                Assert.Equal(count, SLABHIDtoUART.Received.Count)
                ' "Manual" is the mode shown after Connect(0), and Cancel must leave it unchanged.
                Assert.Equal("Manual", main.ModeSetting.Text)
            End Sub)
    End Sub

    <Fact>
    Sub CommandInterfaceShowsTheDeviceReply()
        Run(Sub()
                Dim main = Connect(0)
                main.CommandInterfaceToolStripMenuItem.PerformClick()
                Dim term = App.Forms.USBTerm
                ' On opening, the terminal is expected to show the main window's last reply,
                ' readResponse.
                Assert.Equal(main.readResponse, term.ReplyText.Text)
                term.CommandText.Text = "K9*"
                term.SendButton.PerformClick()
                Assert.Equal("K9      00050$", term.ReplyText.Text)
                term.CommandText.Text = "ZZ*"
                term.SendButton.PerformClick()
                ' A command the fake device does not know is answered with "?", and the terminal
                ' shows that reply unchanged.
                Assert.Equal("?", term.ReplyText.Text)
                ' After the terminal has been used, the main window must still send commands and
                ' report on them.
                main.mFrqSet.PerformClick()
                Assert.Equal("Frequency set", main.MessageCenter.Text)
            End Sub)
    End Sub

    <Fact>
    Sub HardwareSwitchesTheAnalogInputAndSaves()
        Run(Sub()
                Dim main = Connect(0)
                main.HWToolStripMenuItem.PerformClick()
                Dim hardware = App.Forms.Hardware
                Assert.Equal("Device connected", hardware.hwStatus.Text)
                hardware.AnalogOn.PerformClick()
                ' The first nine recorded commands are skipped, so the check covers only what one
                ' AnalogOn click sends: three commands in that order.
                Assert.Equal({"X0*", "RE1*", "RD*"}, SLABHIDtoUART.Received.Skip(9))
                Assert.Equal("ENL/IN2 Input updated", hardware.hwStatus.Text)
                hardware.AnalogOff.PerformClick()
                ' Sent() is compared with the single command each later click is expected to
                ' produce.
                Assert.Equal("RE0*", Sent())
                hardware.SaveButton.PerformClick()
                Assert.Equal("EAV*", Sent())
                Assert.Equal("Configuration Saved", hardware.hwStatus.Text)
            End Sub)
    End Sub

    <Fact>
    Sub HardwareEnablesTheInputAndReadsTheConfiguration()
        Run(Sub()
                Dim main = Connect(0)
                main.HWToolStripMenuItem.PerformClick()
                Dim hardware = App.Forms.Hardware
                hardware.EnableOn.PerformClick()
                Assert.Equal("X1*", Sent())
                Assert.Equal("ENL/IN2 Input updated", hardware.hwStatus.Text)
                hardware.ReadButton.PerformClick()
                ' This Skip(9) list starts with the X1* sent by EnableOn, so Read adds Q* and RD*
                ' after it.
                Assert.Equal({"X1*", "Q*", "RD*"}, SLABHIDtoUART.Received.Skip(9))
                Assert.Equal("Configuration Read", hardware.hwStatus.Text)
            End Sub)
    End Sub

    <Fact>
    Sub PeakAndHoldOpensTheMainWindow()
        Run(Sub()
                ' The mode window is shown directly, without Connect, so only the switch between
                ' the two windows is tested.
                App.Forms.P805ModeSel.Show()
                App.Forms.P805ModeSel.phSelect.PerformClick()
                Assert.True(App.Forms.P805Main.Visible)
                Assert.False(App.Forms.P805ModeSel.Visible)
            End Sub)
    End Sub

End Class
