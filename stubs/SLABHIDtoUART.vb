' Stand-in for the Silicon Labs HID-to-UART library (SLABHIDtoUART.dll) and the PWMC 805 behind it.
' Neither the Windows DLL nor the device can be had here, so this module simulates one P805 on the
' bridge's UART. Replacing this file with the library's own declarations drives a real device.
' P805_STUB picks what is attached: unset, one P805; "none", nothing; digits, a device reporting
' that part number.
Module SLABHIDtoUART

    Public Const HID_UART_SUCCESS As Integer = 0
    Public Const HID_UART_DEVICE_NOT_FOUND As Integer = 1
    Public Const HID_UART_INVALID_DEVICE_OBJECT As Integer = 2
    Public Const HID_UART_READ_TIMED_OUT As Integer = 3

    Public Enum HID_UART_DATA_BITS As Byte
        HID_UART_EIGHT_DATA_BITS = 3
    End Enum

    Public Enum HID_UART_PARITY As Byte
        HID_UART_NO_PARITY = 0
    End Enum

    Public Enum HID_UART_FLOW_CONTROL As Byte
        HID_UART_NO_FLOW_CONTROL = 0
    End Enum

    Public Enum HID_UART_STOP_BITS As Byte
        HID_UART_SHORT_STOP_BIT = 0
    End Enum

    ' The simulated P805. Settings holds what its setter commands change, keyed by the command; a
    ' setter it holds no entry for is refused. Fixed holds the ramp, loop, limit, dither and range
    ' values, which no command here changes.
    Public Settings As New Dictionary(Of String, Integer) From {
        {"KM", 0}, {"HZ", 1000}, {"D", 2500}, {"V", 1}, {"P", 0}, {"A", 0}, {"X", 0}, {"KS", 500},
        {"KA", 750}, {"KT", 1000}, {"KO", 50}, {"KUF", 20}, {"KUD", 50}, {"KU", 0}, {"KQ", 0}, {"RE", 0}}
    Public Fixed As New Dictionary(Of String, Integer) From {
        {"RDC", 1}, {"RI", 0}, {"DCMAX", 5000}, {"DCMIN", 0}, {"DCX", 50}, {"LT", 10}, {"KP", 100},
        {"KI", 50}, {"KD", 0}, {"KG", 1}, {"MINF", 1}, {"RNG", 3500}, {"MINS", 50}, {"DF", 100}, {"DA", 5},
        {"RD", 1000}}
    Public FrequencyUnit As String = "Z"
    Public HardwareVersion As String = "01.04"
    Public SoftwareVersion As String = "01.02"
    Public SerialNumber As String = "00001"
    ' Every command the device received, up to its "*", oldest first.
    Public Received As New List(Of String)

    Private openHandles As New Dictionary(Of IntPtr, Boolean)
    Private lastHandle As Integer
    Private baud As UInteger
    Private eightBits As Boolean
    Private pending As New List(Of Byte)

    Private Function Attached() As UInteger
        If Environment.GetEnvironmentVariable("P805_STUB") = "none" Then Return 0
        Return 1
    End Function

    Public Function HidUart_GetNumDevices(ByRef numDevices As UInteger, ByVal vid As UShort, ByVal pid As UShort) As Integer
        ' A vendor or product ID of 0 matches any device.
        numDevices = If((vid = 0 Or vid = &H10C4) And (pid = 0 Or pid = &H8A94), Attached(), 0)
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_GetAttributes(ByVal deviceNum As UInteger, ByVal vid As UShort, ByVal pid As UShort, ByRef deviceVid As UShort, ByRef devicePid As UShort, ByRef deviceReleaseNumber As UShort) As Integer
        If deviceNum >= Attached() Then Return HID_UART_DEVICE_NOT_FOUND
        deviceVid = &H10C4
        devicePid = &H8A94
        deviceReleaseNumber = &H100
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_Open(ByRef device As IntPtr, ByVal deviceNum As UInteger, ByVal vid As UShort, ByVal pid As UShort) As Integer
        If deviceNum >= Attached() Then Return HID_UART_DEVICE_NOT_FOUND
        lastHandle += 1
        device = New IntPtr(lastHandle)
        openHandles(device) = True
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_IsOpened(ByVal device As IntPtr, ByRef opened As Boolean) As Integer
        If Not openHandles.ContainsKey(device) Then Return HID_UART_INVALID_DEVICE_OBJECT
        opened = openHandles(device)
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_Close(ByVal device As IntPtr) As Integer
        If Not IsOpen(device) Then Return HID_UART_INVALID_DEVICE_OBJECT
        openHandles(device) = False
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_SetUartConfig(ByVal device As IntPtr, ByVal baudRate As UInteger, ByVal dataBits As Byte, ByVal parity As Byte, ByVal flowControl As Byte, ByVal stopBits As Byte) As Integer
        If Not IsOpen(device) Then Return HID_UART_INVALID_DEVICE_OBJECT
        ' The P805 talks at 9600 baud, eight data bits; at any other setting it hears nothing.
        baud = baudRate
        eightBits = (dataBits = HID_UART_DATA_BITS.HID_UART_EIGHT_DATA_BITS)
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_SetTimeouts(ByVal device As IntPtr, ByVal readTimeout As UInteger, ByVal writeTimeout As UInteger) As Integer
        ' The simulated device answers at once, so a read never waits for these.
        Return If(IsOpen(device), HID_UART_SUCCESS, HID_UART_INVALID_DEVICE_OBJECT)
    End Function

    Public Function HidUart_FlushBuffers(ByVal device As IntPtr, ByVal flushTransmit As Boolean, ByVal flushReceive As Boolean) As Integer
        If Not IsOpen(device) Then Return HID_UART_INVALID_DEVICE_OBJECT
        If flushReceive Then pending.Clear()
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_Write(ByVal device As IntPtr, ByVal buffer() As Byte, ByVal numBytesToWrite As UInteger, ByRef numBytesWritten As UInteger) As Integer
        If Not IsOpen(device) Then Return HID_UART_INVALID_DEVICE_OBJECT
        numBytesWritten = numBytesToWrite
        Dim text As String = System.Text.Encoding.ASCII.GetString(buffer, 0, numBytesToWrite)
        If baud = 9600 And eightBits And text.Contains("*") Then
            Dim command As String = text.Substring(0, text.IndexOf("*"))
            Received.Add(command & "*")
            pending.AddRange(System.Text.Encoding.ASCII.GetBytes(Answer(command)))
        End If
        Return HID_UART_SUCCESS
    End Function

    Public Function HidUart_Read(ByVal device As IntPtr, ByVal buffer() As Byte, ByVal numBytesToRead As UInteger, ByRef numBytesRead As UInteger) As Integer
        If Not IsOpen(device) Then Return HID_UART_INVALID_DEVICE_OBJECT
        numBytesRead = Math.Min(numBytesToRead, pending.Count)
        pending.CopyTo(0, buffer, 0, numBytesRead)
        pending.RemoveRange(0, numBytesRead)
        Return If(numBytesRead < numBytesToRead, HID_UART_READ_TIMED_OUT, HID_UART_SUCCESS)
    End Function

    Private Function IsOpen(ByVal device As IntPtr) As Boolean
        Return openHandles.ContainsKey(device) AndAlso openHandles(device)
    End Function

    ' Applies one command to the stored settings and returns the device's reply.
    Private Function Answer(ByVal command As String) As String
        Dim part As String = Environment.GetEnvironmentVariable("P805_STUB")
        If part = "" Or Not IsNumeric(part) Then part = "805"
        Select Case command
            Case "I"
                Return Reply(command, 45, 7, Field(CInt(part)), 18, HardwareVersion, 29, SoftwareVersion, 40, SerialNumber)
            Case "Q"
                Return Reply(command, 38, 13, "H" & FrequencyUnit & Field(Settings("HZ")), 21, Field(Settings("D")),
                             27, Settings("A"), 29, Settings("P"), 31, Field(Settings("V")), 37, Settings("X"))
            Case "K1"
                Return Reply(command, 56, 7, Field(Settings("KM")), 18, Field(Settings("KA")), 40, Field(Settings("KT")), 51, Field(Settings("KS")))
            Case "K2"
                Return Reply(command, 56, 7, Field(Fixed("RDC")), 18, Field(Fixed("RI")), 29, Field(Fixed("DCMAX")),
                             40, Field(Fixed("DCMIN")), 51, Field(Fixed("DCX")))
            Case "K3"
                Return Reply(command, 41, 4, Field(Fixed("LT")), 12, Field(Fixed("KP")), 20, Field(Fixed("KI")),
                             28, Field(Fixed("KD")), 36, Field(Fixed("KG")))
            Case "K6"
                Return Reply(command, 39, 9, Field(Fixed("MINF")), 22, Field(Fixed("RNG")), 34, Field(Fixed("MINS")))
            Case "K7"
                Return Reply(command, 58, 7, Field(Settings("KU")), 18, Field(Settings("KUF")), 29, Field(Settings("KUD")),
                             37, Field(Settings("KQ")), 45, Field(Fixed("DF")), 53, Field(Fixed("DA")))
            Case "K9"
                Return Reply(command, 14, 9, Field(Settings("KO")))
            Case "RD"
                Return Reply(command, 14, 9, Field(Fixed("RD")))
            Case "KUS", "KUN"
                Settings("KU") = If(command = "KUN", 1, 0)
            Case "KQS"
                Settings("KQ") = 0
            Case "EAV", "KEC", "KEP"
            Case Else
                Dim name As String = command.TrimEnd("0123456789".ToCharArray())
                Dim key As String = If(name = "HM", "HZ", name)
                Dim value As Integer
                If Not Settings.ContainsKey(key) Or Not Integer.TryParse(command.Substring(name.Length), value) Then Return "?"
                If key = "HZ" Then FrequencyUnit = name.Substring(1)
                Settings(key) = value
        End Select
        Return "$"
    End Function

    ' Five digits, zero-padded; a negative value keeps its sign in the first place.
    Private Function Field(ByVal value As Integer) As String
        Return value.ToString("00000;-0000")
    End Function

    ' A reply of the given length: the command, then each value at its 1-based position, spaces
    ' between, "$" last.
    Private Function Reply(ByVal command As String, ByVal length As Integer, ByVal ParamArray fields() As Object) As String
        Dim text As New System.Text.StringBuilder(command & New String(" "c, length - 1 - command.Length) & "$")
        For f As Integer = 0 To fields.Length - 1 Step 2
            text.Remove(fields(f) - 1, CStr(fields(f + 1)).Length)
            text.Insert(fields(f) - 1, CStr(fields(f + 1)))
        Next
        Return text.ToString()
    End Function

End Module
