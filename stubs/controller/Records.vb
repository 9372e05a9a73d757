' Data blocks of the controller stand-in (Controller.vb): a plain default settings and relay
' block, and datalogger records built from the stand-in's clock and device list with plain
' varying values. Not a model of the controller's firmware or of a real installation.

Imports System.Collections.Generic

Friend Module Records

    ' ---- settings (09/08) and relay block (11/10): two-byte values low byte first ----

    Friend Function DefaultSettings() As Byte()
        Dim s(580) As Byte
        PutLE(s, 0, 15)        ' short-time datalogger interval
        PutLE(s, 2, 200)       ' battery Ah
        PutLE(s, 4, 1500)      ' emergency high voltage, 10 mV
        PutLE(s, 6, 1080)      ' emergency low voltage
        For r As Integer = 0 To 4
            Dim p As Integer = 8 + 15 * r
            If r = 0 Then s(p) = &H4 ' relay 1 switched by battery voltage
            PutLE(s, p + 9, 1300)
            PutLE(s, p + 11, 1200)
            s(p + 13) = 80
            s(p + 14) = 40
        Next
        s(117) = &H7           ' boost, equal and main charge active
        Dim charge As Integer() = {1380, 1280, 60, 1440, 1240, 120, 60, 1500, 1220, 120, 1440}
        For i As Integer = 0 To charge.Length - 1
            PutLE(s, 118 + 2 * i, charge(i))
        Next
        s(140) = 30            ' main charge day interval
        PutLE(s, 141, 180)     ' main charge time
        s(143) = 30            ' temperature compensation mV/K
        s(144) = &H1           ' PWM
        PutLE(s, 145, 1420)
        PutLE(s, 147, 1320)
        s(149) = 5
        s(150) = &H41          ' 12 V system, GEL
        For n As Integer = 0 To 15
            Dim p As Integer = 181 + 25 * n
            s(p) = &H2         ' voltage-controlled
            s(p + 1) = 18      ' timer 1 on 18:00, off 23:00; timer 2 on 5:00, off 7:00 (hours first)
            s(p + 3) = 23
            s(p + 5) = 5
            s(p + 7) = 7
            PutLE(s, p + 9, 1250)
            PutLE(s, p + 11, 1150)
            s(p + 13) = 60
            s(p + 14) = 30
        Next
        Return s
    End Function

    Friend Function DefaultRelays() As Byte()
        Dim s(184) As Byte
        For r As Integer = 0 To 4
            Dim p As Integer = 37 * r
            If r = 0 Then s(p) = &H4
            PutLE(s, p + 9, 1300)
            PutLE(s, p + 11, 1200)
            s(p + 13) = 80
            s(p + 14) = 40
            PutLE(s, p + 15, 1150) ' event battery voltage
            s(p + 17) = 30         ' event SOC
            s(p + 18) = 50         ' event temperature
            s(p + 27) = 7          ' exercise every 7 days, 10 min, at 12 h
            s(p + 28) = 10
            s(p + 29) = 12
        Next
        Return s
    End Function

    ' ---- datalogger: integers high byte first ----

    ''' <summary>0C: count byte and 93 records of 448 bytes, record r = day r before the clock's day.</summary>
    Friend Function DayAverages(labelled As List(Of Byte), clock As DateTime) As Byte()
        Const Count As Integer = 93
        Dim b(1 + 93 * 448 - 1) As Byte
        b(0) = Count
        For r As Integer = 0 To Count - 1
            Dim p As Integer = 1 + 448 * r
            Dim day As DateTime = clock.Date.AddDays(-r)
            Dim d As Integer = Ordinal(day)
            For k As Integer = 0 To labelled.Count - 1
                b(p + k) = labelled(k)
                Dim sn As Integer = p + 16 + 16 * k ' serial number, packed BCD
                b(sn) = &H20
                b(sn + 1) = Bcd(day.Year Mod 100)
                b(sn + 3) = Bcd(labelled(k) Mod 100)
                b(sn + 15) = Bcd(k + 1)
            Next
            Dim s As Integer = p + 272
            PutBE(b, s, DayWord(day), 2)
            PutBE(b, s + 3, 40 + d Mod 30, 2)          ' Ah in
            PutBE(b, s + 5, 30 + (d * 7) Mod 25, 2)    ' Ah out
            PutBE(b, s + 7, 1180 + (d * 3) Mod 40, 2)  ' battery voltage min, 10 mV
            PutBE(b, s + 9, 1400 + (d * 5) Mod 40, 2)  ' max
            b(s + 11) = CByte(40 + d Mod 30)           ' SOC min, max
            b(s + 12) = CByte(90 + d Mod 10)
            b(s + 13) = CByte(10 + d Mod 8)            ' temperature min, max (0-127)
            b(s + 14) = CByte(25 + d Mod 10)
            PutBE(b, s + 15, d Mod 3, 2)               ' LVD count
            PutBE(b, s + 18, 60 + d Mod 120, 2)        ' relay 1 on time
            For k As Integer = 0 To labelled.Count - 1
                Dim q As Integer = s + 32 + 9 * k
                Dim kind As Integer = labelled(k) \ 16
                If kind = 1 OrElse kind = 4 Then
                    PutBE(b, q, 1800 + (d * 13 + k * 50) Mod 400, 2) ' PV voltage
                    PutBE(b, q + 2, 10 + (d + k * 3) Mod 25, 2)      ' Ah
                    PutBE(b, q + 4, 8 + (d + k) Mod 10, 2)           ' max current
                Else
                    PutBE(b, q, 5 + (d + k * 5) Mod 20, 2)           ' Ah out
                    PutBE(b, q + 2, (d + k) Mod 15, 2)               ' Ah in
                    PutBE(b, q + 4, 4 + (d * 3 + k) Mod 12, 2)       ' max current
                End If
                b(q + 6) = &H1
            Next
        Next
        Return b
    End Function

    ''' <summary>06 dd: count byte and 122-byte records, one per 15 minutes of day dd before the clock's day.</summary>
    Friend Function SpecialDay(labelled As List(Of Byte), dd As Integer, clock As DateTime) As Byte()
        Dim b(12288) As Byte
        If dd > 92 Then Return b
        Dim count As Integer = 96
        If dd = 0 Then count = CInt(Math.Floor(clock.TimeOfDay.TotalMinutes)) \ 15 + 1
        b(0) = CByte(count)
        Dim d As Integer = Ordinal(clock.Date.AddDays(-dd))
        For i As Integer = 0 To count - 1
            Dim n As Integer = 1 + 122 * i
            Dim hour As Integer = i \ 4
            Dim sun As Integer = Math.Max(0, 6 - Math.Abs(hour - 12)) ' 0 at night, 6 at noon
            PutBE(b, n, hour * 64 + (i Mod 4) * 15, 2)
            If sun > 0 Then b(n + 2) = If(hour < 12, &H2, &H1) ' boost in the morning, then float
            If hour >= 18 OrElse hour < 6 Then b(n + 3) = &H1  ' relay 1 on at night
            b(n + 4) = CByte(15 + sun + d Mod 5)               ' temperature
            PutBE(b, n + 5, 1230 + sun * 25 + (i + d) Mod 7, 2)
            b(n + 7) = CByte(55 + sun * 6)
            For k As Integer = 0 To labelled.Count - 1
                Dim q As Integer = n + 10 + 7 * k
                Select Case labelled(k) \ 16
                    Case 1 ' MPPT: current 10 mA, status, PV voltage 10 mV
                        PutBE(b, q, sun * (120 + k * 10), 2)
                        b(q + 2) = If(sun > 0, &H3, &H0)
                        PutBE(b, q + 3, If(sun > 0, 3200 + sun * 40, 400), 2)
                    Case 4 ' charger: day bit, charging
                        PutBE(b, q, sun * 90, 2)
                        b(q + 2) = If(sun > 0, &H3, &H0)
                        PutBE(b, q + 3, If(sun > 0, 1850 + sun * 20, 300), 2)
                    Case 2 ' load: on
                        PutBE(b, q, 150 + (i Mod 7) * 10, 2)
                        b(q + 2) = &H1
                    Case 3 ' MCS: signed current, 100 mA resolution
                        PutBE(b, q, (sun * 20 - 15) And &HFFFF, 2)
                        b(q + 2) = &H1
                End Select
            Next
        Next
        Return b
    End Function

    ''' <summary>0F: count (2 bytes) and 120 records of 34 bytes, record r = month r before the clock's month.</summary>
    Friend Function Months(clock As DateTime) As Byte()
        Const Count As Integer = 24
        Dim b(2 + 120 * 34 - 1) As Byte
        PutBE(b, 0, Count, 2)
        For r As Integer = 0 To Count - 1
            Dim p As Integer = 2 + 34 * r
            Dim month As DateTime = New DateTime(clock.Year, clock.Month, 1).AddMonths(-r)
            Dim m As Integer = month.Year * 12 + month.Month
            PutBE(b, p, (month.Year - 2000) * 16 + month.Month, 2)
            PutBE(b, p + 2, 1200 + (m * 37) Mod 400, 4)  ' Ah in
            PutBE(b, p + 6, 1000 + (m * 23) Mod 300, 4)  ' Ah out
            PutBE(b, p + 10, 1500 + (m * 11) Mod 500, 2) ' max charge current, 10 mA
            PutBE(b, p + 12, 900 + (m * 7) Mod 400, 2)   ' max discharge current
            PutBE(b, p + 14, 1150 + m Mod 50, 2)         ' battery voltage min, max
            PutBE(b, p + 16, 1420 + m Mod 40, 2)
            b(p + 18) = CByte(30 + m Mod 20)             ' SOC min, max
            b(p + 19) = CByte(95 + m Mod 5)
            b(p + 20) = CByte(5 + m Mod 10)              ' temperature min, max (0-127)
            b(p + 21) = CByte(30 + m Mod 10)
            PutBE(b, p + 22, m Mod 4, 2)                 ' LVD count
        Next
        Return b
    End Function

    ''' <summary>05: system counters.</summary>
    Friend Function SystemData(clock As DateTime) As Byte()
        Dim b(20) As Byte
        Dim days As Integer = 700 + Ordinal(clock.Date) Mod 300
        PutBE(b, 0, days, 2)            ' operating days
        PutBE(b, 2, 12, 2)              ' power-ups
        PutBE(b, 4, 3, 2)               ' LVD count
        PutBE(b, 6, 1, 2)               ' weeks without completed boost
        b(8) = 0                        ' months without completed boost
        PutBE(b, 9, days * 45L, 6)      ' total Ah in, out
        PutBE(b, 15, days * 38L, 6)
        Return b
    End Function

    ' (year-2000)<<9 | month<<5 | day
    Private Function DayWord(day As DateTime) As Integer
        Return (day.Year - 2000) * 512 + day.Month * 32 + day.Day
    End Function

    Private Function Ordinal(day As DateTime) As Integer
        Return CInt((day.Date - New DateTime(2000, 1, 1)).TotalDays)
    End Function

    Private Function Bcd(value As Integer) As Byte
        Return CByte((value \ 10) * 16 + value Mod 10)
    End Function

    Private Sub PutLE(b As Byte(), index As Integer, value As Integer)
        b(index) = CByte(value And &HFF)
        b(index + 1) = CByte((value >> 8) And &HFF)
    End Sub

    Private Sub PutBE(b As Byte(), index As Integer, value As Long, size As Integer)
        For i As Integer = size - 1 To 0 Step -1
            b(index + i) = CByte(value And &HFF)
            value >>= 8
        Next
    End Sub

End Module
