' Stand-in for the controller's side of the line protocol (commands, boot loader, pass-through
' to the bus devices' boot loaders), part of the test stand-in in Controller.vb. Not a model of
' the controller's firmware.

Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Linq

Friend Class Mcu

    Private Enum Parse
        Idle        ' normal mode, waiting for a command byte
        Payload     ' normal mode, bytes after 08, 10, 02, 0A or 06 (echoed)
        StartFrame  ' normal mode, 1F 7A 09 cL cH (echoed)
        PassThrough ' normal mode, lenL lenH + frame after A3 (not echoed)
        Boot        ' the controller's own boot loader: frames, no echo
    End Enum

    Private Const SettingsLength As Integer = 581
    Private Const RelayLength As Integer = 185

    Private ReadOnly devices As List(Of Byte)
    Private ReadOnly mcuVariant As Byte
    Private ReadOnly mpptVariant As Byte
    Private ReadOnly settings As Byte()
    Private ReadOnly relays As Byte()
    Private clockValue As DateTime
    Private ReadOnly clockRunning As Stopwatch = Stopwatch.StartNew()

    Private state As Parse = Parse.Idle
    Private payloadCommand As Byte
    Private need As Integer
    Private ReadOnly frame As New List(Of Byte)
    Private bootBlocks As Integer
    ' bus modules whose boot loader runs, with the blocks each has taken
    Private ReadOnly moduleBlocks As New Dictionary(Of Byte, Integer)

    Friend Sub New(devices As List(Of Byte), mcuVariant As Byte, mpptVariant As Byte, boot As Boolean)
        Me.devices = devices
        Me.mcuVariant = mcuVariant
        Me.mpptVariant = mpptVariant
        settings = Records.DefaultSettings()
        relays = Records.DefaultRelays()
        clockValue = DateTime.Now
        If boot Then state = Parse.Boot
    End Sub

    ''' <summary>True in normal mode between commands, where a modem line may start.</summary>
    Friend ReadOnly Property Idle As Boolean
        Get
            Return state = Parse.Idle
        End Get
    End Property

    Private ReadOnly Property Clock As DateTime
        Get
            Return clockValue + clockRunning.Elapsed
        End Get
    End Property

    Friend Sub Receive(b As Byte, out As List(Of Byte))
        Select Case state
            Case Parse.Boot
                BootByte(b, out)
            Case Parse.PassThrough
                PassByte(b, out)
            Case Parse.Payload
                out.Add(b)
                frame.Add(b)
                If frame.Count = need Then
                    state = Parse.Idle
                    PayloadDone(out)
                End If
            Case Parse.StartFrame
                If (frame.Count = 1 AndAlso b <> &H7A) OrElse (frame.Count = 2 AndAlso b <> &H9) Then
                    ' not a boot loader start after all: b is a new command
                    state = Parse.Idle
                    Command(b, out)
                    Return
                End If
                out.Add(b)
                frame.Add(b)
                If frame.Count = 5 Then
                    state = Parse.Idle
                    If CrcOk(frame.ToArray()) Then
                        out.AddRange(Ack(&H1F, &H9, mcuVariant))
                        EnterBoot()
                    End If
                End If
            Case Else
                Command(b, out)
        End Select
    End Sub

    ' Normal mode: echo, then the reply of section 3 of PROTOCOL.md.
    Private Sub Command(b As Byte, out As List(Of Byte))
        out.Add(b)
        Select Case b
            Case &H4
                Dim info(29) As Byte
                info(0) = 2
                info(1) = 9
                out.AddRange(info)
            Case &HD
                out.Add(CByte(devices.Count))
            Case &H1
                Dim list(15) As Byte
                devices.CopyTo(list)
                out.AddRange(list)
            Case &H7
                out.AddRange(Status())
            Case &H9
                out.AddRange(settings)
            Case &H11
                out.AddRange(relays)
            Case &HC
                out.AddRange(Records.DayAverages(Labelled(), Clock))
            Case &HF
                out.AddRange(Records.Months(Clock))
            Case &H5
                out.AddRange(Records.SystemData(Clock))
            Case &HE9
                out.Add(&H2E)
            Case &H8
                Expect(b, SettingsLength)
            Case &H10
                Expect(b, RelayLength)
            Case &H2
                Expect(b, 5)
            Case &HA
                Expect(b, 10)
            Case &H6
                Expect(b, 1)
            Case &HA3
                state = Parse.PassThrough
                frame.Clear()
            Case &H1F
                state = Parse.StartFrame
                frame.Clear()
                frame.Add(b)
        End Select
    End Sub

    Private Sub Expect(b As Byte, count As Integer)
        payloadCommand = b
        need = count
        frame.Clear()
        state = Parse.Payload
    End Sub

    Private Sub PayloadDone(out As List(Of Byte))
        Select Case payloadCommand
            Case &H8
                frame.CopyTo(settings)
            Case &H10
                frame.CopyTo(relays)
            Case &H2
                ' DD MM YY hh mm; an impossible date leaves the clock as it was
                Try
                    clockValue = New DateTime(2000 + frame(2), frame(1), frame(0), frame(3), frame(4), 0)
                    clockRunning.Restart()
                Catch ex As ArgumentOutOfRangeException
                End Try
            Case &H6
                out.AddRange(Records.SpecialDay(Labelled(), frame(0), Clock))
        End Select
        ' 0A: the relay reset bytes have no content the PC defines; nothing to keep
    End Sub

    ' Status block: 68-byte header, then one block per present device (MPPT, load, charger, MCS),
    ' zeros except the configuration bits the PC decodes.
    Private Function Status() As Byte()
        Dim families As Byte() = {&H10, &H20, &H40, &H30}
        Dim strides As Integer() = {35, 33, 39, 34}
        Dim length As Integer = 68
        For f As Integer = 0 To 3
            length += strides(f) * Family(families(f)).Count
        Next
        Dim block(length - 1) As Byte
        Dim p As Integer = 68
        For f As Integer = 0 To 3
            For Each address As Byte In Family(families(f))
                ' load: byte 22 bit 3 stays 0, negative grounding
                If families(f) = &H40 Then block(p + 27) = &H3       ' charger: PV, PWM, negative grounding
                If families(f) = &H30 Then
                    block(p + 18) = &H1                               ' MCS: 100 mA resolution, negative grounding
                    block(p + 19) = 10                                ' MCS: current range 100
                End If
                p += strides(f)
            Next
        Next
        Return block
    End Function

    ' Present devices of one family (base 10, 20, 30 or 40), in slot order.
    Private Function Family(base As Byte) As List(Of Byte)
        Return devices.Where(Function(a) a >= base AndAlso a <= base + 15).OrderBy(Function(a) a).ToList()
    End Function

    ' Devices in the order the PC labels the datalogger columns: MPPT, load, charger, MCS.
    Private Function Labelled() As List(Of Byte)
        Dim list As New List(Of Byte)
        For Each base As Byte In New Byte() {&H10, &H20, &H40, &H30}
            list.AddRange(Family(base))
        Next
        Return list
    End Function

    ' ---- boot loaders ----

    Private Sub EnterBoot()
        state = Parse.Boot
        frame.Clear()
        bootBlocks = 0
    End Sub

    ' The controller's own boot loader: 1F 7A 09|03|08 frames, 5 or 1544 bytes, no echo.
    Private Sub BootByte(b As Byte, out As List(Of Byte))
        frame.Add(b)
        If (frame.Count = 1 AndAlso b <> &H1F) OrElse (frame.Count = 2 AndAlso b <> &H7A) Then
            frame.Clear()
            Return
        End If
        If frame.Count < 3 Then Return
        Dim length As Integer
        Select Case frame(2)
            Case &H3
                length = 1544
            Case &H8, &H9
                length = 5
            Case Else
                frame.Clear()
                Return
        End Select
        If frame.Count < length Then Return
        Dim f As Byte() = frame.ToArray()
        frame.Clear()
        If Not CrcOk(f) Then Return
        out.AddRange(Ack(&H1F, f(2), mcuVariant))
        Select Case f(2)
            Case &H9
                bootBlocks = 0
            Case &H3
                bootBlocks += 1
            Case &H8
                Console.WriteLine("controller update finished: {0} blocks (variant {1})", bootBlocks, mcuVariant)
                state = Parse.Idle
        End Select
    End Sub

    ' After A3: lenL lenH and a frame of len bytes for a bus module, answered by that module.
    Private Sub PassByte(b As Byte, out As List(Of Byte))
        frame.Add(b)
        If frame.Count < 2 Then Return
        Dim length As Integer = frame(0) + 256 * frame(1)
        If frame.Count < 2 + length Then Return
        Dim f As Byte() = frame.Skip(2).ToArray()
        frame.Clear()
        state = Parse.Idle
        ModuleFrame(f, out)
    End Sub

    Private Sub ModuleFrame(f As Byte(), out As List(Of Byte))
        If f.Length < 5 OrElse f(1) <> &H7A OrElse Not CrcOk(f) Then Return
        Dim address As Byte = f(0)
        Dim v As Byte
        Dim blockLength As Integer = 1544
        If address >= &H10 AndAlso address <= &H1F Then
            v = mpptVariant
            If v = 1 Then blockLength = 104
        ElseIf (address >= &H20 AndAlso address <= &H2F) OrElse (address >= &H40 AndAlso address <= &H4F) Then
            v = 1
        Else
            Return
        End If
        If Not devices.Contains(address) Then Return
        Dim running As Boolean = moduleBlocks.ContainsKey(address)
        Select Case f(2)
            Case &H9
                If f.Length <> 5 Then Return
                moduleBlocks(address) = 0
            Case &H3
                If Not running OrElse f.Length <> blockLength Then Return
                moduleBlocks(address) += 1
            Case &H8
                If Not running OrElse f.Length <> 5 Then Return
                Console.WriteLine("module {0} update finished: {1} blocks (variant {2})", address, moduleBlocks(address), v)
                moduleBlocks.Remove(address)
            Case Else
                Return
        End Select
        out.AddRange(Ack(address, f(2), v))
    End Sub

    ' Acknowledgement [addr] 7A [cmd] V, then the CRC of those four bytes.
    Private Shared Function Ack(address As Byte, cmd As Byte, v As Byte) As Byte()
        Dim a As Byte() = {address, &H7A, cmd, v, 0, 0}
        Dim crc As Integer = Crc16(a, 4)
        a(4) = CByte(crc And &HFF)
        a(5) = CByte(crc >> 8)
        Return a
    End Function

    ' The last two bytes are the CRC of the rest, low byte first.
    Private Shared Function CrcOk(f As Byte()) As Boolean
        Dim crc As Integer = Crc16(f, f.Length - 2)
        Return f(f.Length - 2) = (crc And &HFF) AndAlso f(f.Length - 1) = (crc >> 8)
    End Function

    ''' <summary>Modbus CRC-16: init FFFF, reflected polynomial A001, no final XOR.</summary>
    Friend Shared Function Crc16(data As Byte(), count As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To count - 1
            crc = crc Xor data(i)
            For bit As Integer = 0 To 7
                If (crc And 1) <> 0 Then
                    crc = (crc >> 1) Xor &HA001
                Else
                    crc >>= 1
                End If
            Next
        Next
        Return crc
    End Function

End Class
