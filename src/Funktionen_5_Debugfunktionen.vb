''' <summary>
''' Writes readable dumps of a settings byte array to the debug output. setting_bytes_ausgeben takes
''' the array as a parameter and prints chosen positions under field labels. It joins many two-byte
''' fields into one number with the low byte first, then prints three identically structured 15-byte
''' records. write_settingbytes_debug prints the first 110 entries of the shared array
''' setting_bytes_2 in Variablen_Strukturen, one per line. Both start with a banner and the caller's
''' text so separate dumps can be told apart in the log, neither changes the bytes it reads, and
''' output appears only in builds that define DEBUG.
''' </summary>
Module Funktionen_5_Debugfunktionen
    ''' <summary>
    ''' Reads fixed positions of setting_bytes from 0 up to 165, so the array must have at least 166
    ''' elements. A shorter array throws an index out of range exception partway through, after the
    ''' earlier lines have already been written. Debug.WriteLine is conditional on DEBUG, so a
    ''' release build drops these calls together with their argument expressions and reads no index
    ''' at all. The only effect is the text sent to the debug listeners.
    ''' </summary>
    Public Function setting_bytes_ausgeben(ByVal Text As String, ByVal setting_bytes() As Byte)
        ' Offset added to every index. It stays 0 through the fixed-field section, so each printed
        ' index matches the absolute position. Later it is reset to the start of each repeated
        ' record, so one set of relative offsets from 0 to 14 can be reused.
        Dim a As Integer = 0
        Debug.WriteLine(" ")
        Debug.WriteLine("#################################################################")
        Debug.WriteLine("##                     Setting bytes                           ##")
        Debug.WriteLine("#################################################################")
        ' The caller's text is printed right after the banner, so this dump can be matched to the
        ' place that produced it.
        Debug.WriteLine(Text)
        Debug.WriteLine(" ")

        ' Two-byte fields in this first group are printed only as their two raw bytes separated by
        ' a space. They are not joined into a number the way the voltage fields further down are.
        Debug.WriteLine("Intervall setting_bytes(0),(1)                     : " & setting_bytes(0 + a) & " " & setting_bytes(1 + a))
        Debug.WriteLine("battery amperehours: setting_bytes(2),(3)          : " & setting_bytes(2 + a) & " " & setting_bytes(3 + a))
        Debug.WriteLine("High emergency voltage: setting_bytes(4),(5)       : " & setting_bytes(4 + a) & " " & setting_bytes(5 + a))
        Debug.WriteLine("Low emergency voltage: setting_bytes(6),(7)       : " & setting_bytes(6 + a) & " " & setting_bytes(7 + a))
        ' Heading only. The lines below cover indices 8 to 22.
        Debug.WriteLine(" ---------------------Relaise---------------------------------------------")
        ' Single-byte field, printed as its decimal value.
        Debug.WriteLine("relay conditions: setting_bytes(8)                 : " & setting_bytes(8 + a))
        ' The four time fields are printed as raw byte pairs at consecutive indices 9 to 16, with
        ' nothing added or combined.
        Debug.WriteLine("time1 on: setting_bytes(9),(10)                     : " & setting_bytes(9 + a) & " " & setting_bytes(10 + a))
        Debug.WriteLine("time1 off: setting_bytes(11),(12)                   : " & setting_bytes(11 + a) & " " & setting_bytes(12 + a))
        Debug.WriteLine("time2 on: setting_bytes(13),(14)                   : " & setting_bytes(13 + a) & " " & setting_bytes(14 + a))
        Debug.WriteLine("time2 off: setting_bytes(15),(16)                  : " & setting_bytes(15 + a) & " " & setting_bytes(16 + a))
        ' Inside the concatenation, + and * bind tighter than &, so the first value printed is the
        ' 16-bit number low + high * 256, followed by the two raw bytes. For example, bytes 17 =
        ' 44 and 18 = 1 give 44 + 256 = 300, printed as "300  44 1". The literal 256 is an
        ' Integer, so the Byte operand widens and the product cannot overflow a Byte.
        Debug.WriteLine("Relaise Battery volt on  setting_bytes(17),(18)    : " & setting_bytes(17 + a) + setting_bytes(18 + a) * 256 & "  " & setting_bytes(17 + a) & " " & setting_bytes(18 + a))
        Debug.WriteLine("Relaise Battery volt on  setting_bytes(19),(20)    : " & setting_bytes(19 + a) + setting_bytes(20 + a) * 256 & "  " & setting_bytes(19 + a) & " " & setting_bytes(20 + a))
        ' Each of these thresholds takes one byte, so it is printed as is without combination.
        Debug.WriteLine("Relaise Soc on  setting_bytes(21)                  : " & setting_bytes(21 + a))
        Debug.WriteLine("Relaise Soc off setting_bytes(22)                  : " & setting_bytes(22 + a))
        Debug.WriteLine(" ")
        ' Writes a text line only. No array element is read here, so index 80 is neither shown nor
        ' bounds-checked.
        Debug.WriteLine("Relaise ... - setting_bytes(80)")
        Debug.WriteLine(" ")

        Debug.WriteLine(" ---------------------CHARGING MODES---------------------------------------------")
        ' The value shown is read from index 87, the first byte of the charging-mode area.
        Debug.WriteLine("Modes active            setting_bytes(877)          : " & setting_bytes(87 + a))
        Debug.WriteLine(" ")
        ' Indices 90 to 93, between the float and boost fields, are skipped by this routine.
        Debug.WriteLine("Float voltage           setting_bytes(88),(89)     : " & setting_bytes(88 + a) + setting_bytes(89 + a) * 256 & "  " & setting_bytes(88 + a) & " " & setting_bytes(89 + a))
        Debug.WriteLine(" ")
        ' Each boost and equalize field is a two-byte word combined low byte first, as in the
        ' relay voltages. For example, bytes 94 = 88 and 95 = 5 give 88 + 5 * 256 = 1368.
        Debug.WriteLine("Boost voltage           setting_bytes(94),(95)     : " & setting_bytes(94 + a) + setting_bytes(95 + a) * 256 & "  " & setting_bytes(94 + a) & " " & setting_bytes(95 + a))
        Debug.WriteLine("Boost acti voltage      setting_bytes(96),(97)     : " & setting_bytes(96 + a) + setting_bytes(97 + a) * 256 & "  " & setting_bytes(96 + a) & " " & setting_bytes(97 + a))
        Debug.WriteLine("Boost time              setting_bytes(98),(99)     : " & setting_bytes(98 + a) + setting_bytes(99 + a) * 256 & "  " & setting_bytes(98 + a) & " " & setting_bytes(99 + a))
        Debug.WriteLine("Boost daily time        setting_bytes(100),(101)   : " & setting_bytes(100 + a) + setting_bytes(101 + a) * 256 & "  " & setting_bytes(100 + a) & " " & setting_bytes(101 + a))
        Debug.WriteLine(" ")
        ' The equalize words at 102 to 107 follow directly after the boost words ending at 101,
        ' with no gap.
        Debug.WriteLine("Equal voltage           setting_bytes(102),(103)   : " & setting_bytes(102 + a) + setting_bytes(103 + a) * 256 & "  " & setting_bytes(102 + a) & " " & setting_bytes(103 + a))
        Debug.WriteLine("Equal acti voltage      setting_bytes(104),(105)   : " & setting_bytes(104 + a) + setting_bytes(105 + a) * 256 & "  " & setting_bytes(104 + a) & " " & setting_bytes(105 + a))
        Debug.WriteLine("Equal time              setting_bytes(106),(107)   : " & setting_bytes(106 + a) + setting_bytes(107 + a) * 256 & "  " & setting_bytes(106 + a) & " " & setting_bytes(107 + a))
        Debug.WriteLine(" ")
        Debug.WriteLine("Main voltage            setting_bytes(108),(109)   : " & setting_bytes(108 + a) + setting_bytes(109 + a) * 256 & "  " & setting_bytes(108 + a) & " " & setting_bytes(109 + a))
        ' The day interval is a single byte between two word fields, which is why the next word
        ' starts at the odd index 111.
        Debug.WriteLine("Main day inter          setting_bytes(110)         : " & setting_bytes(110 + a))
        Debug.WriteLine("Main time               setting_bytes(111),(112)   : " & setting_bytes(111 + a) + setting_bytes(112 + a) * 256 & "  " & setting_bytes(111 + a) & " " & setting_bytes(112 + a))
        Debug.WriteLine(" ")
        Debug.WriteLine("temp compensation       setting_bytes(113)         : " & setting_bytes(113 + a))
        Debug.WriteLine(" ")
        ' Byte 114 is printed raw. The level voltages after it are words at 115-116 and 117-118,
        ' and 119 is a single byte, so this section ends at 119 and index 120 is not printed.
        Debug.WriteLine("PWM/Bank                setting_bytes(114)         : " & setting_bytes(114 + a))
        Debug.WriteLine("high level volt         setting_bytes(115),(116)   : " & setting_bytes(115 + a) + setting_bytes(116 + a) * 256 & "  " & setting_bytes(115 + a) & " " & setting_bytes(116 + a))
        Debug.WriteLine("low level volt          setting_bytes(117),(118)   : " & setting_bytes(117 + a) + setting_bytes(118 + a) * 256 & "  " & setting_bytes(117 + a) & " " & setting_bytes(118 + a))
        Debug.WriteLine("min off time in seconds setting_bytes(119)         : " & setting_bytes(119 + a))
        Debug.WriteLine(" ")

        Debug.WriteLine(" ")

        ' The first repeated record starts at 121. Each record spans 15 bytes at relative offsets
        ' 0 to 14, so the next one starts at 121 + 15 = 136 and the third at 151, ending at 165.
        ' The three blocks are contiguous.
        a = 121
        ' Each record repeats the relay section at indices 8 to 22 of the fixed part: fifteen
        ' bytes in the same order, with the first byte labelled as an emergency voltage instead of
        ' relay conditions.
        Debug.WriteLine(" ---------------------MPS LVD 00---------------------------------------------")
        ' The offset is also concatenated into the label. Because 0 + a is evaluated before &, the
        ' text shows the absolute index, such as 121, rather than the relative offset 0.
        Debug.WriteLine("emergency voltage: setting_bytes(" & 0 + a & ")                : " & setting_bytes(0 + a))
        Debug.WriteLine("time1 on: setting_bytes(" & 1 + a & "),(" & 2 + a & ")                     : " & setting_bytes(1 + a) & " " & setting_bytes(2 + a))
        Debug.WriteLine("time1 off: setting_bytes(" & 3 + a & "),(" & 4 + a & ")                   : " & setting_bytes(3 + a) & " " & setting_bytes(4 + a))
        Debug.WriteLine("time2 on: setting_bytes(" & 5 + a & "),(" & 6 + a & ")                   : " & setting_bytes(5 + a) & " " & setting_bytes(6 + a))
        Debug.WriteLine("time2 off: setting_bytes(" & 7 + a & "),(" & 8 + a & ")                  : " & setting_bytes(7 + a) & " " & setting_bytes(8 + a))
        ' The words at relative offsets 9-10 and 11-12 are combined low byte first, as in the
        ' fixed section. With a = 121 they come from indices 130-131 and 132-133.
        Debug.WriteLine("Relaise Battery volt on  setting_bytes(" & 9 + a & "),(" & 10 + a & ")    : " & setting_bytes(9 + a) + setting_bytes(10 + a) * 256 & "  " & setting_bytes(9 + a) & " " & setting_bytes(10 + a))
        Debug.WriteLine("Relaise Battery volt on  setting_bytes(" & 11 + a & "),(" & 12 + a & ")    : " & setting_bytes(11 + a) + setting_bytes(12 + a) * 256 & "  " & setting_bytes(11 + a) & " " & setting_bytes(12 + a))
        ' The two one-byte state-of-charge values close the record at relative offsets 13 and 14,
        ' which is 134 and 135 for this first block.
        Debug.WriteLine("Relaise Soc on  setting_bytes(" & 13 + a & ")                  : " & setting_bytes(13 + a))
        Debug.WriteLine("Relaise Soc off setting_bytes(" & 14 + a & ")                  : " & setting_bytes(14 + a))
        ' Reassigning a points the same relative offsets at the second record. The statements
        ' below match the first block apart from the heading.
        a = 136
        Debug.WriteLine(" ---------------------MPS LVD 01---------------------------------------------")
        Debug.WriteLine("emergency voltage: setting_bytes(" & 0 + a & ")                : " & setting_bytes(0 + a))
        Debug.WriteLine("time1 on: setting_bytes(" & 1 + a & "),(" & 2 + a & ")                     : " & setting_bytes(1 + a) & " " & setting_bytes(2 + a))
        Debug.WriteLine("time1 off: setting_bytes(" & 3 + a & "),(" & 4 + a & ")                   : " & setting_bytes(3 + a) & " " & setting_bytes(4 + a))
        Debug.WriteLine("time2 on: setting_bytes(" & 5 + a & "),(" & 6 + a & ")                   : " & setting_bytes(5 + a) & " " & setting_bytes(6 + a))
        Debug.WriteLine("time2 off: setting_bytes(" & 7 + a & "),(" & 8 + a & ")                  : " & setting_bytes(7 + a) & " " & setting_bytes(8 + a))
        Debug.WriteLine("Relaise Battery volt on  setting_bytes(" & 9 + a & "),(" & 10 + a & ")    : " & setting_bytes(9 + a) + setting_bytes(10 + a) * 256 & "  " & setting_bytes(9 + a) & " " & setting_bytes(10 + a))
        Debug.WriteLine("Relaise Battery volt on  setting_bytes(" & 11 + a & "),(" & 12 + a & ")    : " & setting_bytes(11 + a) + setting_bytes(12 + a) * 256 & "  " & setting_bytes(11 + a) & " " & setting_bytes(12 + a))
        Debug.WriteLine("Relaise Soc on  setting_bytes(" & 13 + a & ")                  : " & setting_bytes(13 + a))
        Debug.WriteLine("Relaise Soc off setting_bytes(" & 14 + a & ")                  : " & setting_bytes(14 + a))
        ' Third and last record, reading up to index 151 + 14 = 165, the highest index this
        ' routine touches.
        a = 151
        Debug.WriteLine(" ---------------------MPS LVD 02---------------------------------------------")
        Debug.WriteLine("emergency voltage: setting_bytes(" & 0 + a & ")                : " & setting_bytes(0 + a))
        Debug.WriteLine("time1 on: setting_bytes(" & 1 + a & "),(" & 2 + a & ")                     : " & setting_bytes(1 + a) & " " & setting_bytes(2 + a))
        Debug.WriteLine("time1 off: setting_bytes(" & 3 + a & "),(" & 4 + a & ")                   : " & setting_bytes(3 + a) & " " & setting_bytes(4 + a))
        Debug.WriteLine("time2 on: setting_bytes(" & 5 + a & "),(" & 6 + a & ")                   : " & setting_bytes(5 + a) & " " & setting_bytes(6 + a))
        Debug.WriteLine("time2 off: setting_bytes(" & 7 + a & "),(" & 8 + a & ")                  : " & setting_bytes(7 + a) & " " & setting_bytes(8 + a))
        Debug.WriteLine("Relaise Battery volt on  setting_bytes(" & 9 + a & "),(" & 10 + a & ")    : " & setting_bytes(9 + a) + setting_bytes(10 + a) * 256 & "  " & setting_bytes(9 + a) & " " & setting_bytes(10 + a))
        Debug.WriteLine("Relaise Battery volt on  setting_bytes(" & 11 + a & "),(" & 12 + a & ")    : " & setting_bytes(11 + a) + setting_bytes(12 + a) * 256 & "  " & setting_bytes(11 + a) & " " & setting_bytes(12 + a))
        Debug.WriteLine("Relaise Soc on  setting_bytes(" & 13 + a & ")                  : " & setting_bytes(13 + a))
        Debug.WriteLine("Relaise Soc off setting_bytes(" & 14 + a & ")                  : " & setting_bytes(14 + a))

    End Function

    ''' <summary>
    ''' Prints entries 0 through 109 of the shared array Variablen_Strukturen.setting_bytes_2 as
    ''' plain decimal values, one per line with its index, without grouping or combining bytes. The
    ''' array is read directly rather than passed in, so the dump shows whatever it holds at the
    ''' moment of the call. It must have at least 110 elements. As with setting_bytes_ausgeben, the
    ''' lines are produced only in builds that define DEBUG.
    ''' </summary>
    Public Function write_settingbytes_debug(ByVal text As String)

        Debug.WriteLine(" ")
        Debug.WriteLine(" ")
        Debug.WriteLine("###############################################################")
        Debug.WriteLine("#####             SETTING BYTES                         #######")
        Debug.WriteLine("###############################################################")
        Debug.WriteLine(" ")
        ' The caller's text follows the banner and tags this dump in the log.
        Debug.WriteLine(text)
        Debug.WriteLine(" ")

        ' Each line hard-codes its index in both the label and the subscript, so label and value
        ' always refer to the same entry. Extending the dump means adding further lines after
        ' index 109.
        Debug.WriteLine("setting_bytes_2(0): " & Variablen_Strukturen.setting_bytes_2(0))
        Debug.WriteLine("setting_bytes_2(1): " & Variablen_Strukturen.setting_bytes_2(1))
        Debug.WriteLine("setting_bytes_2(2): " & Variablen_Strukturen.setting_bytes_2(2))
        Debug.WriteLine("setting_bytes_2(3): " & Variablen_Strukturen.setting_bytes_2(3))
        Debug.WriteLine("setting_bytes_2(4): " & Variablen_Strukturen.setting_bytes_2(4))
        Debug.WriteLine("setting_bytes_2(5): " & Variablen_Strukturen.setting_bytes_2(5))
        Debug.WriteLine("setting_bytes_2(6): " & Variablen_Strukturen.setting_bytes_2(6))
        Debug.WriteLine("setting_bytes_2(7): " & Variablen_Strukturen.setting_bytes_2(7))
        Debug.WriteLine("setting_bytes_2(8): " & Variablen_Strukturen.setting_bytes_2(8))
        Debug.WriteLine("setting_bytes_2(9): " & Variablen_Strukturen.setting_bytes_2(9))
        Debug.WriteLine("setting_bytes_2(10): " & Variablen_Strukturen.setting_bytes_2(10))
        Debug.WriteLine("setting_bytes_2(11): " & Variablen_Strukturen.setting_bytes_2(11))
        Debug.WriteLine("setting_bytes_2(12): " & Variablen_Strukturen.setting_bytes_2(12))
        Debug.WriteLine("setting_bytes_2(13): " & Variablen_Strukturen.setting_bytes_2(13))
        Debug.WriteLine("setting_bytes_2(14): " & Variablen_Strukturen.setting_bytes_2(14))
        Debug.WriteLine("setting_bytes_2(15): " & Variablen_Strukturen.setting_bytes_2(15))
        Debug.WriteLine("setting_bytes_2(16): " & Variablen_Strukturen.setting_bytes_2(16))
        Debug.WriteLine("setting_bytes_2(17): " & Variablen_Strukturen.setting_bytes_2(17))
        Debug.WriteLine("setting_bytes_2(18): " & Variablen_Strukturen.setting_bytes_2(18))
        Debug.WriteLine("setting_bytes_2(19): " & Variablen_Strukturen.setting_bytes_2(19))
        Debug.WriteLine("setting_bytes_2(20): " & Variablen_Strukturen.setting_bytes_2(20))
        Debug.WriteLine("setting_bytes_2(21): " & Variablen_Strukturen.setting_bytes_2(21))
        Debug.WriteLine("setting_bytes_2(22): " & Variablen_Strukturen.setting_bytes_2(22))
        Debug.WriteLine("setting_bytes_2(23): " & Variablen_Strukturen.setting_bytes_2(23))
        Debug.WriteLine("setting_bytes_2(24): " & Variablen_Strukturen.setting_bytes_2(24))
        Debug.WriteLine("setting_bytes_2(25): " & Variablen_Strukturen.setting_bytes_2(25))
        Debug.WriteLine("setting_bytes_2(26): " & Variablen_Strukturen.setting_bytes_2(26))
        Debug.WriteLine("setting_bytes_2(27): " & Variablen_Strukturen.setting_bytes_2(27))
        Debug.WriteLine("setting_bytes_2(28): " & Variablen_Strukturen.setting_bytes_2(28))
        Debug.WriteLine("setting_bytes_2(29): " & Variablen_Strukturen.setting_bytes_2(29))
        Debug.WriteLine("setting_bytes_2(30): " & Variablen_Strukturen.setting_bytes_2(30))
        Debug.WriteLine("setting_bytes_2(31): " & Variablen_Strukturen.setting_bytes_2(31))
        Debug.WriteLine("setting_bytes_2(32): " & Variablen_Strukturen.setting_bytes_2(32))
        Debug.WriteLine("setting_bytes_2(33): " & Variablen_Strukturen.setting_bytes_2(33))
        Debug.WriteLine("setting_bytes_2(34): " & Variablen_Strukturen.setting_bytes_2(34))
        Debug.WriteLine("setting_bytes_2(35): " & Variablen_Strukturen.setting_bytes_2(35))
        Debug.WriteLine("setting_bytes_2(36): " & Variablen_Strukturen.setting_bytes_2(36))
        Debug.WriteLine("setting_bytes_2(37): " & Variablen_Strukturen.setting_bytes_2(37))
        Debug.WriteLine("setting_bytes_2(38): " & Variablen_Strukturen.setting_bytes_2(38))
        Debug.WriteLine("setting_bytes_2(39): " & Variablen_Strukturen.setting_bytes_2(39))
        Debug.WriteLine("setting_bytes_2(40): " & Variablen_Strukturen.setting_bytes_2(40))
        Debug.WriteLine("setting_bytes_2(41): " & Variablen_Strukturen.setting_bytes_2(41))
        Debug.WriteLine("setting_bytes_2(42): " & Variablen_Strukturen.setting_bytes_2(42))
        Debug.WriteLine("setting_bytes_2(43): " & Variablen_Strukturen.setting_bytes_2(43))
        Debug.WriteLine("setting_bytes_2(44): " & Variablen_Strukturen.setting_bytes_2(44))
        Debug.WriteLine("setting_bytes_2(45): " & Variablen_Strukturen.setting_bytes_2(45))
        Debug.WriteLine("setting_bytes_2(46): " & Variablen_Strukturen.setting_bytes_2(46))
        Debug.WriteLine("setting_bytes_2(47): " & Variablen_Strukturen.setting_bytes_2(47))
        Debug.WriteLine("setting_bytes_2(48): " & Variablen_Strukturen.setting_bytes_2(48))
        Debug.WriteLine("setting_bytes_2(49): " & Variablen_Strukturen.setting_bytes_2(49))
        Debug.WriteLine("setting_bytes_2(50): " & Variablen_Strukturen.setting_bytes_2(50))
        Debug.WriteLine("setting_bytes_2(51): " & Variablen_Strukturen.setting_bytes_2(51))
        Debug.WriteLine("setting_bytes_2(52): " & Variablen_Strukturen.setting_bytes_2(52))
        Debug.WriteLine("setting_bytes_2(53): " & Variablen_Strukturen.setting_bytes_2(53))
        Debug.WriteLine("setting_bytes_2(54): " & Variablen_Strukturen.setting_bytes_2(54))
        Debug.WriteLine("setting_bytes_2(55): " & Variablen_Strukturen.setting_bytes_2(55))
        Debug.WriteLine("setting_bytes_2(56): " & Variablen_Strukturen.setting_bytes_2(56))
        Debug.WriteLine("setting_bytes_2(57): " & Variablen_Strukturen.setting_bytes_2(57))
        Debug.WriteLine("setting_bytes_2(58): " & Variablen_Strukturen.setting_bytes_2(58))
        Debug.WriteLine("setting_bytes_2(59): " & Variablen_Strukturen.setting_bytes_2(59))
        Debug.WriteLine("setting_bytes_2(60): " & Variablen_Strukturen.setting_bytes_2(60))
        Debug.WriteLine("setting_bytes_2(61): " & Variablen_Strukturen.setting_bytes_2(61))
        Debug.WriteLine("setting_bytes_2(62): " & Variablen_Strukturen.setting_bytes_2(62))
        Debug.WriteLine("setting_bytes_2(63): " & Variablen_Strukturen.setting_bytes_2(63))
        Debug.WriteLine("setting_bytes_2(64): " & Variablen_Strukturen.setting_bytes_2(64))
        Debug.WriteLine("setting_bytes_2(65): " & Variablen_Strukturen.setting_bytes_2(65))
        Debug.WriteLine("setting_bytes_2(66): " & Variablen_Strukturen.setting_bytes_2(66))
        Debug.WriteLine("setting_bytes_2(67): " & Variablen_Strukturen.setting_bytes_2(67))
        Debug.WriteLine("setting_bytes_2(68): " & Variablen_Strukturen.setting_bytes_2(68))
        Debug.WriteLine("setting_bytes_2(69): " & Variablen_Strukturen.setting_bytes_2(69))
        Debug.WriteLine("setting_bytes_2(70): " & Variablen_Strukturen.setting_bytes_2(70))
        Debug.WriteLine("setting_bytes_2(71): " & Variablen_Strukturen.setting_bytes_2(71))
        Debug.WriteLine("setting_bytes_2(72): " & Variablen_Strukturen.setting_bytes_2(72))
        Debug.WriteLine("setting_bytes_2(73): " & Variablen_Strukturen.setting_bytes_2(73))
        Debug.WriteLine("setting_bytes_2(74): " & Variablen_Strukturen.setting_bytes_2(74))
        Debug.WriteLine("setting_bytes_2(75): " & Variablen_Strukturen.setting_bytes_2(75))
        Debug.WriteLine("setting_bytes_2(76): " & Variablen_Strukturen.setting_bytes_2(76))
        Debug.WriteLine("setting_bytes_2(77): " & Variablen_Strukturen.setting_bytes_2(77))
        Debug.WriteLine("setting_bytes_2(78): " & Variablen_Strukturen.setting_bytes_2(78))
        Debug.WriteLine("setting_bytes_2(79): " & Variablen_Strukturen.setting_bytes_2(79))
        Debug.WriteLine("setting_bytes_2(80): " & Variablen_Strukturen.setting_bytes_2(80))
        Debug.WriteLine("setting_bytes_2(81): " & Variablen_Strukturen.setting_bytes_2(81))
        Debug.WriteLine("setting_bytes_2(82): " & Variablen_Strukturen.setting_bytes_2(82))
        Debug.WriteLine("setting_bytes_2(83): " & Variablen_Strukturen.setting_bytes_2(83))
        Debug.WriteLine("setting_bytes_2(84): " & Variablen_Strukturen.setting_bytes_2(84))
        Debug.WriteLine("setting_bytes_2(85): " & Variablen_Strukturen.setting_bytes_2(85))
        Debug.WriteLine("setting_bytes_2(86): " & Variablen_Strukturen.setting_bytes_2(86))
        Debug.WriteLine("setting_bytes_2(87): " & Variablen_Strukturen.setting_bytes_2(87))
        Debug.WriteLine("setting_bytes_2(88): " & Variablen_Strukturen.setting_bytes_2(88))
        Debug.WriteLine("setting_bytes_2(89): " & Variablen_Strukturen.setting_bytes_2(89))
        Debug.WriteLine("setting_bytes_2(90): " & Variablen_Strukturen.setting_bytes_2(90))
        Debug.WriteLine("setting_bytes_2(91): " & Variablen_Strukturen.setting_bytes_2(91))
        Debug.WriteLine("setting_bytes_2(92): " & Variablen_Strukturen.setting_bytes_2(92))
        Debug.WriteLine("setting_bytes_2(93): " & Variablen_Strukturen.setting_bytes_2(93))
        Debug.WriteLine("setting_bytes_2(94): " & Variablen_Strukturen.setting_bytes_2(94))
        Debug.WriteLine("setting_bytes_2(95): " & Variablen_Strukturen.setting_bytes_2(95))
        Debug.WriteLine("setting_bytes_2(96): " & Variablen_Strukturen.setting_bytes_2(96))
        Debug.WriteLine("setting_bytes_2(97): " & Variablen_Strukturen.setting_bytes_2(97))
        Debug.WriteLine("setting_bytes_2(98): " & Variablen_Strukturen.setting_bytes_2(98))
        Debug.WriteLine("setting_bytes_2(99): " & Variablen_Strukturen.setting_bytes_2(99))
        Debug.WriteLine("setting_bytes_2(100): " & Variablen_Strukturen.setting_bytes_2(100))
        Debug.WriteLine("setting_bytes_2(101): " & Variablen_Strukturen.setting_bytes_2(101))
        Debug.WriteLine("setting_bytes_2(102): " & Variablen_Strukturen.setting_bytes_2(102))
        Debug.WriteLine("setting_bytes_2(103): " & Variablen_Strukturen.setting_bytes_2(103))
        Debug.WriteLine("setting_bytes_2(104): " & Variablen_Strukturen.setting_bytes_2(104))
        Debug.WriteLine("setting_bytes_2(105): " & Variablen_Strukturen.setting_bytes_2(105))
        Debug.WriteLine("setting_bytes_2(106): " & Variablen_Strukturen.setting_bytes_2(106))
        Debug.WriteLine("setting_bytes_2(107): " & Variablen_Strukturen.setting_bytes_2(107))
        Debug.WriteLine("setting_bytes_2(108): " & Variablen_Strukturen.setting_bytes_2(108))
        ' Last entry read. Index 109 is the highest this routine touches, so a shorter array
        ' throws here or earlier, after part of the dump has already been written.
        Debug.WriteLine("setting_bytes_2(109): " & Variablen_Strukturen.setting_bytes_2(109))
    End Function
End Module
