Imports System.Runtime.InteropServices

''' <summary>
''' The serial (COM port) transport, the twin of interface_communication_mcu in Interface_D2xx. It
''' is written on the Win32 declarations held there and keeps one port open at a time in its own
''' handle; handlenumber only gets a copy for information, as the USB path reuses that variable.
''' </summary>
Module Interface_ComPort_neu

    Private comport_handle As IntPtr = IntPtr.Zero
    Private comport_name As String = ""
    Private comport_poll_ms As Integer = -1

    ''' <summary>
    ''' Opens port ("COM3" or any other name but "USB") at baudrate, 8N1, no flow control. Returns
    ''' 0 when it is open, also when it already was; 1 for "", "USB" or a port that cannot be
    ''' opened. Another port that is still open is closed first.
    ''' </summary>
    Public Function interface_open_comport(ByVal port As String, ByRef handle As IntPtr) As Integer
        If comport_handle <> IntPtr.Zero And port = comport_name Then
            handle = comport_handle
            Return 0
        End If
        interface_close_comport(handle)
        If port = "" Or port = "USB" Then Return 1

        Dim new_handle As IntPtr = CreateFile("\\.\" & port, &HC0000000, 0, IntPtr.Zero, 3, 0, IntPtr.Zero)
        If new_handle = New IntPtr(-1) Or new_handle = IntPtr.Zero Then Return 1

        Dim line_settings As New Interface_D2xx.DCB
        line_settings.DCBlength = Marshal.SizeOf(line_settings)
        GetCommState(new_handle, line_settings)
        line_settings.BaudRate = baudrate
        line_settings.ByteSize = 8
        line_settings.Parity = 0
        line_settings.StopBits = 0
        ' binary mode, DTR on, RTS on, no flow control
        line_settings.fBitFields = &H1011
        If Not SetCommState(new_handle, line_settings) Then
            CloseHandle(new_handle)
            Return 1
        End If

        comport_handle = new_handle
        comport_name = port
        comport_poll_ms = -1
        handle = new_handle
        Return 0
    End Function

    ''' <summary>
    ''' Closes the port this module opened; nothing happens when none is open. It never closes by
    ''' the value of handle, which is only cleared when it still holds this module's handle.
    ''' </summary>
    Public Function interface_close_comport(ByRef handle As IntPtr) As Integer
        If comport_handle = IntPtr.Zero Then Return 0
        CloseHandle(comport_handle)
        If handle = comport_handle Then handle = IntPtr.Zero
        comport_handle = IntPtr.Zero
        comport_name = ""
        Return 0
    End Function

    ''' <summary>
    ''' Sends write_bytes(0 .. n_send - 1) and reads n_read reply bytes into read_bytes. With
    ''' with_echo each byte waits for its echo, stored in echo_bytes; with check_echo an echo that
    ''' differs from the byte sent counts as missing. Returns 0 when all went through, 1 when no
    ''' port is open or a write fails, 2 when an echo or the reply does not come within the wait
    ''' settings or communication_cancel is set. The bytes that came are stored.
    ''' </summary>
    Public Function interface_communication_mcu_comport(ByVal write_bytes As Byte(), ByVal n_send As Integer,
            ByRef echo_bytes As Byte(), ByVal with_echo As Boolean,
            ByRef read_bytes As Byte(), ByVal n_read As Integer, ByVal check_echo As Boolean) As Integer

        fortschrittsnummer = fortschrittsnummer + 1
        If comport_handle = IntPtr.Zero Then Return 1

        Dim written As Integer
        Dim one_byte(0) As Byte
        Dim i As Integer

        If with_echo And n_send > 0 Then
            ' Surplus of an earlier exchange (or a modem's trailing LF) would be taken as echo.
            Do While comport_read(one_byte, 1, 1, 1) = 1
            Loop
        End If

        If Not with_echo And n_send > 0 Then
            If Not WriteFile(comport_handle, write_bytes, n_send, written, IntPtr.Zero) Or written <> n_send Then Return 1
        End If

        For i = 0 To n_send - 1
            If with_echo Then
                one_byte(0) = write_bytes(i)
                If Not WriteFile(comport_handle, one_byte, 1, written, IntPtr.Zero) Or written <> 1 Then Return 1
                If comport_read(one_byte, 1, echozeit, echowartezeit_vorgabe * wiederholungen_warten_auf_echo_vorgabe) <> 1 Then Return 2
                If echo_bytes IsNot Nothing AndAlso i < echo_bytes.Length Then echo_bytes(i) = one_byte(0)
                If check_echo And one_byte(0) <> write_bytes(i) Then Return 2
            End If
            Data_until_transmission_finished = Data_until_transmission_finished - 1
            Countdown = Data_until_transmission_finished
            fortschrittsnummer = fortschrittsbalken_max_value - Countdown
        Next

        If n_read = 0 Then Return 0

        Dim received As Integer = comport_read(read_bytes, n_read, antwortzeit, antwortwartezeit_vorgabe * wiederholungen_warten_auf_antwort_vorgabe)
        Data_until_transmission_finished = Data_until_transmission_finished - n_read
        If received < n_read Then Return 2
        Return 0
    End Function

    ''' <summary>
    ''' Sends "+++" back to back and reads nothing; the caller keeps the guard times. Nothing
    ''' happens when no port is open.
    ''' </summary>
    Public Function interface_sende_schnell_für_modem() As Integer
        If comport_handle = IntPtr.Zero Then Return 1
        TransmitCommChar(comport_handle, &H2B)
        TransmitCommChar(comport_handle, &H2B)
        TransmitCommChar(comport_handle, &H2B)
        Return 0
    End Function

    ''' <summary>
    ''' Reads up to count bytes into buffer. Each ReadFile returns what has come or,
    ''' when nothing has, after poll_ms; the read ends after idle_polls empty polls in a row, or at
    ''' once when communication_cancel is set. Returns the number of bytes read.
    ''' </summary>
    Private Function comport_read(ByRef buffer As Byte(), ByVal count As Integer, ByVal poll_ms As Integer, ByVal idle_polls As Integer) As Integer
        Dim received As Integer = 0
        Dim got As Integer
        Dim idle As Integer = 0
        Dim chunk(count - 1) As Byte

        If poll_ms < 1 Then poll_ms = 1
        If poll_ms <> comport_poll_ms Then
            Dim times As New COMMTIMEOUTS
            times.ReadIntervalTimeout = -1
            times.ReadTotalTimeoutMultiplier = -1
            times.ReadTotalTimeoutConstant = poll_ms
            SetCommTimeouts(comport_handle, times)
            comport_poll_ms = poll_ms
        End If

        Do While received < count And idle < idle_polls
            If communication_cancel Or communication_cancel_ Then Exit Do
            got = 0
            If Not ReadFile(comport_handle, chunk, count - received, got, New OVERLAPPED) Then Exit Do
            If got > 0 Then
                Array.Copy(chunk, 0, buffer, received, Math.Max(0, Math.Min(got, buffer.Length - received)))
                received = received + got
                idle = 0
                If count > 1 Then
                    Queuenumber = "Queue_zahl: " & CStr(received) & vbLf & "number_of_receiving_bytes:  " & CStr(count)
                    Countdown = Data_until_transmission_finished - received
                    fortschrittsnummer = fortschrittsbalken_max_value - Countdown
                End If
            Else
                idle = idle + 1
            End If
        Loop
        Return received
    End Function

End Module
