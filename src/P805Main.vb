''' <summary>
''' Drives a controller reached through a HID-to-UART bridge from a Windows form. Connect enumerates
''' bridges and opens the first one with the expected vendor and product ids. It sets 9600 baud 8N1
''' and checks an identity reply before enabling the rest of the UI. Every exchange goes through
''' SendUSBCommand, which writes a short ASCII command ending in '*' from the shared wbuffer, reads
''' a fixed-length reply into rbuffer and s, and reports through cmdSuccess (0 ok, 4 rejected, other
''' values failure). ReadandUpdate chains the Q, K1, K2, K3, K6, K7 and K9 queries, parses fixed
''' character positions, clamps bad values and raises OutOfRange. The setter handlers zero-pad a
''' control value into a command, set settingsChanged on success and reset cmdSuccess to 0 after
''' reporting; Save and Exit send a mode-specific save command.
''' </summary>
Public Class P805Main

    ''' <summary>
    ''' Return code of the most recent HidUart_* call; each call overwrites it, so it only ever
    ''' describes the last one.
    ''' </summary>
    Dim Status As Integer
    ''' <summary>
    ''' Device index used by the enumeration loop in Connect and by the reopen attempt made when
    ''' already connected.
    ''' </summary>
    Dim i As Integer
    ''' <summary>
    ''' Operating mode parsed from the K1 reply. Save and Exit pick the save command from it, and
    ''' hCmdSrc uses it to decide which hold entries to toggle.
    ''' </summary>
    Dim OpMode As Integer
    Dim NumDevices As UInteger
    Dim vid As UInt16
    Dim pid As UInt16
    ''' <summary>
    ''' Filled by HidUart_GetAttributes for the device being inspected in the Connect loop and
    ''' compared against the expected id pair.
    ''' </summary>
    Dim deviceVid As UInt16
    Dim devicePid As UInt16
    Dim deviceReleaseNumber As UInt16
    Dim deviceString As New System.Text.StringBuilder("", 256)
    ''' <summary>
    ''' Bridge handle filled by HidUart_Open and passed to every later HidUart_* call.
    ''' </summary>
    Dim m_hiduart As IntPtr
    Friend device_open As Boolean              'SiLabs USB-UART device status
    ''' <summary>
    ''' Set when the enumeration loop meets a device with the expected id pair; cleared at the start
    ''' of each discovery.
    ''' </summary>
    Friend deviceFound As Boolean
    Dim MHZ As Boolean = False                  'PWM Frequency units in mHz
    Friend NumbytesWritten As UInteger
    Friend NumbytesRead As UInteger
    ''' <summary>
    ''' Receive buffer of 101 bytes shared by every read; the longest reply requested is 57 bytes
    ''' (K7). Bytes past the current reply are left over from earlier reads, which is why the
    ''' decoded text is always cut to NumbytesRead.
    ''' </summary>
    Friend rbuffer(100) As Byte
    ''' <summary>
    ''' Transmit buffer of 11 bytes shared by most commands. Each builder writes only the bytes it
    ''' sends, and the longest command (peak timeout, "KT" plus five digits plus '*') uses 8.
    ''' </summary>
    Dim wbuffer(10) As Byte
    Dim Nbytes As UInteger                      'Number of bytes to be written to the device by a command
    Dim RBytes As UInteger                      'Number of bytes to be read from the device after a command
    ''' <summary>
    ''' Held at 1 while Connect discovers and reads the device, and set back to 0 once enumeration
    ''' has succeeded.
    ''' </summary>
    Dim Ival As Integer
    ''' <summary>
    ''' Becomes True only after the identity reply passes its checks. Most menu actions and
    ''' combo-box handlers send nothing while it is False.
    ''' </summary>
    Dim connected As Boolean = False
    ''' <summary>
    ''' Text of the latest reply, cut to the received length. readQ and the readK routines parse it
    ''' right after SendUSBCommand, so any command sent in between would replace it.
    ''' </summary>
    Friend s As String
    ''' <summary>
    ''' Result of the last SendUSBCommand: 0 success, 4 a one-byte reply other than '$', 1 no reply
    ''' or a failed write/read, 2 the open check itself failed. Callers reset it to 0 once reported,
    ''' and the frequency setters only send their second command while it is still 0.
    ''' </summary>
    Friend cmdSuccess As Integer
    Friend pNumber As String                    'device model number
    Friend sNumber As String                    'device serial number
    Friend hVersion As String                   'device hardware version number
    Friend sVersion As String                   'device software version number
    Friend rmpdc As String                      'Ramp DC increment
    Friend rampi As String                      'Ramp current increment
    Friend dcmax As String                      'Ramp duty cycle maximum
    Friend dcmin As String                      'Ramp duty cycle minimum
    Friend dcxch As String                      'Ramp duty cycle change
    Friend lt As String                         'Current Control Loop Kt
    Friend kp As String                         'Current Control Loop Kp
    Friend ki As String                         'Current Control Loop Ki
    Friend kd As String                         'Current Control Loop Kd
    Friend kg As String                         'Current Control Loop Kg
    Friend ditherF As Integer                   'Ditherer Frequency
    Friend ditherEn As Integer                  'Dither enabled state. 0=off, 1=on, -1 = forced on
    ''' <summary>
    ''' Dither amplitude read from the K7 reply and kept between 1 and 10.
    ''' </summary>
    Friend ditherA As Integer
    Dim minfreq As String                       'minimum PWM frequency
    Dim miniset As String                       'minimum current setpoint
    Friend measrng As String                    'current measurement range
    Friend aType As String                      'measurement signal connection type
    Friend newMode As Integer                   'New mode set 
    ''' <summary>
    ''' Raw values from the K1 reply, held until ReadandUpdate has loaded the K6 limits into the
    ''' controls. Writing them straight into the NumericUpDown controls could fall outside the old
    ''' Minimum/Maximum.
    ''' </summary>
    Dim peakCurrentTemp As Integer
    Dim peakTimeoutTemp As Integer
    Dim ccCurrentSPTemp As Integer
    ''' <summary>
    ''' Case number 1 to 8 handed to phGroup; readK1 derives it from the mode and the hold command
    ''' source.
    ''' </summary>
    Dim sel As Integer
    ''' <summary>
    ''' Set after every accepted change. Exit asks about saving while it is True, and only a
    ''' successful save clears it.
    ''' </summary>
    Dim settingsChanged As Boolean = False
    ''' <summary>
    ''' Raised by the read routines whenever a device value had to be replaced or clamped. Callers
    ''' show settingError once and clear it.
    ''' </summary>
    Dim OutOfRange As Boolean = False
    ''' <summary>
    ''' Concatenation of the raw replies from one read pass. readQ starts it afresh and each later
    ''' readK routine appends its reply.
    ''' </summary>
    Friend readResponse As String

    ''' <summary>
    ''' Keeps every settings group, the Save/Read buttons and the device menus disabled until
    ''' Connect succeeds. It also seeds ramp, loop and dither values, which readK2, readK3 and
    ''' readK7 overwrite on a successful read.
    ''' </summary>
    Private Sub P805Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CcurrentGB.Enabled = False
        ManualGB.Enabled = False
        PhGB.Enabled = False
        SaveButton.Enabled = False
        ReadButton.Enabled = False
        RampToolStripMenuItem.Enabled = False
        CycleToolStripMenuItem.Enabled = False
        HWToolStripMenuItem.Enabled = False
        CommandInterfaceToolStripMenuItem.Enabled = False

        ' The ramp and loop fields are Strings, so these numbers are stored through implicit
        ' conversion. The read routines later compare them numerically in the same implicit way.
        rmpdc = 0.2
        rampi = 0
        dcmax = 2500
        dcmin = 0
        dcxch = 50
        lt = 1
        kp = 1
        ki = 1
        kd = 1
        kg = 1

        ditherF = 50
        ditherEn = 0


    End Sub

    ''' <summary>
    ''' Finds, opens and identifies the device, then reads all its settings. On any failure it
    ''' leaves a message in MessageCenter and closes the handle, so the next click starts from
    ''' enumeration again.
    ''' </summary>
    Private Sub ConnectStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectStripMenuItem.Click

        ' Reconnect path: when already connected, the handle is reopened with the stored index and
        ' ids. Only if that open fails does connected drop to False and the full search below run.
        If (connected = True) Then
            Status = HidUart_Open(m_hiduart, i, vid, pid)
            If Status <> HID_UART_SUCCESS Then
                connected = False
            End If
        End If

        If (connected = False) Then
            Ival = 1    'Reset Ramp supress text change flags
            deviceFound = False


            ' Identity query "I*" (2 bytes), answered by a 45-byte reply that is validated below.
            wbuffer(0) = 73     'I
            wbuffer(1) = 42     '*

            ' Counts the attached bridges matching the vid/pid filter. If this call fails, nothing
            ' below runs, including the reset of Ival.
            Status = HidUart_GetNumDevices(NumDevices, vid, pid)
            i = 0
            If Status = HID_UART_SUCCESS Then
                ' Stops at the first matching device: setting i to NumDevices makes the following
                ' increment end the loop.
                While (i < NumDevices)
                    ' Devices whose attributes cannot be read are skipped, and the loop moves on
                    ' to the next index.
                    If (HidUart_GetAttributes(i, vid, pid, deviceVid, devicePid, deviceReleaseNumber) = HID_UART_SUCCESS) Then
                        If (deviceVid = &H10C4 And devicePid = &H8A94) Then
                            ' The status of this open is overwritten by HidUart_IsOpened below,
                            ' which alone decides whether the device is used.
                            Status = HidUart_Open(m_hiduart, i, vid, pid)
                            deviceFound = True
                            i = NumDevices
                        End If
                    End If

                    i = i + 1
                End While

                If deviceFound Then
                    Status = HidUart_IsOpened(m_hiduart, device_open)

                    If (Status = HID_UART_SUCCESS) Then
                        If (device_open) Then

                            ' 9600 baud, eight data bits, no parity, a short stop bit and no flow
                            ' control.
                            Status = HidUart_SetUartConfig(m_hiduart, 9600, HID_UART_DATA_BITS.HID_UART_EIGHT_DATA_BITS, _
                            HID_UART_PARITY.HID_UART_NO_PARITY, _
                            HID_UART_FLOW_CONTROL.HID_UART_NO_FLOW_CONTROL, _
                            HID_UART_STOP_BITS.HID_UART_SHORT_STOP_BIT)
                            ' A 2000 ms read timeout and a 1000 ms write timeout. These govern how
                            ' long the identity exchange below can block.
                            Status = HidUart_SetTimeouts(m_hiduart, 2000, 1000)
                            Status = HidUart_Write(m_hiduart, wbuffer, 2, NumbytesWritten)
                            If Status = HID_UART_SUCCESS Then
                                ' Asks for up to 45 bytes. The offsets used below reach index 44,
                                ' so they assume the whole reply arrived.
                                Status = HidUart_Read(m_hiduart, rbuffer, 45, NumbytesRead)
                                If (Status = HID_UART_SUCCESS) Then
                                    If (NumbytesRead > 0) Then
                                        ' Decodes the whole 101-byte buffer, then keeps only the
                                        ' received part. This relies on the reply being
                                        ' single-byte ASCII, so that the byte count equals the
                                        ' character count.
                                        s = System.Text.Encoding.UTF8.GetString(rbuffer)
                                        s = s.Substring(0, NumbytesRead)
                                        If s.Substring(NumbytesRead - 1, 1) = "$" Then      ' '$' indicates the correct number of bytes were received
                                            ' The five characters from index 6 are parsed as a
                                            ' decimal and rounded to Int32 before the comparison
                                            ' with 805.
                                            If (Convert.ToInt32(Convert.ToDecimal(s.Substring(6, 5))) = 805) Then   'find the p805 on the list of detected devices
                                                pNumber = "805"
                                                ' Fixed slices of the identity reply. The serial
                                                ' slice covers indices 39 to 43, the last characters
                                                ' before the '$' at index 44 of a 45-byte reply.
                                                sNumber = s.Substring(39, 5)
                                                hVersion = s.Substring(17, 5)
                                                sVersion = s.Substring(28, 5)

                                                ' Any character other than '6' or '5' falls back to
                                                ' "0 to 5V". Index 21 is also the last character of
                                                ' the hardware-version slice 17 to 21.
                                                If s.Substring(21, 1) = "6" Then
                                                    aType = "4 to 20mA"
                                                ElseIf s.Substring(21, 1) = "5" Then
                                                    aType = "0 to 10V"
                                                Else
                                                    aType = "0 to 5V"
                                                End If

                                                MessageCenter.Text = "Device connected"
                                                ' Reads every setting group and writes its own
                                                ' status text, replacing "Device connected".
                                                ' connected is set below whatever that read reports.
                                                ReadandUpdate()

                                                If OutOfRange Then
                                                    OutOfRange = False
                                                    settingError.Show()
                                                End If

                                                ' Only here does connected become True, and the
                                                ' device menus and buttons are enabled right after.
                                                ' Ramp and Cycle are left to readK1, which enables
                                                ' them by mode.
                                                connected = True

                                                HWToolStripMenuItem.Enabled = True
                                                CommandInterfaceToolStripMenuItem.Enabled = True
                                                SaveButton.Enabled = True
                                                ReadButton.Enabled = True

                                            Else
                                                MessageCenter.Text = "Device not found"
                                            End If

                                        Else    'Wrong number of bytes received
                                            MessageCenter.Text = "Bad Data"
                                        End If
                                    Else    'No Data
                                        MessageCenter.Text = "Bad Data"
                                    End If
                                End If
                            End If

                            ' A device that did not connect is closed, so the next Connect opens it afresh.
                            If (connected = False) Then
                                Status = HidUart_Close(m_hiduart)
                            End If
                        End If
                    Else
                        MessageCenter.Text = "Device open error"
                    End If
                Else
                    MessageCenter.Text = "No Devices Found"
                End If


                ' Reached only when enumeration itself succeeded, so Ival stays 1 after a failed
                ' device count.
                Ival = 0
            End If

        End If
    End Sub

    Private Sub DeviceInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeviceInformationToolStripMenuItem.Click

        If (connected = True) Then
            DeviceInformation.Show()
        End If
    End Sub

    Private Sub OpModeStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpModeStripMenuItem.Click

        If (connected = True) Then

            If (opModeForm.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                RBytes = 1
                Nbytes = 7
                wbuffer(0) = 75     'K
                wbuffer(1) = 77     'M
                wbuffer(6) = 42     '*
                ' Only the first character of newMode's text is sent, behind three '0' bytes. For
                ' example, mode 3 gives K M 0 0 0 3 *.
                Dim nm As String = newMode
                wbuffer(2) = 48     '0
                wbuffer(3) = 48     '0
                wbuffer(4) = 48     '0
                wbuffer(5) = Asc(Mid(nm, 1, 1))

                SendUSBCommand(wbuffer, Nbytes, RBytes)

                If cmdSuccess = 0 Then
                    settingsChanged = True
                    ' Rereads everything, because the mode decides which groups, menus and hold
                    ' entries readK1 enables.
                    ReadandUpdate()

                    If OutOfRange Then
                        OutOfRange = False
                        settingError.Show()
                    End If

                Else
                    MessageCenter.Text = "Device Error"
                    cmdSuccess = 0
                End If

                If OutOfRange Then
                    OutOfRange = False
                    settingError.Show()
                End If

            End If

            ' Clears any text selection left in MessageCenter.
            MessageCenter.SelectionLength = 0
        End If


    End Sub

    Private Sub AdvancedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdvancedToolStripMenuItem.Click

        If (connected = True) Then
            AdvancedSettings.Show()
        End If
    End Sub

    ''' <summary>
    ''' Without unsaved changes it closes an open bridge and exits. Otherwise saveSettings decides:
    ''' OK sends the mode's save command first, Cancel closes the bridge without saving, and any
    ''' other result exits without doing either.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        If (settingsChanged = False) Then
            device_open = False

            Status = HidUart_IsOpened(m_hiduart, device_open)

            If (Status = HID_UART_SUCCESS) Then
                If (device_open) Then
                    Status = HidUart_Close(m_hiduart)
                    connected = False
                End If
            End If
            Application.Exit()

        Else

            Dim r As DialogResult
            r = saveSettings.ShowDialog()

            If r = Windows.Forms.DialogResult.OK Then
                settingsChanged = False

                ' Save command by mode: 0 sends "EAV*", 2 sends "KEC*", and every other mode,
                ' including the peak/hold modes and unknown ones, sends "KEP*". Each expects a
                ' one-byte '$' acknowledgement.
                If (OpMode = 0) Then
                    Nbytes = 4
                    RBytes = 1
                    wbuffer(0) = 69     'E
                    wbuffer(1) = 65     'A
                    wbuffer(2) = 86     'V
                    wbuffer(3) = 42     '*
                ElseIf (OpMode = 2) Then
                    Nbytes = 4
                    RBytes = 1
                    wbuffer(0) = 75     'K
                    wbuffer(1) = 69     'E
                    wbuffer(2) = 67     'C
                    wbuffer(3) = 42     '*
                Else
                    Nbytes = 4
                    RBytes = 1
                    wbuffer(0) = 75     'K
                    wbuffer(1) = 69     'E
                    wbuffer(2) = 80     'P
                    wbuffer(3) = 42     '*
                End If

                SendUSBCommand(wbuffer, Nbytes, RBytes)

                If cmdSuccess = 0 Then
                    MessageCenter.Text = "Configuration Saved"
                ElseIf cmdSuccess = 4 Then
                    MessageCenter.Text = "Command Error"
                Else
                    MessageCenter.Text = "Device Error"
                End If
                cmdSuccess = 0
            ElseIf r = Windows.Forms.DialogResult.Cancel Then

                device_open = False

                Status = HidUart_IsOpened(m_hiduart, device_open)

                If (Status = HID_UART_SUCCESS) Then
                    If (device_open) Then
                        Status = HidUart_Close(m_hiduart)
                        connected = False
                    End If
                End If

            End If
            Application.Exit()
        End If
    End Sub

    Private Sub CycleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CycleToolStripMenuItem.Click

        Cycle.Show()

    End Sub

    Private Sub RampToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RampToolStripMenuItem.Click
        Ramp.Show()
    End Sub

    Private Sub DocumentationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DocumentationToolStripMenuItem.Click
        Help.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    ''' <summary>
    ''' Uses the same mode-to-command mapping as Exit. settingsChanged clears only when the device
    ''' answers '$', so a failed save keeps the prompt at exit.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        If (OpMode = 0) Then
            Nbytes = 4
            RBytes = 1
            wbuffer(0) = 69     'E
            wbuffer(1) = 65     'A
            wbuffer(2) = 86     'V
            wbuffer(3) = 42     '*
        ElseIf (OpMode = 2) Then
            Nbytes = 4
            RBytes = 1
            wbuffer(0) = 75     'K
            wbuffer(1) = 69     'E
            wbuffer(2) = 67     'C
            wbuffer(3) = 42     '*
        Else
            Nbytes = 4
            RBytes = 1
            wbuffer(0) = 75     'K
            wbuffer(1) = 69     'E
            wbuffer(2) = 80     'P
            wbuffer(3) = 42     '*
        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Configuration Saved"
            settingsChanged = False
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If
        cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Sends the proportional-control frequency as "HZnnnn*". Below 1000 the dither group in
    ''' AdvancedSettings is disabled, and dither that is forced on (ditherEn -1) is first switched
    ''' off with "KQS*".
    ''' </summary>
    Private Sub ccFrqSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ccFrqSet.Click

        Dim c As String
        Dim ditherDisabledFlag As Boolean = False

        If (ccFrequency.Value < 1000) Then
            AdvancedSettings.GroupBox4.Enabled = False      'Disable Dither controls if frequency is less than 1000Hz.
            If (ditherEn = -1) Then                         'Disable dither if it is currently forced on
                ditherEn = 0
                ' Brings the AdvancedSettings combo in line with ditherEn before the command goes
                ' out; neither is rolled back if "KQS*" fails.
                AdvancedSettings.DitherCmdSrc.SelectedIndex = ditherEn
                RBytes = 1
                Nbytes = 4
                wbuffer(0) = 75     'K
                wbuffer(1) = 81     'Q
                wbuffer(2) = 83     'S
                wbuffer(3) = 42     '*

                SendUSBCommand(wbuffer, Nbytes, RBytes)

                If cmdSuccess = 0 Then
                    settingsChanged = True
                    ditherDisabledFlag = True
                End If
            End If
        Else
            AdvancedSettings.GroupBox4.Enabled = True
        End If

        RBytes = 1
        Nbytes = 7
        wbuffer(0) = 72     'H
        wbuffer(1) = 90     'Z

        If (ccFrequency.Value > 1000) Then      'Set frequency resolution to 5 Hz for frequency values higher than 1000Hz
            ' For example, 1237 - (1237 Mod 5) = 1235. Values of 1000 and below keep 1 Hz steps.
            ' Writing the result back keeps the display equal to what is sent.
            ccFrequency.Value = ccFrequency.Value - (ccFrequency.Value Mod 5)
        End If

        wbuffer(6) = 42     '*

        ' The value's text is copied digit by digit behind enough '0' bytes to make four digits.
        ' For example, 85 becomes H Z 0 0 8 5 *.
        c = Me.ccFrequency.Value
        If (Me.ccFrequency.Value < 10) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = 48     '0
            wbuffer(5) = Asc(Mid(c, 1, 1))
        ElseIf (Me.ccFrequency.Value < 100) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))
            wbuffer(5) = Asc(Mid(c, 2, 1))
        ElseIf (Me.ccFrequency.Value < 1000) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
            wbuffer(5) = Asc(Mid(c, 3, 1))

        Else
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))
            wbuffer(5) = Asc(Mid(c, 4, 1))

        End If

        ' The frequency is sent only if the dither-off step did not run or succeeded; a failed
        ' "KQS*" leaves cmdSuccess non-zero, and that error is reported instead. This relies on
        ' the previous handler having reset cmdSuccess to 0.
        If (cmdSuccess = 0) Then
            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Frequency set"
                settingsChanged = True

                If ditherDisabledFlag = True Then
                    ' Appends to the "Frequency set" text written just above.
                    MessageCenter.AppendText(". Dither Not available if frequency less than 1000Hz.")
                End If

            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If

        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"

        End If

        ' Reset so that the next gated send in any handler starts from success.
        cmdSuccess = 0

    End Sub

    Private Sub ReadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadButton.Click

        If (connected = True) Then
            ReadandUpdate()

        End If
    End Sub

    ''' <summary>
    ''' Closes only a handle the bridge reports as open, then disables the same controls Load
    ''' disables. If HidUart_IsOpened itself fails, only an error is shown and connected keeps its
    ''' value; a handle reported as closed changes nothing.
    ''' </summary>
    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click


        device_open = False

        Status = HidUart_IsOpened(m_hiduart, device_open)

        If (Status = HID_UART_SUCCESS) Then
            If (device_open) Then
                Status = HidUart_Close(m_hiduart)
                connected = False
                MessageCenter.Text = "Device disconnected"
                CcurrentGB.Enabled = False
                ManualGB.Enabled = False
                PhGB.Enabled = False
                ReadButton.Enabled = False
                SaveButton.Enabled = False
                RampToolStripMenuItem.Enabled = False
                CycleToolStripMenuItem.Enabled = False
                HWToolStripMenuItem.Enabled = False
                CommandInterfaceToolStripMenuItem.Enabled = False


            End If
        Else
            MessageCenter.Text = "Device Error"
        End If

    End Sub

    Private Sub HWToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HWToolStripMenuItem.Click
        If (connected = True) Then
            Hardware.Show()
        End If
    End Sub

    ''' <summary>
    ''' Sends "KUFnn*" with exactly two digits: values under 10 go out as 10 and over 80 as 80,
    ''' while the control keeps its own value. For example, 45 gives K U F 4 5 *.
    ''' </summary>
    Private Sub TFreqSetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TFreqSetButton.Click

        RBytes = 1
        Nbytes = 6
        wbuffer(0) = 75     'K
        wbuffer(1) = 85     'U
        wbuffer(2) = 70     'F
        wbuffer(5) = 42     '*

        Dim f As String
        f = Me.TFrequency.Value
        If (Me.TFrequency.Value < 10) Then
            wbuffer(3) = 49     '1
            wbuffer(4) = 48     '0 
        ElseIf (Me.TFrequency.Value > 80) Then
            wbuffer(3) = 56     '8
            wbuffer(4) = 48     '0

        Else
            wbuffer(3) = Asc(Mid(f, 1, 1))
            wbuffer(4) = Asc(Mid(f, 2, 1))
        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Trigger Frequency set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0

    End Sub

    Private Sub TDutySetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDutySetButton.Click

        RBytes = 1
        Nbytes = 6
        wbuffer(0) = 75     'K
        wbuffer(1) = 85     'U
        wbuffer(2) = 68     'D
        wbuffer(5) = 42     '*

        Dim duty As Integer
        ' Convert.ToInt32 rounds halves to even, so 44.5 becomes 44 and 45.5 becomes 46 before the
        ' 10 to 90 limits are applied for "KUDnn*".
        duty = Convert.ToInt32(TDuty.Value)
        Dim c As String
        c = duty
        If (duty < 10) Then
            wbuffer(3) = 49     '1
            wbuffer(4) = 48     '0 
        ElseIf (duty > 90) Then
            wbuffer(3) = 57     '9
            wbuffer(4) = 48     '0

        Else
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Trigger Duty set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Sends "A0*" for index 0 and "A1*" otherwise. mDCmdSrc and ccSetptSrc send the same command,
    ''' and readQ sets all three combos from one reply character, so they share one device setting.
    ''' </summary>
    Private Sub hCmdSrc_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hCmdSrc.SelectionChangeCommitted

        RBytes = 1
        Nbytes = 3
        wbuffer(0) = 65     'A
        wbuffer(2) = 42     '*

        ' Index 0 enables the hold entry of the current mode: hold duty in modes 1 and 4, hold
        ' current in modes 3 and 5. Any other index disables both hold entries in those modes. In
        ' the remaining modes only the command is sent.
        If (hCmdSrc.SelectedIndex() = 0) Then
            wbuffer(1) = 48
            If (OpMode = 1 Or OpMode = 4) Then
                phHoldDuty.Enabled = True
                phHoldDutySet.Enabled = True
                Label12.Enabled = True
            End If

            If (OpMode = 3 Or OpMode = 5) Then
                phHoldCurrent.Enabled = True
                phHoldCSet.Enabled = True
                Label15.Enabled = True
            End If
        Else
            wbuffer(1) = 49
            If (OpMode = 1 Or OpMode = 4 Or OpMode = 3 Or OpMode = 5) Then
                Label12.Enabled = False
                phHoldDuty.Enabled = False
                phHoldDutySet.Enabled = False

                phHoldCurrent.Enabled = False
                phHoldCSet.Enabled = False
                Label15.Enabled = False
            End If

        End If

        ' The control states change even when disconnected; only the command waits for a
        ' connection.
        If (connected = True) Then
            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Command source updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0
        End If

    End Sub

    ''' <summary>
    ''' Sends "KOnnn*", where values below 100 get one leading '0'. For example, 45 gives K O 0 4 5
    ''' * and 100 gives K O 1 0 0 *. readK9 keeps the control within 10 to 100.
    ''' </summary>
    Private Sub setPeakFactor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setPeakFactor.Click
        RBytes = 1
        Nbytes = 6
        wbuffer(0) = 75     'K
        wbuffer(1) = 79     'O
        wbuffer(5) = 42     '*

        Dim pf As String
        pf = Me.peakFactor.Value
        If (Me.peakFactor.Value < 100) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(pf, 1, 1))
            wbuffer(4) = Asc(Mid(pf, 2, 1))

        Else
            wbuffer(2) = Asc(Mid(pf, 1, 1))
            wbuffer(3) = Asc(Mid(pf, 2, 1))
            wbuffer(4) = Asc(Mid(pf, 3, 1))

        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Peak Factor set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0
    End Sub

    ''' <summary>
    ''' Switches the peak timeout control between two ranges without sending the value, which is why
    ''' the user is reminded to set it. Index 1 uses 100 to 5000 in steps of 100; index 0 uses 500
    ''' to 25000 in steps of 50. peakTimeoutSet and readK1 carry the index 1 range to and from the
    ''' device as hundreds.
    ''' </summary>
    Private Sub peakTORng_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles peakTORng.SelectionChangeCommitted
        If (connected = True) Then
            MessageCenter.Text = "Peak Timeout Range changed. Remember to set Peak Timeout value."
            If (peakTORng.SelectedIndex = 1) Then
                'User wants to set timeout range to "msec"
                peakTimeout.Maximum = 5000 '5 sec
                peakTimeout.Minimum = 100
                peakTimeout.Increment = 100

                ' Any value above 50 is replaced by 5000, the top of the new range.
                If (peakTimeout.Value > 50) Then    'Reset value to maximum
                    peakTimeout.Value = 5000
                End If

                If (TrigTiming.SelectedIndex = 1) Then      'Self timed trigger not supported in usec range
                    TrigTiming.SelectedIndex = 0
                    ' Sends "KUS*", the same command TrigTiming index 0 sends, and disables the
                    ' trigger frequency and duty entries to match.
                    RBytes = 1
                    Nbytes = 4
                    wbuffer(0) = 75     'K
                    wbuffer(1) = 85     'U
                    wbuffer(2) = 83     'S
                    wbuffer(3) = 42     '*

                    Label22.Enabled = False
                    TFreqSetButton.Enabled = False
                    TFrequency.Enabled = False
                    Label21.Enabled = False
                    TDuty.Enabled = False
                    TDutySetButton.Enabled = False

                    If (connected = True) Then
                        SendUSBCommand(wbuffer, Nbytes, RBytes)

                        If cmdSuccess = 0 Then
                            settingsChanged = True
                        ElseIf cmdSuccess = 4 Then
                            MessageCenter.Text = "Command Error"
                        Else
                            MessageCenter.Text = "Device Error"
                        End If
                        cmdSuccess = 0
                    End If
                End If

            Else

                peakTimeout.Maximum = 25000
                peakTimeout.Minimum = 500
                peakTimeout.Increment = 50

                ' Values under 500 are raised to the new minimum.
                If (peakTimeout.Value < 500) Then   ' set to minimum
                    peakTimeout.Value = 500
                End If

            End If
        End If

        ' Focus moves to the timeout entry whether or not a device is connected.
        peakTimeout.Focus()
    End Sub


    Private Sub CommandInterfaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandInterfaceToolStripMenuItem.Click
        If (connected = True) Then
            USBTerm.Show()

        End If
    End Sub

    ''' <summary>
    ''' A setpoint strictly between 0 and miniset (the device minimum from K6) is raised to miniset,
    ''' while 0 itself is sent unchanged. phHoldCSet sends the same "KS" command, so both controls
    ''' set one device value.
    ''' </summary>
    Private Sub ccCSSet_Click(sender As System.Object, e As System.EventArgs) Handles ccCSSet.Click

        If ((ccCurrentSetpoint.Value < CDbl(miniset)) And ccCurrentSetpoint.Value > 0) Then
            ccCurrentSetpoint.Value = CDec(miniset)
        End If

        RBytes = 1
        Nbytes = 7
        wbuffer(0) = 75     'K
        wbuffer(1) = 83     'S
        wbuffer(6) = 42     '*

        Dim ccsp As Integer
        Dim c As String
        ' Assigning the Decimal to an Integer rounds halves to even, e.g. 12.5 becomes 12. The
        ' result is padded to four digits, so 750 gives K S 0 7 5 0 *.
        ccsp = ccCurrentSetpoint.Value
        c = ccsp
        If (ccsp < 10) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = 48     '0
            wbuffer(5) = Asc(Mid(c, 1, 1))

        ElseIf (ccsp < 100) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))
            wbuffer(5) = Asc(Mid(c, 2, 1))
        ElseIf (ccsp < 1000) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
            wbuffer(5) = Asc(Mid(c, 3, 1))

        Else
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))
            wbuffer(5) = Asc(Mid(c, 4, 1))

        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Current Setpoint set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Index 0 enables setpoint entry and sends "A0*"; any other index disables it and sends "A1*".
    ''' The setting is shared with hCmdSrc and mDCmdSrc.
    ''' </summary>
    Private Sub ccSetptSrc_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles ccSetptSrc.SelectionChangeCommitted

        RBytes = 1
        Nbytes = 3
        wbuffer(0) = 65     'A
        wbuffer(2) = 42     '*

        If (ccSetptSrc.SelectedIndex() = 0) Then
            wbuffer(1) = 48
            Label16.Enabled = True
            ccCurrentSetpoint.Enabled = True
            ccCSSet.Enabled = True
        Else
            wbuffer(1) = 49
            Label16.Enabled = False
            ccCurrentSetpoint.Enabled = False
            ccCSSet.Enabled = False
        End If

        If (connected = True) Then
            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Command source updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0
        End If

    End Sub

    ''' <summary>
    ''' Sends "X0*" or "X1*". mEnableSet sends the same command, and readQ sets both combos from
    ''' character 37 of the Q reply.
    ''' </summary>
    Private Sub ccEnableSet_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles ccEnableSet.SelectionChangeCommitted

        If (connected = True) Then
            RBytes = 1
            Nbytes = 3
            wbuffer(0) = 88     'X
            wbuffer(2) = 42     '*

            If (ccEnableSet.SelectedIndex() = 0) Then
                wbuffer(1) = 48

            Else
                wbuffer(1) = 49

            End If

            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "External Enable Input updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0
        End If

    End Sub

    ''' <summary>
    ''' Changes only the local units and range of mFrequency; nothing reaches the device until
    ''' mFrqSet sends "HM" or "HZ". Hz allows 1 to 5000 and starts at 1; mHz allows 80 to 1000 in
    ''' steps of 5 and starts at 1000. settingsChanged is set even though nothing was sent.
    ''' </summary>
    Private Sub HzRange_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HzRange.SelectionChangeCommitted

        If (connected = True) Then

            If (HzRange.SelectedIndex() = 0) Then   'Hz

                MHZ = False

                mFrequency.Minimum = 1
                mFrequency.Maximum = 5000
                mFrequency.Increment = 1
                mFrequency.Value = 1

            Else        'mHz
                MHZ = True
                mFrequency.Minimum = 80
                mFrequency.Maximum = 1000
                mFrequency.Increment = 5
                mFrequency.Value = 1000
            End If

            settingsChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Works like ccFrqSet, but the letter after 'H' follows the unit: "HMnnnn*" in mHz and
    ''' "HZnnnn*" in Hz. The dither check compares the raw number whatever the unit, so in mHz only
    ''' the value 1000 keeps the dither group enabled.
    ''' </summary>
    Private Sub mFrqSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mFrqSet.Click

        Dim c As String
        Dim ditherDisabledFlag As Boolean = False

        'Disable Dither controls if frequency is less than 1000Hz.

        If (mFrequency.Value < 1000) Then
            AdvancedSettings.GroupBox4.Enabled = False      'Disable Dither controls if frequency is less than 1000Hz.
            If (ditherEn = -1) Then                         'Disable dither if it is currently forced on
                ditherEn = 0
                AdvancedSettings.DitherCmdSrc.SelectedIndex = ditherEn
                RBytes = 1
                Nbytes = 4
                wbuffer(0) = 75     'K
                wbuffer(1) = 81     'Q
                wbuffer(2) = 83     'S
                wbuffer(3) = 42     '*

                SendUSBCommand(wbuffer, Nbytes, RBytes)

                If cmdSuccess = 0 Then
                    settingsChanged = True
                    ditherDisabledFlag = True
                End If
            End If
        Else
            AdvancedSettings.GroupBox4.Enabled = True
        End If


        RBytes = 1
        Nbytes = 7
        wbuffer(0) = 72     'H

        ' In mHz every value is rounded down to a multiple of 5, e.g. 997 becomes 995 and goes out
        ' as H M 0 9 9 5 *. In Hz only values above 1000 are rounded.
        If HzRange.SelectedItem = "mHz" Then
            wbuffer(1) = 77     'M
            mFrequency.Value = mFrequency.Value - (mFrequency.Value Mod 5)
        Else
            wbuffer(1) = 90     'Z

            If (mFrequency.Value > 1000) Then
                mFrequency.Value = mFrequency.Value - (mFrequency.Value Mod 5)
            End If

        End If

        wbuffer(6) = 42     '*


        c = Me.mFrequency.Value
        If (Me.mFrequency.Value < 10) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = 48     '0
            wbuffer(5) = Asc(Mid(c, 1, 1))
        ElseIf (Me.mFrequency.Value < 100) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))
            wbuffer(5) = Asc(Mid(c, 2, 1))
        ElseIf (Me.mFrequency.Value < 1000) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
            wbuffer(5) = Asc(Mid(c, 3, 1))

        Else
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))
            wbuffer(5) = Asc(Mid(c, 4, 1))

        End If

        ' Same gate as in ccFrqSet: a failed dither-off command blocks the frequency command.
        If (cmdSuccess = 0) Then
            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Frequency set"
                settingsChanged = True

                If ditherDisabledFlag = True Then
                    MessageCenter.AppendText(". Dither Not available if frequency less than 1000Hz.")
                End If

            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0
    End Sub

    Private Sub mDutySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDutySet.Click

        RBytes = 1
        Nbytes = 6
        wbuffer(0) = 68     'D
        wbuffer(5) = 42     '*

        Dim dc As Integer
        Dim c As String
        ' Converts percent to device counts, where 100% is 5000: 37% gives 37 × 5000 / 100 = 1850,
        ' sent as D 1 8 5 0 *. readQ divides by 50 to convert back.
        dc = mDuty.Value * 5000 / 100
        c = dc
        If (dc < 10) Then
            wbuffer(1) = 48     '0
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))

        ElseIf (dc < 100) Then
            wbuffer(1) = 48     '0
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
        ElseIf (dc < 1000) Then
            wbuffer(1) = 48     '0
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))

        Else
            wbuffer(1) = Asc(Mid(c, 1, 1))
            wbuffer(2) = Asc(Mid(c, 2, 1))
            wbuffer(3) = Asc(Mid(c, 3, 1))
            wbuffer(4) = Asc(Mid(c, 4, 1))
        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Duty set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Uses its own 4-byte buffer, so the shared wbuffer is untouched. Index 0 sends "V1*", index 1
    ''' sends "V5*" and any other index "V2*"; readQ maps raw 1, 5 and 2 back to indices 0, 1 and 2.
    ''' </summary>
    Private Sub mDutyRes_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDutyRes.SelectionChangeCommitted

        Dim wbuf(3) As Byte

        RBytes = 1
        Nbytes = 3
        wbuf(0) = 86        'V
        wbuf(2) = 42        '*

        If (mDutyRes.SelectedIndex = 0) Then
            wbuf(1) = 49        '1
        ElseIf (mDutyRes.SelectedIndex = 1) Then
            wbuf(1) = 53        '5
        Else
            wbuf(1) = 50        '2
        End If

        If (connected = True) Then
            SendUSBCommand(wbuf, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Duty resolution updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0
        End If

    End Sub

    ''' <summary>
    ''' Sends "P0*" for index 0 and "P1*" otherwise; readQ reads the setting back from character 29
    ''' of the Q reply.
    ''' </summary>
    Private Sub mOutAct_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOutAct.SelectionChangeCommitted

        Dim wbuf(3) As Byte
        RBytes = 1
        Nbytes = 3
        wbuf(0) = 80        'P
        wbuf(2) = 42        '*

        If (mOutAct.SelectedIndex = 0) Then
            wbuf(1) = 48    '0
        Else
            wbuf(1) = 49        '1
        End If

        If (connected = True) Then
            SendUSBCommand(wbuf, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Output select updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0
        End If

    End Sub


    ''' <summary>
    ''' Index 0 sends "A0*", enables the duty entry and disables the resolution choice; any other
    ''' index sends "A1*" and does the reverse.
    ''' </summary>
    Private Sub mDCmdSrc_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDCmdSrc.SelectionChangeCommitted

        RBytes = 1
        Nbytes = 3
        wbuffer(0) = 65     'A
        wbuffer(2) = 42     '*

        If (mDCmdSrc.SelectedIndex() = 0) Then
            wbuffer(1) = 48
            Label5.Enabled = True
            Label6.Enabled = True
            mDuty.Enabled = True
            mDutySet.Enabled = True
            Label7.Enabled = False
            mDutyRes.Enabled = False
        Else
            wbuffer(1) = 49
            Label5.Enabled = False
            Label6.Enabled = False
            mDuty.Enabled = False
            mDutySet.Enabled = False
            Label7.Enabled = True
            mDutyRes.Enabled = True
        End If

        If (connected = True) Then
            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Command source updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0
        End If

    End Sub

    ''' <summary>
    ''' Same "X" command as ccEnableSet, so both combos control one device setting.
    ''' </summary>
    Private Sub mEnableSet_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mEnableSet.SelectionChangeCommitted

        If (connected = True) Then
            RBytes = 1
            Nbytes = 3
            wbuffer(0) = 88     'X
            wbuffer(2) = 42     '*

            If (mEnableSet.SelectedIndex() = 0) Then
                wbuffer(1) = 48
            Else
                wbuffer(1) = 49

            End If

            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "External Enable Input updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0

        End If

    End Sub

    Private Sub peakCurrentSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles peakCurrentSet.Click

        RBytes = 1
        Nbytes = 7
        wbuffer(0) = 75     'K
        wbuffer(1) = 65     'A
        wbuffer(6) = 42     '*

        Dim pc As Integer
        Dim c As String
        ' Convert.ToInt32 rounds halves to even. The result is padded to four digits, e.g. 1200
        ' gives K A 1 2 0 0 *. ReadandUpdate keeps the control between miniset and measrng.
        pc = Convert.ToInt32(peakCurrent.Value)
        c = pc
        If (pc < 10) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = 48     '0
            wbuffer(5) = Asc(Mid(c, 1, 1))
        ElseIf (pc < 100) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))
            wbuffer(5) = Asc(Mid(c, 2, 1))
        ElseIf (pc < 1000) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
            wbuffer(5) = Asc(Mid(c, 3, 1))

        Else
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))
            wbuffer(5) = Asc(Mid(c, 4, 1))

        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Peak Current set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Sends "KTnnnnn*", 8 bytes with five digits. The index 1 range is sent as hundreds, and
    ''' readK1 multiplies reply values below 500 by 100 to reverse this.
    ''' </summary>
    Private Sub peakTimeoutSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles peakTimeoutSet.Click
        RBytes = 1
        Nbytes = 8
        wbuffer(0) = 75     'K
        wbuffer(1) = 84     'T
        wbuffer(7) = 42     '*

        Dim timeout As Integer
        Dim c As String

        If (peakTORng.SelectedIndex = 1) Then   ' Time units are "msec"
            ' Dividing by 100 and rounding halves to even snaps the control to what is sent: 2350
            ' gives 23.5, then 24, shown as 2400 and sent as K T 0 0 0 2 4 *.
            timeout = Convert.ToInt32(peakTimeout.Value / 100)
            peakTimeout.Value = timeout * 100
        Else
            timeout = Convert.ToInt32(peakTimeout.Value)
        End If

        c = timeout
        ' Five digits are needed because the index 0 range reaches 25000.
        If (timeout < 10) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = 48     '0
            wbuffer(5) = 48     '0
            wbuffer(6) = Asc(Mid(c, 1, 1))
        ElseIf (timeout < 100) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = 48     '0
            wbuffer(5) = Asc(Mid(c, 1, 1))
            wbuffer(6) = Asc(Mid(c, 2, 1))
        ElseIf (timeout < 1000) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))
            wbuffer(5) = Asc(Mid(c, 2, 1))
            wbuffer(6) = Asc(Mid(c, 3, 1))
        ElseIf (timeout < 10000) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
            wbuffer(5) = Asc(Mid(c, 3, 1))
            wbuffer(6) = Asc(Mid(c, 4, 1))
        Else
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))
            wbuffer(5) = Asc(Mid(c, 4, 1))
            wbuffer(6) = Asc(Mid(c, 5, 1))

        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Peak Timeout set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0
    End Sub


    ''' <summary>
    ''' Same sequence as ccFrqSet, applied to the hold frequency. It uses the same "HZ" command, and
    ''' ReadandUpdate loads ccFrequency and phFrequency from the one value read into mFrequency.
    ''' </summary>
    Private Sub phFSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles phFSet.Click

        Dim c As String
        Dim ditherDisabledFlag As Boolean = False

        'Disable Dither controls if frequency is less than 1000Hz.

        If (phFrequency.Value < 1000) Then
            AdvancedSettings.GroupBox4.Enabled = False      'Disable Dither controls if frequency is less than 1000Hz.
            If (ditherEn = -1) Then                         'Disable dither if it is currently forced on
                ditherEn = 0
                AdvancedSettings.DitherCmdSrc.SelectedIndex = ditherEn
                RBytes = 1
                Nbytes = 4
                wbuffer(0) = 75     'K
                wbuffer(1) = 81     'Q
                wbuffer(2) = 83     'S
                wbuffer(3) = 42     '*

                SendUSBCommand(wbuffer, Nbytes, RBytes)

                If cmdSuccess = 0 Then
                    settingsChanged = True
                    ditherDisabledFlag = True
                End If
            End If
        Else
            AdvancedSettings.GroupBox4.Enabled = True
        End If

        RBytes = 1
        Nbytes = 7
        wbuffer(0) = 72     'H
        wbuffer(1) = 90     'Z

        If (phFrequency.Value > 1000) Then      'Set frequency resolution to 5 Hz for frequency values higher than 1000Hz
            phFrequency.Value = phFrequency.Value - (phFrequency.Value Mod 5)
        End If

        wbuffer(6) = 42     '*


        c = Me.phFrequency.Value
        If (Me.phFrequency.Value < 10) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = 48     '0
            wbuffer(5) = Asc(Mid(c, 1, 1))
        ElseIf (Me.phFrequency.Value < 100) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))
            wbuffer(5) = Asc(Mid(c, 2, 1))
        ElseIf (Me.phFrequency.Value < 1000) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
            wbuffer(5) = Asc(Mid(c, 3, 1))

        Else
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))
            wbuffer(5) = Asc(Mid(c, 4, 1))

        End If

        If cmdSuccess = 0 Then

            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Hold Frequency set"
                settingsChanged = True

                If ditherDisabledFlag = True Then
                    MessageCenter.AppendText(". Dither Not available if frequency less than 1000Hz.")
                End If

            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0
    End Sub

    ''' <summary>
    ''' Same minimum rule and "KS" command as ccCSSet. ReadandUpdate copies ccCurrentSetpoint into
    ''' phHoldCurrent, so the two controls show one device value.
    ''' </summary>
    Private Sub phHoldCSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles phHoldCSet.Click

        If ((phHoldCurrent.Value < CDbl(miniset)) And phHoldCurrent.Value > 0) Then
            phHoldCurrent.Value = CDec(miniset)
        End If

        RBytes = 1
        Nbytes = 7
        wbuffer(0) = 75     'K
        wbuffer(1) = 83     'S
        wbuffer(6) = 42     '*

        Dim phhc As Integer
        Dim c As String
        phhc = phHoldCurrent.Value
        c = phhc
        If (phhc < 10) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = 48     '0
            wbuffer(5) = Asc(Mid(c, 1, 1))
        ElseIf (phhc < 100) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))
            wbuffer(5) = Asc(Mid(c, 2, 1))
        ElseIf (phhc < 1000) Then
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
            wbuffer(5) = Asc(Mid(c, 3, 1))

        Else
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))
            wbuffer(5) = Asc(Mid(c, 4, 1))

        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Hold Current set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0
    End Sub

    ''' <summary>
    ''' Index 0 sends "KUS*" and disables trigger frequency and duty entry; any other index sends
    ''' "KUN*" and enables them. The controls change even when disconnected, but the command is sent
    ''' only while connected.
    ''' </summary>
    Private Sub TrigTiming_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrigTiming.SelectionChangeCommitted

        RBytes = 1
        Nbytes = 4
        wbuffer(0) = 75     'K
        wbuffer(1) = 85     'U
        wbuffer(3) = 42     '*

        If (TrigTiming.SelectedIndex() = 0) Then
            wbuffer(2) = 83     'S

            Label22.Enabled = False
            TFreqSetButton.Enabled = False
            TFrequency.Enabled = False
            Label21.Enabled = False
            TDuty.Enabled = False
            TDutySetButton.Enabled = False

            phFrequency.Focus()

        Else
            wbuffer(2) = 78     'N

            Label22.Enabled = True
            TFreqSetButton.Enabled = True
            TFrequency.Enabled = True
            Label21.Enabled = True
            TDuty.Enabled = True
            TDutySetButton.Enabled = True
            TFrequency.Focus()

        End If

        If (connected = True) Then
            SendUSBCommand(wbuffer, Nbytes, RBytes)

            If cmdSuccess = 0 Then
                MessageCenter.Text = "Trigger Timing Select updated"
                settingsChanged = True
            ElseIf cmdSuccess = 4 Then
                MessageCenter.Text = "Command Error"
            Else
                MessageCenter.Text = "Device Error"
            End If
            cmdSuccess = 0
        End If

    End Sub

    ''' <summary>
    ''' Same "D" command and percent-to-counts scaling as mDutySet, so hold duty and manual duty are
    ''' one device value; readQ copies mDuty into phHoldDuty.
    ''' </summary>
    Private Sub phHoldDutySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles phHoldDutySet.Click
        RBytes = 1
        Nbytes = 6
        wbuffer(0) = 68     'D
        wbuffer(5) = 42     '*

        Dim hdc As Integer
        Dim c As String
        ' For example, 50% gives 50 × 5000 / 100 = 2500, sent as D 2 5 0 0 *.
        hdc = phHoldDuty.Value * 5000 / 100
        c = hdc
        If (hdc < 10) Then
            wbuffer(1) = 48     '0
            wbuffer(2) = 48     '0
            wbuffer(3) = 48     '0
            wbuffer(4) = Asc(Mid(c, 1, 1))

        ElseIf (hdc < 100) Then
            wbuffer(1) = 48     '0
            wbuffer(2) = 48     '0
            wbuffer(3) = Asc(Mid(c, 1, 1))
            wbuffer(4) = Asc(Mid(c, 2, 1))
        ElseIf (hdc < 1000) Then
            wbuffer(1) = 48     '0
            wbuffer(2) = Asc(Mid(c, 1, 1))
            wbuffer(3) = Asc(Mid(c, 2, 1))
            wbuffer(4) = Asc(Mid(c, 3, 1))

        Else
            wbuffer(1) = Asc(Mid(c, 1, 1))
            wbuffer(2) = Asc(Mid(c, 2, 1))
            wbuffer(3) = Asc(Mid(c, 3, 1))
            wbuffer(4) = Asc(Mid(c, 4, 1))

        End If

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Hold Duty set"
            settingsChanged = True
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        cmdSuccess = 0
    End Sub

    ''' <summary>
    ''' Writes NB bytes of cbuffer, reads up to RB bytes into rbuffer and leaves the trimmed text in
    ''' s for the caller to parse. cmdSuccess starts at 1, so any path that does not assign it
    ''' reports a failure.
    ''' </summary>
    Friend Sub SendUSBCommand(ByVal cbuffer() As Byte, ByVal NB As UInteger, ByVal RB As UInteger)

        cmdSuccess = 1

        device_open = False
        ' Flushing both directions first drops leftover bytes from an earlier exchange, so they
        ' are not taken as part of this reply.
        Status = HidUart_FlushBuffers(m_hiduart, True, True)
        Status = HidUart_IsOpened(m_hiduart, device_open)

        If (Status = HID_UART_SUCCESS) Then
            ' A handle that reports itself closed leaves cmdSuccess at 1.
            If (device_open) Then
                Status = HidUart_Write(m_hiduart, cbuffer, NB, NumbytesWritten)
                If Status = HID_UART_SUCCESS Then
                    Status = HidUart_Read(m_hiduart, rbuffer, RB, NumbytesRead)
                    If (Status = HID_UART_SUCCESS) Then
                        If (NumbytesRead > 0) Then
                            s = System.Text.Encoding.UTF8.GetString(rbuffer)
                            s = s.Substring(0, NumbytesRead)
                            ' A one-byte reply is an acknowledgement: '$' means success (0),
                            ' anything else a rejected command (4). Longer replies count as
                            ' success without any content check; the read routines validate the
                            ' values themselves.
                            If NumbytesRead = 1 Then
                                If s.Substring(0, 1) = "$" Then
                                    cmdSuccess = 0
                                Else
                                    cmdSuccess = 4
                                End If
                            Else
                                cmdSuccess = 0
                            End If
                        Else
                            ' No bytes arrived before the read timeout.
                            cmdSuccess = 1
                        End If
                    End If
                End If
            End If
        Else
            cmdSuccess = 2      'No device found
            device_open = False

            ' After a failed open check, the handle is checked again and closed if it is still
            ' open. connected then drops, so the handlers that test it stop sending.
            Status = HidUart_IsOpened(m_hiduart, device_open)

            If (Status = HID_UART_SUCCESS) Then
                If (device_open) Then
                    Status = HidUart_Close(m_hiduart)
                    connected = False
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs the queries in a fixed order. Q comes first because readK1 reads hCmdSrc, which readQ
    ''' has just set from the device. K6 must come before the K1 values are applied: Minimum/Maximum
    ''' have to hold the device limits before Value is set, since NumericUpDown throws when Value
    ''' falls outside them.
    ''' </summary>
    Private Sub ReadandUpdate()

        readResponse = ""

        readQ()

        ' Each later query runs only while every earlier one succeeded, so the first failure ends
        ' the chain.
        If cmdSuccess = 0 Then
            readK1()
        End If
        If cmdSuccess = 0 Then
            readK2()
        End If
        If cmdSuccess = 0 Then
            readK3()
        End If
        If cmdSuccess = 0 Then
            readK6()
        End If
        If cmdSuccess = 0 Then
            ' minfreq, miniset and measrng are Strings; they are converted implicitly when used as
            ' limits here and in the numeric comparisons below.
            ccFrequency.Minimum = minfreq
            phFrequency.Minimum = minfreq

            peakCurrent.Minimum = miniset
            peakCurrent.Maximum = measrng
            ' A range of exactly 2000 caps both current setpoints at 2000; any other range allows
            ' 3500.
            If (measrng = 2000) Then     'Check measurement range, set current setpoint range accordingly
                ccCurrentSetpoint.Maximum = 2000
                phHoldCurrent.Maximum = 2000
            Else
                ccCurrentSetpoint.Maximum = 3500
                phHoldCurrent.Maximum = 3500

            End If

            ' For example, with minfreq 100 and mFrequency at 50 Hz, both controls show 100. In
            ' mHz mode they always show minfreq.
            If (mFrequency.Value < minfreq Or MHZ = True) Then 'Set CC Frequency to minimum if GUI changed to reflect old value
                ccFrequency.Value = minfreq
                phFrequency.Value = minfreq
            Else
                ccFrequency.Value = mFrequency.Value
                phFrequency.Value = mFrequency.Value
            End If

            ' A peak current outside miniset to measrng is shown as miniset, e.g. a raw 2500 with
            ' measrng 2000.
            If (peakCurrentTemp > measrng Or peakCurrentTemp < miniset) Then
                peakCurrent.Value = miniset
            Else
                peakCurrent.Value = peakCurrentTemp
            End If

            ' A zero setpoint is kept; anything between zero and miniset is raised to miniset.
            If (ccCurrentSPTemp = 0) Then
                ccCurrentSetpoint.Value = 0
            ElseIf (ccCurrentSPTemp < miniset) Then
                ccCurrentSetpoint.Value = CDec(miniset)
            Else
                ccCurrentSetpoint.Value = ccCurrentSPTemp
            End If

            ' Hold current and the proportional setpoint share the device's "KS" value.
            phHoldCurrent.Value = ccCurrentSetpoint.Value

            ' peakTimeoutTemp has already been scaled, and its matching range set, by readK1.
            peakTimeout.Value = peakTimeoutTemp
        End If

        ' K7 runs after K1, so its trigger timing replaces the choice readK1 made from the timeout
        ' value; K9 then loads the peak factor.
        If cmdSuccess = 0 Then
            readK7()
        End If
        If cmdSuccess = 0 Then
            readK9()
        End If

        If cmdSuccess = 0 Then
            MessageCenter.Text = "Current settings read and updated"
        ElseIf cmdSuccess = 4 Then
            MessageCenter.Text = "Command Error"
        Else
            MessageCenter.Text = "Device Error"
        End If

        ' Reset so that callers and the next command start from success; the status message above
        ' is the only report.
        cmdSuccess = 0

    End Sub

    ''' <summary>
    ''' Sends "K1*" and expects a 56-byte reply. It takes OpMode from characters 7 to 11 (1-based
    ''' Mid), copies it into newMode and enables only that mode's group. Unknown modes show Manual
    ''' and raise OutOfRange.
    ''' </summary>
    Private Sub readK1()

        RBytes = 56
        Nbytes = 3
        wbuffer(0) = 75     'K
        wbuffer(1) = 49     '1
        wbuffer(2) = 42     '*

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If (cmdSuccess = 0) Then

            ' Ramp and Cycle start disabled and are re-enabled only for mode 0, mode 2 and the
            ' unknown-mode fallback.
            RampToolStripMenuItem.Enabled = False
            CycleToolStripMenuItem.Enabled = False

            readResponse = readResponse & s

            OpMode = Val(Mid(s, 7, 5))

            newMode = OpMode

            ' For the peak/hold modes the phGroup case comes from the mode and hCmdSrc: mode 3
            ' gives 1 or 2, mode 1 gives 3 or 4, mode 5 gives 5 or 6, mode 4 gives 7 or 8. The odd
            ' case applies when hCmdSrc is at index 1.
            Select Case (OpMode)

                Case 0

                    ModeSetting.Text = "Manual"
                    ManualGB.Enabled = True
                    CcurrentGB.Enabled = False
                    PhGB.Enabled = False
                    CycleToolStripMenuItem.Enabled = True
                    RampToolStripMenuItem.Enabled = True

                    ' Applies the same duty/resolution enabling as mDCmdSrc, using the source
                    ' readQ has just loaded.
                    If (mDCmdSrc.SelectedIndex() = 0) Then
                        wbuffer(1) = 48
                        Label5.Enabled = True
                        Label6.Enabled = True
                        mDuty.Enabled = True
                        mDutySet.Enabled = True
                        Label7.Enabled = False
                        mDutyRes.Enabled = False
                    Else
                        wbuffer(1) = 49
                        Label5.Enabled = False
                        Label6.Enabled = False
                        mDuty.Enabled = False
                        mDutySet.Enabled = False
                        Label7.Enabled = True
                        mDutyRes.Enabled = True
                    End If

                Case 1

                    ModeSetting.Text = "Peak Current, Duty Cycle Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False

                    If (hCmdSrc.SelectedIndex() = 1) Then
                        sel = 3
                    Else
                        sel = 4
                    End If

                    phGroup(sel)

                    PhGB.Enabled = True

                    peakCurrentSet.Select()

                Case 2
                    ModeSetting.Text = "Proportional (Current) Control"
                    ManualGB.Enabled = False
                    PhGB.Enabled = False
                    CcurrentGB.Enabled = True
                    CycleToolStripMenuItem.Enabled = True
                    RampToolStripMenuItem.Enabled = True
                    If (ccSetptSrc.SelectedIndex() = 1) Then
                        Label16.Enabled = False
                        ccCurrentSetpoint.Enabled = False
                        ccCSSet.Enabled = False
                    Else
                        Label16.Enabled = True
                        ccCurrentSetpoint.Enabled = True
                        ccCSSet.Enabled = True
                    End If

                Case 3

                    ModeSetting.Text = "Peak Current, Current Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False

                    peakCurrentSet.Select()

                    If (hCmdSrc.SelectedIndex() = 1) Then
                        sel = 1
                    Else
                        sel = 2
                    End If

                    phGroup(sel)

                    PhGB.Enabled = True

                Case 4

                    ModeSetting.Text = "Timed Peak, Duty Cycle Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False

                    peakCurrentSet.Select()

                    If (hCmdSrc.SelectedIndex() = 1) Then
                        sel = 7
                    Else
                        sel = 8
                    End If

                    phGroup(sel)

                    PhGB.Enabled = True

                Case 5

                    ModeSetting.Text = "Timed Peak, Current Hold"
                    CcurrentGB.Enabled = False
                    ManualGB.Enabled = False

                    peakCurrentSet.Select()

                    If (hCmdSrc.SelectedIndex() = 1) Then
                        sel = 5
                    Else
                        sel = 6
                    End If

                    phGroup(sel)

                    PhGB.Enabled = True

                Case Else

                    ModeSetting.Text = "Manual"
                    ManualGB.Enabled = True
                    CcurrentGB.Enabled = False
                    PhGB.Enabled = False

                    RampToolStripMenuItem.Enabled = True
                    CycleToolStripMenuItem.Enabled = True
                    OutOfRange = True
            End Select

            ' Characters 51 to 55, 18 to 22 and 40 to 44 are held in the Temp fields until
            ' ReadandUpdate has set the K6 limits.
            ccCurrentSPTemp = Val(Mid(s, 51, 5))

            peakCurrentTemp = Val(Mid(s, 18, 5))

            peakTimeoutTemp = Val(Mid(s, 40, 5))

            ' A raw timeout below 500 selects the index 1 range and is scaled by 100, e.g. 24
            ' becomes 2400 within 100 to 5000. The TrigTiming index set here is later replaced by
            ' readK7.
            If (peakTimeoutTemp < 500) Then
                peakTORng.SelectedIndex = 1
                peakTimeoutTemp = peakTimeoutTemp * 100
                TrigTiming.SelectedIndex = 1
                peakTimeout.Maximum = 5000 '5 sec
                peakTimeout.Minimum = 100
                peakTimeout.Increment = 100
            Else
                peakTORng.SelectedIndex = 0
                peakTimeout.Maximum = 25000
                peakTimeout.Minimum = 500
                peakTimeout.Increment = 50
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends "Q*" and expects a 37-byte reply. It sets the units and range of mFrequency before
    ''' loading its value, then fills the duty, command source, output, resolution and enable
    ''' controls; out-of-range values are clamped and flagged.
    ''' </summary>
    Private Sub readQ()

        RBytes = 37
        Nbytes = 2
        wbuffer(0) = 81     'Q
        wbuffer(1) = 42     '*

        SendUSBCommand(wbuffer, Nbytes, RBytes)
        If (cmdSuccess = 0) Then
            readResponse = s

            ' Character 14 'Z' means Hz; any other character selects mHz.
            If (Mid(s, 14, 1) = "Z") Then   'Hz

                HzRange.SelectedIndex = 0
                MHZ = False
                mFrequency.Minimum = 1
                mFrequency.Maximum = 5000
                mFrequency.Increment = 1

            Else                            'mHz
                HzRange.SelectedIndex = 1
                mFrequency.Minimum = 80
                mFrequency.Maximum = 1000
                mFrequency.Increment = 5
                MHZ = True
            End If

            ' Characters 15 to 19 are clamped to the range just set, which must be in place first
            ' because setting Value outside it throws.
            If (Val(Mid(s, 15, 5)) > mFrequency.Maximum) Then
                OutOfRange = True
                mFrequency.Value = mFrequency.Maximum
            ElseIf Val(Mid(s, 15, 5)) < mFrequency.Minimum Then
                OutOfRange = True
                mFrequency.Value = mFrequency.Minimum
            Else
                mFrequency.Value = Val(Mid(s, 15, 5))
            End If

            ' Dither availability follows the loaded frequency, using the same threshold as the
            ' frequency setters.
            If (mFrequency.Value < 1000) Then
                AdvancedSettings.GroupBox4.Enabled = False      'Disable Dither controls if frequency is less than 1000Hz.
            Else
                AdvancedSettings.GroupBox4.Enabled = True
            End If

            ' Converts device counts to percent: a raw 2500 gives 2500 × 100 / 5000 = 50. Anything
            ' above 5000 shows 100 and raises the flag.
            If ((Val(Mid(s, 21, 5)) * 100 / 5000) > 100) Then
                OutOfRange = True
                mDuty.Value = 100
            Else
                mDuty.Value = Val(Mid(s, 21, 5)) * 100 / 5000
            End If

            ' Hold duty mirrors the manual duty, since both use the device's "D" value.
            phHoldDuty.Value = mDuty.Value

            ' Character 27 is the shared command source, so it sets all three source combos. An
            ' unrecognised value selects index 1 and raises the flag.
            If Val(Mid(s, 27, 1) = 0) Then 'DC Cmd Source
                mDCmdSrc.SelectedIndex = 0
                ccSetptSrc.SelectedIndex = 0
                hCmdSrc.SelectedIndex = 0
            ElseIf Val(Mid(s, 27, 1) = 1) Then
                mDCmdSrc.SelectedIndex = 1
                ccSetptSrc.SelectedIndex = 1
                hCmdSrc.SelectedIndex = 1
            Else
                mDCmdSrc.SelectedIndex = 1
                ccSetptSrc.SelectedIndex = 1
                hCmdSrc.SelectedIndex = 1
                OutOfRange = True
            End If

            ' Character 29 is the output select; an unrecognised value selects index 1 and raises
            ' the flag.
            If Val(Mid(s, 29, 1)) = 0 Then
                mOutAct.SelectedIndex = 0
            ElseIf Val(Mid(s, 29, 1)) = 1 Then
                mOutAct.SelectedIndex = 1
            Else
                mOutAct.SelectedIndex = 1
                OutOfRange = True
            End If

            ' Characters 31 to 35 hold the duty resolution: raw 1, 5 and 2 map to indices 0, 1 and
            ' 2, and anything else selects index 0 with the flag.
            If Val(Mid(s, 31, 5)) = 2 Then
                mDutyRes.SelectedIndex = 2
            ElseIf Val(Mid(s, 31, 5)) = 5 Then
                mDutyRes.SelectedIndex = 1
            ElseIf Val(Mid(s, 31, 5)) = 1 Then
                mDutyRes.SelectedIndex = 0
            Else
                mDutyRes.SelectedIndex = 0
                OutOfRange = True
            End If

            ' Character 37, the last of the 37-byte reply, is the external enable setting shared
            ' by mEnableSet and ccEnableSet.
            If Val(Mid(s, 37, 1)) = 0 Then
                mEnableSet.SelectedIndex = 0
                ccEnableSet.SelectedIndex = 0
            ElseIf Val(Mid(s, 37, 1)) = 1 Then
                mEnableSet.SelectedIndex = 1
                ccEnableSet.SelectedIndex = 1
            Else
                mEnableSet.SelectedIndex = 1
                ccEnableSet.SelectedIndex = 1
                OutOfRange = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends "K2*" and expects a 56-byte reply. It fills the ramp fields from 5-character slices at
    ''' 7, 18, 29, 40 and 51. Only these Friend fields change; no control on this form is set.
    ''' </summary>
    Private Sub readK2()

        RBytes = 56
        Nbytes = 3
        wbuffer(0) = 75     'K
        wbuffer(1) = 50     '2
        wbuffer(2) = 42     '*

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If (cmdSuccess = 0) Then

            readResponse = readResponse & s
            ' The ramp DC increment is kept between 0.2 and 10.
            If (Val(Mid(s, 7, 5)) < 0.2) Then
                rmpdc = 0.2
                OutOfRange = True
            ElseIf (Val(Mid(s, 7, 5)) > 10) Then
                rmpdc = 10
                OutOfRange = True
            Else
                rmpdc = Val(Mid(s, 7, 5))
            End If
            ' The ramp current increment has only an upper bound of 1000.
            If (Val(Mid(s, 18, 5)) > 1000) Then
                rampi = 1000
                OutOfRange = True
            Else
                rampi = Val(Mid(s, 18, 5))
            End If
            ' A raw maximum below 2500 or above 5000 is replaced by the fixed value 50 or 100 and
            ' flagged.
            If (Val(Mid(s, 29, 5)) < 2500) Then
                dcmax = 50
                OutOfRange = True
            ElseIf (Val(Mid(s, 29, 5)) > 5000) Then
                dcmax = 100
                OutOfRange = True
            Else
                dcmax = Val(Mid(s, 29, 5))
            End If
            If (Val(Mid(s, 40, 5)) > 2500) Then
                dcmin = 50
                OutOfRange = True
            Else
                dcmin = Val(Mid(s, 40, 5))
            End If

            ' A raw change value below 50 is replaced by 1, and one above 5000 by 100, each with
            ' the flag.
            If (Val(Mid(s, 51, 5)) < 50) Then
                dcxch = 1
                OutOfRange = True
            ElseIf (Val(Mid(s, 51, 5)) > 5000) Then
                dcxch = 100
                OutOfRange = True

            Else
                dcxch = Val(Mid(s, 51, 5))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sends "K3*" and expects a 41-byte reply holding five 5-character gains at 4, 12, 20, 28 and
    ''' 36. Val's Double is stored as text in the String fields, and the checks below compare them
    ''' numerically through implicit conversion.
    ''' </summary>
    Private Sub readK3()

        RBytes = 41
        Nbytes = 3
        wbuffer(0) = 75     'K
        wbuffer(1) = 51     '3
        wbuffer(2) = 42     '*

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If (cmdSuccess = 0) Then

            readResponse = readResponse & s

            lt = Val(Mid(s, 4, 5))
            kp = Val(Mid(s, 12, 5))
            ki = Val(Mid(s, 20, 5))
            kd = Val(Mid(s, 28, 5))
            kg = Val(Mid(s, 36, 5))

            ' lt is held within 1 to 200; kp and kg (below) within 1 to 1000.
            If (lt < 1) Then
                lt = 1
                OutOfRange = True
            ElseIf (lt > 200) Then
                lt = 200
                OutOfRange = True
            End If

            If (kp < 1) Then
                kp = 1
                OutOfRange = True
            ElseIf (kp > 1000) Then
                kp = 1000
                OutOfRange = True
            End If

            ' ki and kd have only an upper bound of 1000, so zero is kept.
            If (ki > 1000) Then
                ki = 1000
                OutOfRange = True
            End If

            If (kd > 1000) Then
                kd = 1000
                OutOfRange = True
            End If

            If (kg < 1) Then
                kg = 1
                OutOfRange = True
            ElseIf (kg > 1000) Then
                kg = 1000
                OutOfRange = True
            End If

        End If

    End Sub


    ''' <summary>
    ''' Sends "K6*" and expects a 39-byte reply with the device limits at characters 9, 22 and 34.
    ''' Nothing is checked or flagged here; ReadandUpdate applies the values as control limits right
    ''' after.
    ''' </summary>
    Private Sub readK6()

        RBytes = 39
        Nbytes = 3
        wbuffer(0) = 75     'K
        wbuffer(1) = 54     '6
        wbuffer(2) = 42     '*

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If (cmdSuccess = 0) Then
            readResponse = readResponse & s

            minfreq = Val(Mid(s, 9, 5))
            measrng = Val(Mid(s, 22, 5))
            miniset = Val(Mid(s, 34, 5))
        End If

    End Sub


    ''' <summary>
    ''' Sends "K7*" and expects a 57-byte reply with trigger timing, trigger frequency, trigger duty
    ''' and the three dither values.
    ''' </summary>
    Private Sub readK7()

        RBytes = 57
        Nbytes = 3
        wbuffer(0) = 75     'K
        wbuffer(1) = 55     '7
        wbuffer(2) = 42     '*

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If (cmdSuccess = 0) Then
            readResponse = readResponse & s
            ' Characters 7 to 11 select trigger timing; this replaces the choice readK1 made, and
            ' the enabling below matches what the TrigTiming handler does.
            If (Val(Mid(s, 7, 5)) = 0) Then         'Trigger Timing
                TrigTiming.SelectedIndex = 0
            ElseIf (Val(Mid(s, 7, 5)) = 1) Then
                TrigTiming.SelectedIndex = 1
            Else                                    'Default if unrecognized output
                TrigTiming.SelectedIndex = 1
                OutOfRange = True
            End If

            If (TrigTiming.SelectedIndex() = 0) Then

                Label22.Enabled = False
                TFreqSetButton.Enabled = False
                TFrequency.Enabled = False
                Label21.Enabled = False
                TDuty.Enabled = False
                TDutySetButton.Enabled = False

            Else

                Label22.Enabled = True
                TFreqSetButton.Enabled = True
                TFrequency.Enabled = True
                Label21.Enabled = True
                TDuty.Enabled = True
                TDutySetButton.Enabled = True

            End If

            ' Characters 18 to 22 are clamped to TFrequency's own limits.
            If (Val(Mid(s, 18, 5)) > TFrequency.Maximum) Then
                OutOfRange = True
                TFrequency.Value = TFrequency.Maximum
            ElseIf (Val(Mid(s, 18, 5)) < TFrequency.Minimum) Then
                OutOfRange = True
                TFrequency.Value = TFrequency.Minimum
            Else
                TFrequency.Value = Val(Mid(s, 18, 5))
            End If

            ' Characters 29 to 33 are held within 10 to 90, the same limits TDutySetButton sends.
            If (Val(Mid(s, 29, 5)) > 90) Then
                OutOfRange = True
                TDuty.Value = 90
            ElseIf (Val(Mid(s, 29, 5)) < 10) Then
                OutOfRange = True
                TDuty.Value = 10
            Else
                TDuty.Value = Val(Mid(s, 29, 5))
            End If

            ' Dither enable, frequency and amplitude come from characters 37, 45 and 53; the
            ' amplitude slice ends at character 57, the last of the reply.
            ditherF = Val(Mid(s, 45, 5))
            ditherEn = Val(Mid(s, 37, 5))
            ditherA = Val(Mid(s, 53, 5))

            ' Values above 1 become 0 with the flag; 0, 1 and -1 (forced on) are kept.
            If (ditherEn > 1) Then
                ditherEn = 0
                OutOfRange = True
            End If

            ' Dither frequency is held within 50 to 500.
            If (ditherF < 50) Then
                ditherF = 50
                OutOfRange = True
            ElseIf (ditherF > 500) Then
                ditherF = 500
                OutOfRange = True
            End If

            ' Dither amplitude is held within 1 to 10.
            If (ditherA > 10) Then
                ditherA = 10
                OutOfRange = True
            ElseIf (ditherA < 1) Then
                ditherA = 1
                OutOfRange = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sends "K9*" and expects a 14-byte reply carrying the peak factor in characters 9 to 13.
    ''' </summary>
    Private Sub readK9()

        RBytes = 14
        Nbytes = 3
        wbuffer(0) = 75     'K
        wbuffer(1) = 57     '9
        wbuffer(2) = 42     '*

        SendUSBCommand(wbuffer, Nbytes, RBytes)

        If (cmdSuccess = 0) Then
            readResponse = readResponse & s

            ' Any value outside 10 to 100 is shown as 100 and flagged.
            If (Val(Mid(s, 9, 5)) > 100) Then
                OutOfRange = True
                peakFactor.Value = 100
            ElseIf (Val(Mid(s, 9, 5)) < 10) Then
                OutOfRange = True
                peakFactor.Value = 100
            Else
                peakFactor.Value = Val(Mid(s, 9, 5))

            End If

        End If


    End Sub

    ''' <summary>
    ''' Sets the enabled state of four entry rows: peak current (Label14), hold current (Label15),
    ''' hold duty (Label12) and peak factor (Label23). Peak current is on in cases 1 to 4, hold
    ''' current in 2 and 6, hold duty in 4 and 8, and peak factor in 1, 2, 5 and 6. Any other sel
    ''' changes nothing.
    ''' </summary>
    Private Sub phGroup(ByVal sel As Integer)
        If (sel = 1) Then
            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = True
            peakFactor.Enabled = True
            setPeakFactor.Enabled = True
        ElseIf (sel = 2) Then 'Peak current, current hold

            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = True
            phHoldCurrent.Enabled = True
            phHoldCSet.Enabled = True

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = True
            peakFactor.Enabled = True
            setPeakFactor.Enabled = True
        ElseIf (sel = 3) Then
            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False
        ElseIf (sel = 4) Then 'Peak current, pwm hold

            Label14.Enabled = True
            peakCurrent.Enabled = True
            peakCurrentSet.Enabled = True

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = True
            phHoldDuty.Enabled = True
            phHoldDutySet.Enabled = True

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False
        ElseIf (sel = 5) Then   'timed peak, current hold
            Label14.Enabled = False
            peakCurrent.Enabled = False
            peakCurrentSet.Enabled = False

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = True
            peakFactor.Enabled = True
            setPeakFactor.Enabled = True
        ElseIf (sel = 6) Then   'timed peak, current hold
            Label14.Enabled = False
            peakCurrent.Enabled = False
            peakCurrentSet.Enabled = False

            Label15.Enabled = True
            phHoldCurrent.Enabled = True
            phHoldCSet.Enabled = True

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = True
            peakFactor.Enabled = True
            setPeakFactor.Enabled = True
        ElseIf (sel = 7) Then   'timed peak, pwm hold
            Label14.Enabled = False
            peakCurrent.Enabled = False
            peakCurrentSet.Enabled = False

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = False
            phHoldDuty.Enabled = False
            phHoldDutySet.Enabled = False

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False
        ElseIf (sel = 8) Then   'timed peak, pwm hold
            Label14.Enabled = False
            peakCurrent.Enabled = False
            peakCurrentSet.Enabled = False

            Label15.Enabled = False
            phHoldCurrent.Enabled = False
            phHoldCSet.Enabled = False

            Label12.Enabled = True
            phHoldDuty.Enabled = True
            phHoldDutySet.Enabled = True

            Label23.Enabled = False
            peakFactor.Enabled = False
            setPeakFactor.Enabled = False
        End If

    End Sub

End Class
