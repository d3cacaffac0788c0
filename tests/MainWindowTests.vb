''' <summary>
''' The main window's jobs, each through its real control, against the simulated P805.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Connecting sends the identity query, Q and the K reports in a fixed order, and the window
    ''' must show what the simulated device gave; Settings is changed first so the values read
    ''' differ from the defaults.
    ''' </summary>
    <Fact>
    Sub ConnectReadsTheDeviceIntoTheWindow()
        Run(Sub()
                SLABHIDtoUART.Settings("HZ") = 1500
                SLABHIDtoUART.Settings("KS") = 350
                Dim main = Connect(2)
                Assert.Equal("Current settings read and updated", main.MessageCenter.Text)
                Assert.Equal({"I*", "Q*", "K1*", "K2*", "K3*", "K6*", "K7*", "K9*"}, SLABHIDtoUART.Received)
                ' KM 2 from the K1 reply selects the proportional current mode, enabling its group
                ' and disabling the manual one.
                Assert.Equal("Proportional (Current) Control", main.ModeSetting.Text)
                Assert.True(main.CcurrentGB.Enabled)
                Assert.False(main.ManualGB.Enabled)
                Assert.Equal(1500D, main.ccFrequency.Value)
                Assert.Equal(350D, main.ccCurrentSetpoint.Value)
                Assert.True(main.CommandInterfaceToolStripMenuItem.Enabled)
            End Sub)
    End Sub

    <Theory>
    <InlineData("none", "No Devices Found")>
    <InlineData("806", "Device not found")>
    Sub ConnectTellsWhenNoP805IsAttached(attached As String, message As String)
        Run(Sub()
                Environment.SetEnvironmentVariable("P805_STUB", attached)
                Dim main = Connect(0)
                Assert.Equal(message, main.MessageCenter.Text)
                Assert.DoesNotContain("Q*", SLABHIDtoUART.Received)
                Assert.Equal("", main.ModeSetting.Text)
                Assert.False(main.ReadButton.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub ReadShowsWhatTheDeviceHoldsNow()
        Run(Sub()
                Dim main = Connect(0)
                ' Changing the device after connecting shows that Read fetches fresh values: D
                ' 1000 is shown as 20 because duty is sent as percent times 50.
                SLABHIDtoUART.Settings("D") = 1000
                SLABHIDtoUART.Settings("P") = 1
                main.ReadButton.PerformClick()
                Assert.Equal("Current settings read and updated", main.MessageCenter.Text)
                Assert.Equal(20D, main.mDuty.Value)
                Assert.Equal(1, main.mOutAct.SelectedIndex)
            End Sub)
    End Sub

    <Fact>
    Sub DisconnectClosesTheDeviceAndLocksTheWindow()
        Run(Sub()
                Dim main = Connect(0)
                main.DisconnectToolStripMenuItem.PerformClick()
                Assert.Equal("Device disconnected", main.MessageCenter.Text)
                Assert.False(main.ManualGB.Enabled)
                Assert.False(main.ReadButton.Enabled)
                ' {81, 42} is "Q*" in ASCII; after disconnecting it must not reach the device, so
                ' the last command received is still K9* from connecting.
                main.SendUSBCommand({81, 42}, 2, 38)
                Assert.Equal(1, main.cmdSuccess)
                Assert.Equal("K9*", Sent())
            End Sub)
    End Sub

    <Theory>
    <InlineData(0, "EAV*")>
    <InlineData(2, "KEC*")>
    <InlineData(3, "KEP*")>
    Sub SaveSendsTheSaveCommandOfTheMode(mode As Integer, command As String)
        Run(Sub()
                ' Modes 0, 2 and 3 each save with their own command, which the device answers with
                ' "$".
                Dim main = Connect(mode)
                main.SaveButton.PerformClick()
                Assert.Equal(command, Sent())
                Assert.Equal("Configuration Saved", main.MessageCenter.Text)
            End Sub)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Sub ExitWithUnsavedChangesAsksToSave(save As Boolean)
        Run(Sub()
                Dim main = Connect(0)
                ' Setting the duty leaves an unsaved change, so Exit opens the modal saveSettings
                ' dialog; Answer clicks its button from Application.Idle because the modal loop
                ' holds this thread.
                main.mDutySet.PerformClick()
                Dim dialog = App.Forms.saveSettings
                Answer(dialog, If(save, dialog.SaveButton, dialog.ExitButton))
                main.ExitToolStripMenuItem.PerformClick()
                ' Saving sends EAV*, the mode 0 save command; leaving without saving keeps D2500*,
                ' the duty just set, as the last command.
                Assert.Equal(If(save, "EAV*", "D2500*"), Sent())
                Assert.True(main.IsDisposed)
                main.SendUSBCommand({81, 42}, 2, 38)
                Assert.Equal(If(save, 0, 1), main.cmdSuccess)
            End Sub)
    End Sub

End Class
