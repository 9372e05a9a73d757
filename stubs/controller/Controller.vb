' Stand-in for the solar charge controller, its bus devices and the Hayes modem in front of it,
' answering the PC's line protocol (shared docs PROTOCOL.md) as raw bytes on loopback TCP. It is a
' test device for the PC program, not a model of the controller's firmware.
'
' Command line: [bus addresses, decimal] [--mcu-variant=1|2] [--mppt-variant=1|2] [--boot]
' Address from the environment variable DEVICE_STANDIN_ADDRESS ("host:port").

Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program

    Function Main(args As String()) As Integer
        Dim address As String = Environment.GetEnvironmentVariable("DEVICE_STANDIN_ADDRESS")
        If String.IsNullOrEmpty(address) Then
            Console.Error.WriteLine("DEVICE_STANDIN_ADDRESS (host:port) is not set")
            Return 2
        End If
        Dim device As Controller
        Try
            device = New Controller(args)
            device.Start(address)
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is SocketException
            Console.Error.WriteLine(ex.Message)
            Return 2
        End Try
        Console.WriteLine("controller stand-in listening on " & address)
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

End Module

''' <summary>
''' The far end of the PC's line. One connection at a time; all state (the controller's parse
''' position, settings, clock, boot mode, the modem's call) lives on across connections.
''' </summary>
Public Class Controller

    Private Shared ReadOnly Guard As TimeSpan = TimeSpan.FromSeconds(1)

    Private ReadOnly gate As New Object()
    Private ReadOnly mcu As Mcu
    Private listener As TcpListener
    Private acceptThread As Thread
    Private guardTimer As Timer
    Private stream As NetworkStream
    Private running As Boolean

    ' Modem: a call is up after ATD; in a call, onlineCommand is set between "+++" and ATH0.
    Private callUp As Boolean
    Private onlineCommand As Boolean
    Private modemEcho As Boolean = True
    Private heldA As Boolean
    Private inLine As Boolean
    Private ReadOnly line As New StringBuilder()
    Private plusCount As Integer
    Private lastByte As DateTime = DateTime.MinValue

    Public Sub New(args As String())
        Dim devices As New List(Of Byte)
        Dim mcuVariant As Byte = 1
        Dim mpptVariant As Byte = 1
        Dim boot As Boolean = False
        For Each arg As String In args
            Dim value As Integer
            If arg = "--boot" Then
                boot = True
            ElseIf arg.StartsWith("--mcu-variant=") Then
                mcuVariant = ParseVariant(arg)
            ElseIf arg.StartsWith("--mppt-variant=") Then
                mpptVariant = ParseVariant(arg)
            ElseIf Integer.TryParse(arg, value) AndAlso value >= 1 AndAlso value <= 255 Then
                If Not devices.Contains(CByte(value)) Then devices.Add(CByte(value))
            Else
                Throw New ArgumentException("unknown argument: " & arg)
            End If
        Next
        If devices.Count = 0 Then devices.AddRange(New Byte() {16, 32, 48, 64})
        If devices.Count > 16 Then Throw New ArgumentException("at most 16 bus addresses")
        mcu = New Mcu(devices, mcuVariant, mpptVariant, boot)
    End Sub

    Private Shared Function ParseVariant(arg As String) As Byte
        Dim text As String = arg.Substring(arg.IndexOf("="c) + 1)
        If text = "1" Then Return 1
        If text = "2" Then Return 2
        Throw New ArgumentException("variant must be 1 or 2: " & arg)
    End Function

    ''' <summary>Listens on "host:port" and serves connections in background threads.</summary>
    Public Sub Start(address As String)
        Dim colon As Integer = address.LastIndexOf(":"c)
        If colon <= 0 Then Throw New ArgumentException("address must be host:port: " & address)
        Dim host As String = address.Substring(0, colon)
        Dim ip As IPAddress = If(host = "localhost", IPAddress.Loopback, IPAddress.Parse(host))
        listener = New TcpListener(ip, Integer.Parse(address.Substring(colon + 1)))
        listener.Start()
        running = True
        guardTimer = New Timer(AddressOf GuardTick, Nothing, 50, 50)
        acceptThread = New Thread(AddressOf AcceptLoop)
        acceptThread.IsBackground = True
        acceptThread.Start()
    End Sub

    Public Sub [Stop]()
        running = False
        If guardTimer IsNot Nothing Then guardTimer.Dispose()
        If listener IsNot Nothing Then listener.Stop()
        SyncLock gate
            If stream IsNot Nothing Then stream.Close()
        End SyncLock
        If acceptThread IsNot Nothing Then acceptThread.Join(2000)
    End Sub

    Private Sub AcceptLoop()
        Do While running
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                Exit Do
            End Try
            client.NoDelay = True
            SyncLock gate
                stream = client.GetStream()
            End SyncLock
            Try
                Serve(client.GetStream())
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
                ' the peer went away
            End Try
            SyncLock gate
                stream = Nothing
            End SyncLock
            client.Close()
        Loop
    End Sub

    Private Sub Serve(s As NetworkStream)
        Dim buffer(4095) As Byte
        Do
            Dim n As Integer = s.Read(buffer, 0, buffer.Length)
            If n <= 0 Then Exit Do
            SyncLock gate
                Dim out As New List(Of Byte)
                For i As Integer = 0 To n - 1
                    Receive(buffer(i), out)
                Next
                Send(out)
            End SyncLock
        Loop
    End Sub

    ' Writes to the connection that is up; with none (or a peer that closed) the bytes are lost,
    ' as on a line nobody listens to.
    Private Sub Send(out As List(Of Byte))
        If out.Count = 0 OrElse stream Is Nothing Then Return
        Try
            stream.Write(out.ToArray(), 0, out.Count)
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is ObjectDisposedException
        End Try
    End Sub

    ' One byte from the PC: the modem decides whether it is a modem command or goes to the controller.
    Private Sub Receive(b As Byte, out As List(Of Byte))
        Dim now As DateTime = DateTime.UtcNow
        Dim silence As TimeSpan = now - lastByte
        lastByte = now

        If callUp AndAlso Not onlineCommand Then
            ' data mode: "+++" after a silent guard time is held back until the guard time after it
            If b = &H2B AndAlso ((plusCount > 0 AndAlso plusCount < 3) OrElse (plusCount = 0 AndAlso silence >= Guard)) Then
                plusCount += 1
                Return
            End If
            PassHeldPlus(out)
            mcu.Receive(b, out)
            Return
        End If

        If onlineCommand OrElse inLine Then
            ModemChar(b, out)
            Return
        End If

        ' no call: the controller is on the line, except for a text line starting with "AT"
        If heldA Then
            heldA = False
            If b = AscW("T"c) Then
                inLine = True
                line.Clear()
                line.Append("AT")
                If modemEcho Then out.Add(b)
                Return
            End If
            ' the held "A" was echoed already, which is all the controller does with it
        End If
        If b = AscW("A"c) AndAlso mcu.Idle Then
            heldA = True
            out.Add(b)
            Return
        End If
        mcu.Receive(b, out)
    End Sub

    Private Sub PassHeldPlus(out As List(Of Byte))
        For i As Integer = 1 To plusCount
            mcu.Receive(&H2B, out)
        Next
        plusCount = 0
    End Sub

    Private Sub GuardTick(state As Object)
        SyncLock gate
            If plusCount = 0 OrElse DateTime.UtcNow - lastByte < Guard Then Return
            Dim out As New List(Of Byte)
            If plusCount = 3 Then
                plusCount = 0
                onlineCommand = True
                ModemResult("OK", out)
            Else
                PassHeldPlus(out)
            End If
            Send(out)
        End SyncLock
    End Sub

    Private Sub ModemChar(b As Byte, out As List(Of Byte))
        If modemEcho Then out.Add(b)
        If b <> 13 Then
            line.Append(ChrW(b))
            Return
        End If
        Dim text As String = line.ToString().ToUpperInvariant()
        line.Clear()
        inLine = False
        Dim at As Integer = text.IndexOf("AT")
        If at >= 0 Then ModemCommand(text.Substring(at + 2), out)
    End Sub

    Private Sub ModemCommand(command As String, out As List(Of Byte))
        If command.StartsWith("D") Then
            callUp = True
            onlineCommand = False
            plusCount = 0
            ModemResult("CONNECT 19200", out)
            Return
        End If
        If command.StartsWith("H") Then
            callUp = False
            onlineCommand = False
        ElseIf command.StartsWith("E0") Then
            modemEcho = False
        ElseIf command.StartsWith("E") Then
            modemEcho = True
        End If
        ModemResult("OK", out)
    End Sub

    Private Shared Sub ModemResult(text As String, out As List(Of Byte))
        out.AddRange(Encoding.ASCII.GetBytes(vbCrLf & text & vbCrLf))
    End Sub

End Class
