' Drives a USB HID-to-UART device through HidUart_ calls, sending short ASCII commands that end in
' &H2A and decoding the replies as text. ConnectP805 must run first. It finds the device by its
' IDs, opens it, sets the UART to 9600 baud 8-N-1, and sets connected only when the ID reply
' checks out. The other functions each fill a command buffer, pass it to SendUSBCommand, and turn
' the shared cmdSuccess code into the text they return in returnMessage. The handle, receive
' buffer, last reply and range fields live at module level and are shared by every call.
Imports System.Text


Module p805Module




    Private deviceString As New StringBuilder("", 256)
    Private Status As Integer
    Private i As Integer
    Private NumDevices As UInt32
    Private vid As UInt16
    Private pid As UInt16
    Private deviceVid As UInt16
    Private devicePid As UInt16
    Private deviceReleaseNumber As UInt16
    ''' <summary>
    ''' Handle filled by HidUart_Open in ConnectP805 and used by every later flush, read, write and
    ''' close.
    ''' </summary>
    Private m_hiduart As IntPtr
    Friend device_open As Boolean
    Friend deviceFound As Boolean
    Private NumbytesWritten As UInt32
    Private NumbytesRead As UInt32
    ''' <summary>
    ''' Shared 101-byte receive buffer. Each reply is decoded from it and cut to the byte count just
    ''' read, so leftover bytes past that count never reach s.
    ''' </summary>
    Private rbuffer(100) As Byte
    Private Nbytes As UInt32
    Private RBytes As UInt32
    Private Ival As Integer
    ''' <summary>
    ''' Text of the most recent reply; SetAnalogOn parses the range in use from it.
    ''' </summary>
    Private s As String
    ''' <summary>
    ''' Result of the last SendUSBCommand: 0 means a reply was received, 1 means no reply or a
    ''' failed step, and 2 means the open-check call itself failed.
    ''' </summary>
    Private cmdSuccess As Integer
    ''' <summary>
    ''' Set only by a valid ID reply in ConnectP805 and cleared whenever the handle is closed; the
    ''' SetAnalog functions send nothing unless it is True.
    ''' </summary>
    Private connected As Boolean = False
    Friend pNumber As String
    Friend sNumber As String
    Friend hVersion As String
    Friend sVersion As String
    Friend returnMessage As String
    ''' <summary>
    ''' Set to 0 when SetAnalogP805 succeeds, and to 1 to 4 for the ranges 100, 500, 1000 and 5000
    ''' read back by SetAnalogOn.
    ''' </summary>
    Private rangeSetIndex As Integer
    Private rangeSetEnable As Boolean


    ''' <summary>
    ''' Flushes both buffers, writes NB bytes and reads up to RB bytes into rbuffer, leaving the
    ''' decoded reply in s. cmdSuccess starts at 1, so a failed write or read, or a device that is
    ''' not open, leaves it at 1.
    ''' </summary>
    Friend Sub SendUSBCommand(ByVal cbuffer() As Byte, ByVal NB As UInt32, ByVal RB As UInt32)
        cmdSuccess = 1

        device_open = False
        'write command to uSBXpress
        Status = HidUart_FlushBuffers(m_hiduart, True, True)
        Status = HidUart_IsOpened(m_hiduart, device_open)
        If Status = 0 Then
            If device_open Then
                Status = HidUart_Write(m_hiduart, cbuffer, NB, NumbytesWritten)
                If Status = 0 Then
                    'read back values from USbXpress
                    Status = HidUart_Read(m_hiduart, rbuffer, RB, NumbytesRead)

                    If Status = 0 Then
                        If NumbytesRead > 0 Then
                            'Decode bytes from P805
                            s = System.Text.Encoding.UTF8.GetString(rbuffer)
                            s = s.Substring(0, NumbytesRead)
                            cmdSuccess = 0
                        Else
                            cmdSuccess = 1
                        End If
                    End If

                End If
            End If
        Else
            ' The open-check call failed, so the device is treated as gone: the handle is closed
            ' if still open, and connected is cleared.
            cmdSuccess = 2
            device_open = False
            Status = HidUart_IsOpened(m_hiduart, device_open)
            If Status = 0 Then
                If device_open Then
                    Status = HidUart_Close(m_hiduart)
                    connected = False
                End If
            End If
        End If
        
    End Sub
    ''' <summary>
    ''' Opens the first device with the matching IDs, configures its UART, sends the two-byte ID
    ''' command and checks a reply of up to 45 bytes. If the device count call fails, returnMessage
    ''' keeps its previous value and is returned unchanged.
    ''' </summary>
    Friend Function ConnectP805()
        Dim cmdBuffer(3) As Byte
        Ival = 1

        deviceFound = False

        'Send ID command to P805
        cmdBuffer(0) = &H49S 'I
        cmdBuffer(1) = &H2AS
        'Look for devices
        Status = HidUart_GetNumDevices(NumDevices, vid, pid)
        i = 0
        If Status = 0 Then
            'Look for device with expected vid and pid
            While i < NumDevices
                'If device vid and pid match, open device
                If HidUart_GetAttributes(i, vid, pid, deviceVid, devicePid, deviceReleaseNumber) = 0 Then
                    If ((deviceVid = &H10C4S) And (devicePid = &H8A94)) Then
                        Status = HidUart_Open(m_hiduart, i, vid, pid)
                        deviceFound = True
                        ' Setting i to the count ends the loop after this pass, so only the first
                        ' matching device is opened.
                        i = NumDevices
                    End If
                End If
                i = i + 1
            End While
            'if device vid and pid match, look at serial number to see which P805
            If deviceFound Then
                'check device open before using
                Status = HidUart_IsOpened(m_hiduart, device_open)
                If Status = 0 Then
                    If device_open Then
                        'configure uart
                        Status = HidUart_SetUartConfig(m_hiduart, 9600, HID_UART_DATA_BITS.HID_UART_EIGHT_DATA_BITS, _
                        HID_UART_PARITY.HID_UART_NO_PARITY, _
                        HID_UART_FLOW_CONTROL.HID_UART_NO_FLOW_CONTROL, _
                        HID_UART_STOP_BITS.HID_UART_SHORT_STOP_BIT)
                        Status = HidUart_SetTimeouts(m_hiduart, 2000, 1000)
                        'Write ID command and read response
                        Status = HidUart_Write(m_hiduart, cmdBuffer, 2, NumbytesWritten)
                        If Status = 0 Then
                            Status = HidUart_Read(m_hiduart, rbuffer, 45, NumbytesRead)
                            If Status = 0 Then
                                If NumbytesRead > 0 Then
                                    'Decode bytes from P805
                                    s = System.Text.Encoding.UTF8.GetString(rbuffer)
                                    s = s.Substring(0, NumbytesRead)

                                    ' A valid reply ends in $. Characters 6 to 10 must then
                                    ' convert to 805; for example "00805" becomes 805 through the
                                    ' decimal conversion.
                                    If s.Substring(NumbytesRead - 1, 1) = "$" Then
                                        If Convert.ToInt32(Convert.ToDecimal(s.Substring(6, 5))) = 805 Then
                                            pNumber = "805"
                                            ' Serial number, hardware version and software version
                                            ' are taken from fixed offsets 39, 17 and 28, five
                                            ' characters each.
                                            sNumber = s.Substring(39, 5)
                                            hVersion = s.Substring(17, 5)
                                            sVersion = s.Substring(28, 5)
                                            returnMessage = "Device connected"
                                            connected = True
                                        Else
                                            returnMessage = "Device not found"
                                        End If
                                    Else
                                        returnMessage = "Bad Data"
                                    End If
                                Else
                                    returnMessage = "Bad Data"
                                End If
                            End If
                        End If

                    End If
                Else
                    returnMessage = "Device open error"
                End If
            Else
                returnMessage = "No Devices Found"
            End If
            Ival = 0
        End If
        Return returnMessage
    End Function
    ''' <summary>
    ''' Sends X followed by 0 when eEnable is 0 and 1 otherwise, expecting a one-byte reply. On
    ''' success the range selection is reset to index 0 and disabled. If connected is False nothing
    ''' is sent and the previous returnMessage is returned.
    ''' </summary>
    Friend Function SetAnalogP805(ByVal eEnable As Int16)
        Dim cmdBuffer(3) As Byte
        RBytes = 1
        Nbytes = 3

        cmdBuffer(0) = &H58S 'X
        cmdBuffer(2) = &H2AS

        'If eEnable = 0 then the ENL/IN2 input is disables, 1 - enabled
        If connected Then
            If eEnable = 0 Then
                cmdBuffer(1) = &H30S
            Else
                cmdBuffer(1) = &H31S
            End If
            SendUSBCommand(cmdBuffer, Nbytes, RBytes)
            If cmdSuccess = 0 Then
                returnMessage = "ENL/IN2 Input updated"
                rangeSetIndex = 0
                rangeSetEnable = False
            ElseIf cmdSuccess = 2 Then
                returnMessage = "Device Not Found"
            Else
                returnMessage = "Device Error"
                ' Clears the failure code so it does not carry over to the next caller.
                cmdSuccess = 0
            End If
        End If
        Return returnMessage
    End Function

    ''' <summary>
    ''' Sends the four-byte RE0 command and expects a one-byte reply; only the first four of the
    ''' array's five elements are sent.
    ''' </summary>
    Friend Function SetAnalogOff()
        Dim cmdBuffer(4) As Byte
        RBytes = 1
        Nbytes = 4

        cmdBuffer(0) = &H52S 'R
        cmdBuffer(1) = &H45S 'E
        cmdBuffer(2) = &H30S '0
        cmdBuffer(3) = &H2AS

        If connected Then
            SendUSBCommand(cmdBuffer, Nbytes, RBytes)
            If cmdSuccess = 0 Then
                returnMessage = "ENL/IN2 Input updated"
            ElseIf cmdSuccess = 2 Then
                returnMessage = "Device Not Found"
            Else
                returnMessage = "Device Error"
                cmdSuccess = 0
            End If
        End If
        Return returnMessage
    End Function

    ''' <summary>
    ''' Sends X0, then RE1, then RD. RD runs whenever X0 succeeded, even if RE1 failed, because each
    ''' RE1 failure branch resets cmdSuccess to 0. The returned message reflects RE1, not RD.
    ''' </summary>
    Friend Function SetAnalogOn()
        Dim cmdBuffer(4) As Byte
        RBytes = 1
        Nbytes = 3

        cmdBuffer(0) = &H58S 'X
        cmdBuffer(1) = &H30S
        cmdBuffer(2) = &H2AS

        If connected Then
            SendUSBCommand(cmdBuffer, Nbytes, RBytes)
            If cmdSuccess = 0 Then
                ' Reuses the same buffer; the fourth byte now becomes part of the command.
                Nbytes = 4
                cmdBuffer(0) = &H52S 'R
                cmdBuffer(1) = &H45S 'E
                cmdBuffer(2) = &H31S '1
                cmdBuffer(3) = &H2AS

                SendUSBCommand(cmdBuffer, Nbytes, RBytes)
                If cmdSuccess = 0 Then
                    returnMessage = "ENL/IN2 Input updated"
                ElseIf cmdSuccess = 2 Then
                    returnMessage = "Device Not Found"
                    cmdSuccess = 0
                Else
                    returnMessage = "Device Error"
                    cmdSuccess = 0
                End If

                'Read range in use
                RBytes = 14
                Nbytes = 3
                cmdBuffer(0) = &H52S 'R
                cmdBuffer(1) = &H44S 'D
                cmdBuffer(2) = &H2AS

                SendUSBCommand(cmdBuffer, Nbytes, RBytes)
                If cmdSuccess = 0 Then
                    rangeSetEnable = True
                    ' Mid is 1-based, so this takes characters 9 to 13 of the RD reply. Val drops
                    ' leading zeros, so "00500" becomes 500, is stored as "500" and gives index 2.
                    ' Any other value leaves rangeSetIndex unchanged.
                    Dim rangeValue As String = Val(Mid(s, 9, 5))
                    If rangeValue = "100" Then
                        rangeSetIndex = 1
                    ElseIf rangeValue = "500" Then
                        rangeSetIndex = 2
                    ElseIf rangeValue = "1000" Then
                        rangeSetIndex = 3
                    ElseIf rangeValue = "5000" Then
                        rangeSetIndex = 4
                    End If

                End If


            ElseIf cmdSuccess = 2 Then
                returnMessage = "Device Not Found"
            Else
                returnMessage = "Device Error"
                cmdSuccess = 0
            End If
        End If
        Return returnMessage
    End Function

    ''' <summary>
    ''' Sends EAV and expects a one-byte reply, whether or not connected is set. cmdSuccess is
    ''' always cleared before returning.
    ''' </summary>
    Friend Function SaveConfiguration()
        Dim cmdBuffer(4) As Byte

        Nbytes = 4
        RBytes = 1
        cmdBuffer(0) = &H45S 'E
        cmdBuffer(1) = &H41S 'A
        cmdBuffer(2) = &H56S 'V
        cmdBuffer(3) = &H2AS
        SendUSBCommand(cmdBuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            returnMessage = "Configuration Saved"
        ElseIf cmdSuccess = 1 Then
            returnMessage = "Configuration save error"
        ElseIf cmdSuccess = 2 Then
            returnMessage = "Device Not Found"
        End If
        cmdSuccess = 0
        Return returnMessage
    End Function

    ''' <summary>
    ''' Sends Q and reads up to 38 bytes, then sends RD for 14 bytes only if Q succeeded, so s ends
    ''' up holding the RD reply. Unlike the other functions, this leaves cmdSuccess as the last
    ''' result.
    ''' </summary>
    Friend Function ReadConfiguration()
        Dim cmdBuffer(2) As Byte

        RBytes = 38
        Nbytes = 2
        cmdBuffer(0) = &H51S 'Q
        cmdBuffer(1) = &H2AS
        SendUSBCommand(cmdBuffer, Nbytes, RBytes)
        If cmdSuccess = 0 Then
            RBytes = 14
            Nbytes = 3
            cmdBuffer(0) = &H52S 'R
            cmdBuffer(1) = &H44S 'D
            cmdBuffer(2) = &H2AS
            SendUSBCommand(cmdBuffer, Nbytes, RBytes)
        End If
        If cmdSuccess = 0 Then
            returnMessage = "Configuration Read"
        ElseIf cmdSuccess = 2 Then
            returnMessage = "Device Not Found"
        Else
            returnMessage = "Device Error"
        End If
        Return returnMessage
    End Function


  
    ''' <summary>
    ''' Closes the handle and clears connected only when the open-check call succeeds and reports
    ''' the device open; otherwise nothing changes.
    ''' </summary>
    Friend Sub CloseDevice()
        'Check that the device is still open.  User could have unplugged try to use the device.
        device_open = False
        Status = HidUart_IsOpened(m_hiduart, device_open)
        If Status = 0 Then
            If device_open Then
                Status = HidUart_Close(m_hiduart)
                connected = False
            End If
        End If
    End Sub
  
End Module
