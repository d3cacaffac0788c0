''' <summary>
''' Each group's Set buttons and choice boxes send their command, and the rules that shape the
''' values sent.
''' </summary>
Public Class SetButtonTests

    ''' <summary>
    ''' The frequency and current setpoint are sent zero-padded to four digits and ended with "*",
    ''' so 50 Hz goes out as HZ0050*.
    ''' </summary>
    <Fact>
    Sub ProportionalControlSetButtonsSend()
        Run(Sub()
                Dim main = Connect(2)
                main.ccFrequency.Value = 50
                main.ccFrqSet.PerformClick()
                Assert.Equal("HZ0050*", Sent())
                Assert.Equal("Frequency set", main.MessageCenter.Text)
                main.ccCurrentSetpoint.Value = 350
                main.ccCSSet.PerformClick()
                Assert.Equal("KS0350*", Sent())
                Assert.Equal("Current Setpoint set", main.MessageCenter.Text)
            End Sub)
    End Sub

    <Fact>
    Sub ManualSetButtonsSend()
        Run(Sub()
                Dim main = Connect(0)
                main.mFrequency.Value = 250
                main.mFrqSet.PerformClick()
                Assert.Equal("HZ0250*", Sent())
                ' Duty is sent as percent times 50, so 37.5 % becomes 37.5 times 50 = 1875.
                main.mDuty.Value = 37.5D
                main.mDutySet.PerformClick()
                Assert.Equal("D1875*", Sent())
                Assert.Equal("Duty set", main.MessageCenter.Text)
            End Sub)
    End Sub

    <Fact>
    Sub PeakAndHoldSetButtonsSend()
        Run(Sub()
                ' KU 1 before connecting puts trigger timing where the trigger Set buttons are
                ' enabled, the same state KUN produces in the box test.
                SLABHIDtoUART.Settings("KU") = 1
                Dim main = Connect(3)
                Dim sets = {main.peakCurrentSet, main.setPeakFactor, main.peakTimeoutSet, main.phFSet, main.phHoldCSet, main.TFreqSetButton, main.TDutySetButton}
                main.peakCurrent.Value = 900
                main.peakFactor.Value = 75
                main.peakTimeout.Value = 1500
                main.phFrequency.Value = 800
                main.phHoldCurrent.Value = 1200
                main.TFrequency.Value = 25
                main.TDuty.Value = 40
                For Each setButton In sets
                    setButton.PerformClick()
                Next
                ' Skip(8) passes the eight commands of connecting; the widths differ per command:
                ' three digits for KO, five for KT, two for KUF and KUD.
                Assert.Equal({"KA0900*", "KO075*", "KT01500*", "HZ0800*", "KS1200*", "KUF25*", "KUD40*"}, SLABHIDtoUART.Received.Skip(8))
                Assert.Equal("Trigger Duty set", main.MessageCenter.Text)
            End Sub)
    End Sub

    <Fact>
    Sub HoldDutySetSendsInDutyHoldModes()
        Run(Sub()
                ' Mode 4 disables the peak current Set, and hold duty uses the same D command and
                ' scaling as manual duty: 20 times 50 = 1000.
                Dim main = Connect(4)
                Assert.False(main.peakCurrentSet.Enabled)
                main.phHoldDuty.Value = 20
                main.phHoldDutySet.PerformClick()
                Assert.Equal("D1000*", Sent())
                Assert.Equal("Hold Duty set", main.MessageCenter.Text)
            End Sub)
    End Sub

    <Fact>
    Sub ManualBoxesSendTheirChoice()
        Run(Sub()
                Dim main = Connect(0)
                Commit(main.mDCmdSrc, 1)
                Assert.Equal("A1*", Sent())
                Assert.False(main.mDuty.Enabled)
                Assert.True(main.mDutyRes.Enabled)
                Commit(main.mDutyRes, 1)
                ' Index 1 of the resolution box sends V5, not V1, so the value sent is not the
                ' index.
                Assert.Equal("V5*", Sent())
                Commit(main.mOutAct, 1)
                Assert.Equal("P1*", Sent())
                Commit(main.mEnableSet, 1)
                Assert.Equal("X1*", Sent())
                Assert.Equal("External Enable Input updated", main.MessageCenter.Text)
                ' The device holds one A, V and X, so after Read the proportional current group's
                ' boxes show the same choices as the manual ones.
                main.ReadButton.PerformClick()
                Assert.Equal(1, main.ccSetptSrc.SelectedIndex)
                Assert.Equal(1, main.mDutyRes.SelectedIndex)
                Assert.Equal(1, main.ccEnableSet.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Sub ProportionalControlBoxesSendTheirChoice()
        Run(Sub()
                Dim main = Connect(2)
                Commit(main.ccSetptSrc, 1)
                Assert.Equal("A1*", Sent())
                Assert.False(main.ccCSSet.Enabled)
                Commit(main.ccEnableSet, 1)
                Assert.Equal("X1*", Sent())
                Assert.Equal("External Enable Input updated", main.MessageCenter.Text)
            End Sub)
    End Sub

    <Fact>
    Sub PeakAndHoldBoxesSendTheirChoice()
        Run(Sub()
                Dim main = Connect(1)
                Commit(main.hCmdSrc, 1)
                Assert.Equal("A1*", Sent())
                Assert.False(main.phHoldDutySet.Enabled)
                ' Index 1 sends KUN and index 0 sends KUS, which the device stores as KU 1 and 0;
                ' after KUN the trigger frequency Set is enabled.
                Commit(main.TrigTiming, 1)
                Assert.Equal("KUN*", Sent())
                Assert.True(main.TFreqSetButton.Enabled)
                Commit(main.TrigTiming, 0)
                Assert.Equal("KUS*", Sent())
                Assert.Equal("Trigger Timing Select updated", main.MessageCenter.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' 7 is padded to four digits; 1237 is above 1000, so it is sent as 1235, a multiple of 5, and
    ''' the box is changed to match.
    ''' </summary>
    <Fact>
    Sub FrequencyIsZeroPaddedAndRoundedTo5HzAbove1000()
        Run(Sub()
                Dim main = Connect(2)
                main.ccFrequency.Value = 7
                main.ccFrqSet.PerformClick()
                Assert.Equal("HZ0007*", Sent())
                main.ccFrequency.Value = 1237
                main.ccFrqSet.PerformClick()
                Assert.Equal("HZ1235*", Sent())
                Assert.Equal(1235D, main.ccFrequency.Value)
            End Sub)
    End Sub

    <Fact>
    Sub MilliHertzAreRoundedDownTo5()
        Run(Sub()
                Dim main = Connect(0)
                ' HzRange index 1 switches to millihertz and raises the box minimum to 80; 997 is
                ' sent as HM0995, and the HM0995 reply brings back mHz and 995 on Read.
                Commit(main.HzRange, 1)
                Assert.Equal(80D, main.mFrequency.Minimum)
                main.mFrequency.Value = 997
                main.mFrqSet.PerformClick()
                Assert.Equal("HM0995*", Sent())
                main.ReadButton.PerformClick()
                Assert.Equal("mHz", main.HzRange.Text)
                Assert.Equal(995D, main.mFrequency.Value)
            End Sub)
    End Sub

    <Fact>
    Sub MillisecondPeakTimeoutIsSentInHundreds()
        Run(Sub()
                Dim main = Connect(3)
                ' Index 1 sets the timeout to 5000; 2500 is then sent in hundreds, 2500 / 100 =
                ' 25, padded to five digits as KT00025, and Read restores both the range and 2500.
                Commit(main.peakTORng, 1)
                Assert.Equal(5000D, main.peakTimeout.Value)
                main.peakTimeout.Value = 2500
                main.peakTimeoutSet.PerformClick()
                Assert.Equal("KT00025*", Sent())
                main.ReadButton.PerformClick()
                Assert.Equal(1, main.peakTORng.SelectedIndex)
                Assert.Equal(2500D, main.peakTimeout.Value)
            End Sub)
    End Sub

    <Fact>
    Sub SetpointBelowTheDeviceMinimumIsRaisedButZeroIsKept()
        Run(Sub()
                ' MINS from the K6 reply is the lowest nonzero setpoint: 20 is raised to 50 and
                ' written back to the box, while 0 is sent as it is.
                SLABHIDtoUART.Fixed("MINS") = 50
                Dim main = Connect(2)
                main.ccCurrentSetpoint.Value = 20
                main.ccCSSet.PerformClick()
                Assert.Equal("KS0050*", Sent())
                Assert.Equal(50D, main.ccCurrentSetpoint.Value)
                main.ccCurrentSetpoint.Value = 0
                main.ccCSSet.PerformClick()
                Assert.Equal("KS0000*", Sent())
            End Sub)
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(3)>
    Sub ForcedOnDitherIsSwitchedOffBelow1000Hz(mode As Integer)
        Run(Sub()
                ' KQ -1 is dither forced on; setting 500 Hz in mode 0 or 3 first sends KQS to
                ' switch it off, then the frequency, and disables the AdvancedSettings dither
                ' group.
                SLABHIDtoUART.Settings("KQ") = -1
                Dim main = Connect(mode)
                Dim frequency = If(mode = 0, main.mFrequency, main.phFrequency)
                frequency.Value = 500
                Dim setButton = If(mode = 0, main.mFrqSet, main.phFSet)
                setButton.PerformClick()
                Assert.Equal({"KQS*", "HZ0500*"}, SLABHIDtoUART.Received.Skip(8))
                Assert.EndsWith("set. Dither Not available if frequency less than 1000Hz.", main.MessageCenter.Text)
                Assert.False(App.Forms.AdvancedSettings.GroupBox4.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub RefusedCommandShowsCommandError()
        Run(Sub()
                Dim main = Connect(3)
                ' Removing KO makes the device answer "?" to KO050*, the peak factor of 50 read
                ' while connecting and resent in three digits, so the window shows Command Error.
                SLABHIDtoUART.Settings.Remove("KO")
                main.setPeakFactor.PerformClick()
                Assert.Equal("KO050*", Sent())
                Assert.Equal("Command Error", main.MessageCenter.Text)
            End Sub)
    End Sub

    <Fact>
    Sub OutOfRangeValueReadBackShowsSettingError()
        Run(Sub()
                ' KO 5, read by K9 while connecting, is out of the peak factor box's range, so
                ' settingError is shown and the box holds 100 instead.
                SLABHIDtoUART.Settings("KO") = 5
                Dim main = Connect(3)
                Assert.True(App.Forms.settingError.Visible)
                Assert.Equal(100D, main.peakFactor.Value)
            End Sub)
    End Sub

End Class
