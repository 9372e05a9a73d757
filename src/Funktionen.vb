Module Funktionen

    'wandelt eine Integerzahl in einen Doubletext um!!
    Function int_double(ByVal zahl As Integer) As String
        Dim zahl_double As Double
        Dim zahl_text As String

        ' Divides by 100, so the integer holds hundredths: 2550 becomes 25.5 and then the text
        ' "25,5".
        zahl_double = zahl / 100
        'fangt Grenzfälle ab die als Gleitkommazahl oder Ganzzahl gespeichert sind
        If zahl_double = 1 Or zahl_double = 2 Or zahl_double = 3 Or zahl_double = 4 Or zahl_double = 5 Or zahl_double = 6 Or zahl_double = 7 Or zahl_double = 8 Or zahl_double = 9 Or zahl_double = 10 Or zahl_double = 11 Or zahl_double = 12 Or zahl_double = 13 Or zahl_double = 14 Or zahl_double = 15 Or zahl_double = 16 Or zahl_double = 17 Or zahl_double = 18 Or zahl_double = 19 Or zahl_double = 20 Or zahl_double = 21 Or zahl_double = 22 Or zahl_double = 23 Or zahl_double = 24 Or zahl_double = 25 Or zahl_double = 26 Or zahl_double = 27 Or zahl_double = 28 Or zahl_double = 29 Or zahl_double = 30 Or zahl_double = 31 Or zahl_double = 32 Or zahl_double = 33 Or zahl_double = 34 Or zahl_double = 35 Or zahl_double = 36 Or zahl_double = 37 Or zahl_double = 38 Or zahl_double = 39 Or zahl_double = 40 Or zahl_double = 41 Or zahl_double = 42 Or zahl_double = 43 Or zahl_double = 44 Or zahl_double = 45 Or zahl_double = 46 Or zahl_double = 47 Or zahl_double = 48 Or zahl_double = 49 Or zahl_double = 50 Or zahl_double = 51 Or zahl_double = 52 Or zahl_double = 53 Or zahl_double = 54 Or zahl_double = 55 Or zahl_double = 56 Or zahl_double = 57 Or zahl_double = 58 Or zahl_double = 59 Or zahl_double = 60 Or zahl_double = 61 Or zahl_double = 62 Or zahl_double = 63 Or zahl_double = 64 Or zahl_double = 65 Or zahl_double = 66 Or zahl_double = 67 Or zahl_double = 68 Or zahl_double = 69 Or zahl_double = 70 Or zahl_double = 71 Or zahl_double = 72 Or zahl_double = 73 Or zahl_double = 74 Or zahl_double = 75 Or zahl_double = 76 Or zahl_double = 77 Or zahl_double = 78 Or zahl_double = 79 Then
            ' Whole results from 1 to 79 get a trailing ",0", so 500 shows as "5,0" instead of
            ' "5". Zero and whole values from 80 up take the other branch.
            zahl_text = zahl_double & ",0"
        Else
            ' Convert.ToString follows the current culture. Swapping "." for "," gives comma text
            ' whichever separator that culture uses, so 12.34 becomes "12,34".
            zahl_text = Replace(Convert.ToString(zahl_double), ".", ",")

        End If
        Return zahl_text
    End Function
'wandelt einen Doubletext in eine Integerzahl um!
    Function double_int(ByVal zahl As Double) As Integer
        Dim zahl_integer As Integer

        ' This reverses int_double: 25.5 gives 2550. Assigning the Double to an Integer rounds to
        ' the nearest whole number, with halves going to even, so a product like 2549.9999 still
        ' lands on 2550. Values outside Integer range throw OverflowException.
        zahl_integer = zahl * 100

        Return zahl_integer
    End Function
    ''' <summary>
    ''' Drops every "." and "," and reads the remaining digits as one whole number. The scale
    ''' therefore follows the digits written after the comma: "20,00" gives 2000, "20,0" gives 200,
    ''' "1.250,5" gives 12505.
    ''' </summary>
    Function replace_decimal(ByVal text As String) As Integer
        Dim bist As Integer
        Dim c_bist As String

        c_bist = Replace(text, ".", "")
        c_bist = Replace(c_bist, ",", "")
        ' Text that is not a plain whole number after the removal throws FormatException. A result
        ' outside Integer range throws OverflowException on the assignment.
        bist = Convert.ToInt64(c_bist)
        Return bist

    End Function
    ''' <summary>
    ''' Strips the text the same way as replace_decimal, then multiplies by 10. Text with one
    ''' decimal digit therefore ends up in hundredths like double_int: "20,5" gives 205, then 2050.
    ''' </summary>
    Function doubletext_in_int_faktor10(ByVal text As String) As Integer
        Dim bist As Integer = 0
        Dim c_bist As String

        c_bist = Replace(text, ".", "")
        c_bist = Replace(c_bist, ",", "")
        bist = Convert.ToInt64(c_bist)
        bist = bist * 10
        Return bist

    End Function

    'wandelt eine Dezimalzahl in eine Binärzahl um (bis zu 65 535)
    Function Binaerzahl_Bits(ByVal dezimalzahl As Long, ByRef binaer As Integer()) As Integer
        ' Writes the lowest 16 bits into binaer(0) to binaer(15), lowest bit first, so binaer
        ' needs at least 16 elements. Returns binaer(0), the lowest bit. For example, 6 gives
        ' 0,1,1,0,0,... and returns 0.
        Dim stellenzahl As Integer
        Dim i As Integer
        Dim dezimalzahl_b As Integer

        'um unsere 16-bit (erstes byte ist sicherheitsbit, immer null) umwandeln zu können, 
        'müssen wir016 bit = 65 536 werte abhandeln. d.h. erhalten wir eine zahl größer als 65 536, 
        'können wir immer 65 536 (bzw. 256 je byte) abziehen und erhalten so nicht geänderte Werte
        'ohne Seiteneffekt (65 537 hat die gleichen Werte wie 1 in allen bytes, 65 792 hat die gleichen werte
        'wie 256 in allen bytes usw.)
        If dezimalzahl > 65535 Then
            ' Keeps the remainder modulo 65536, which leaves bits 0 to 15 as they were. 65536
            ' itself yields all 16 bits zero.
            dezimalzahl = dezimalzahl Mod 65536
        End If

        stellenzahl = 16 - 1

        'null elemente des integerarray mit null initialisieren, sonst leer bzw zwischen
        i = 1
        binaer(0) = dezimalzahl Mod 2
        ' Subtracting the remainder first makes the value even, so the division by 2 is exact
        ' before it goes back into an Integer.
        dezimalzahl_b = (dezimalzahl - binaer(0)) / 2

        ' stellenzahl starts at 15, so this runs 15 times and fills binaer(1) to binaer(15).
        Do While stellenzahl <> 0

            binaer(i) = dezimalzahl_b Mod 2
            dezimalzahl_b = (dezimalzahl_b - binaer(i)) / 2
            i = i + 1
            stellenzahl = stellenzahl - 1
        Loop

        Return binaer(0)

    End Function
    'wandelt eine Dezimalzahl in binäre BYTES um (bis zu 255)
    Function Binaerzahl_Bits_(ByVal dezimalzahl As Integer, ByRef binaer As Integer()) As Integer
        ' Works like Binaerzahl_Bits but for 8 bits. It fills binaer(0) to binaer(7), lowest bit
        ' first, so binaer needs at least 8 elements. For example, 10 gives 0,1,0,1,0,0,0,0.
        Dim stellenzahl As Integer
        Dim i As Integer
        Dim dezimalzahl_b As Integer

        'um unsere 8-bit (erstes byte ist sicherheitsbit, immer null) umwandeln zu können, 
        'müssen wir 8 Bit = 256 werte abhandeln. d.h. erhalten wir eine zahl größer als 256, 
        'können wir immer 256 (bzw. 256 je byte) abziehen und erhalten so nicht geänderte Werte
        'ohne Seiteneffekt (265  hat die gleichen Werte wie 9 , 512 hat die gleichen werte
        'wie 0 in allen bytes usw.)
        If dezimalzahl > 255 Then
            ' Removes 256 until the value is 256 or below: 265 becomes 9 and 512 becomes 256. A
            ' value of 256 yields all eight bits zero.
            Do Until dezimalzahl <= 256
                dezimalzahl = dezimalzahl - 256
            Loop
        End If

        stellenzahl = 6
        'null elemente des integerarray mit null initialisieren, sonst leer bzw zwischen
        i = 1
        binaer(0) = dezimalzahl Mod 2
        dezimalzahl_b = (dezimalzahl - binaer(0)) / 2

        ' Counts from 6 down to 0, which is seven passes, filling binaer(1) to binaer(7).
        Do While stellenzahl >= 0

            binaer(i) = dezimalzahl_b Mod 2
            dezimalzahl_b = (dezimalzahl_b - binaer(i)) / 2
            i = i + 1
            stellenzahl = stellenzahl - 1
        Loop

        Return binaer(0)

    End Function

    ''' <summary>
    ''' Appends ",0" only when the text is exactly a whole number from "1" to "99". Any other text,
    ''' such as "0", "100", "05" or "5,5", comes back unchanged.
    ''' </summary>
    Function komma_null(ByVal text As String) As String
        Dim text_ As String

        text_ = text
        If text = "1" Then text_ = "1,0"
        If text = "2" Then text_ = "2,0"
        If text = "3" Then text_ = "3,0"
        If text = "4" Then text_ = "4,0"
        If text = "5" Then text_ = "5,0"
        If text = "6" Then text_ = "6,0"
        If text = "7" Then text_ = "7,0"
        If text = "8" Then text_ = "8,0"
        If text = "9" Then text_ = "9,0"
        If text = "10" Then text_ = "10,0"
        If text = "11" Then text_ = "11,0"
        If text = "12" Then text_ = "12,0"
        If text = "13" Then text_ = "13,0"
        If text = "14" Then text_ = "14,0"
        If text = "15" Then text_ = "15,0"
        If text = "16" Then text_ = "16,0"
        If text = "17" Then text_ = "17,0"
        If text = "18" Then text_ = "18,0"
        If text = "19" Then text_ = "19,0"
        If text = "20" Then text_ = "20,0"
        If text = "21" Then text_ = "21,0"
        If text = "22" Then text_ = "22,0"
        If text = "23" Then text_ = "23,0"
        If text = "24" Then text_ = "24,0"
        If text = "25" Then text_ = "25,0"
        If text = "26" Then text_ = "26,0"
        If text = "27" Then text_ = "27,0"
        If text = "28" Then text_ = "28,0"
        If text = "29" Then text_ = "29,0"
        If text = "30" Then text_ = "30,0"
        If text = "31" Then text_ = "31,0"
        If text = "32" Then text_ = "32,0"
        If text = "33" Then text_ = "33,0"
        If text = "34" Then text_ = "34,0"
        If text = "35" Then text_ = "35,0"
        If text = "36" Then text_ = "36,0"
        If text = "37" Then text_ = "37,0"
        If text = "38" Then text_ = "38,0"
        If text = "39" Then text_ = "39,0"
        If text = "40" Then text_ = "40,0"
        If text = "41" Then text_ = "41,0"
        If text = "42" Then text_ = "42,0"
        If text = "43" Then text_ = "43,0"
        If text = "44" Then text_ = "44,0"
        If text = "45" Then text_ = "45,0"
        If text = "46" Then text_ = "46,0"
        If text = "47" Then text_ = "47,0"
        If text = "48" Then text_ = "48,0"
        If text = "49" Then text_ = "49,0"
        If text = "50" Then text_ = "50,0"
        If text = "51" Then text_ = "51,0"
        If text = "52" Then text_ = "52,0"
        If text = "53" Then text_ = "53,0"
        If text = "54" Then text_ = "54,0"
        If text = "55" Then text_ = "55,0"
        If text = "56" Then text_ = "56,0"
        If text = "57" Then text_ = "57,0"
        If text = "58" Then text_ = "58,0"
        If text = "59" Then text_ = "59,0"
        If text = "60" Then text_ = "60,0"
        If text = "61" Then text_ = "61,0"
        If text = "62" Then text_ = "62,0"
        If text = "63" Then text_ = "63,0"
        If text = "64" Then text_ = "64,0"
        If text = "65" Then text_ = "65,0"
        If text = "66" Then text_ = "66,0"
        If text = "67" Then text_ = "67,0"
        If text = "68" Then text_ = "68,0"
        If text = "69" Then text_ = "69,0"
        If text = "70" Then text_ = "70,0"
        If text = "71" Then text_ = "71,0"
        If text = "72" Then text_ = "72,0"
        If text = "73" Then text_ = "73,0"
        If text = "74" Then text_ = "74,0"
        If text = "75" Then text_ = "75,0"
        If text = "76" Then text_ = "76,0"
        If text = "77" Then text_ = "77,0"
        If text = "78" Then text_ = "78,0"
        If text = "79" Then text_ = "79,0"
        If text = "80" Then text_ = "80,0"
        If text = "81" Then text_ = "81,0"
        If text = "82" Then text_ = "82,0"
        If text = "83" Then text_ = "83,0"
        If text = "84" Then text_ = "84,0"
        If text = "85" Then text_ = "85,0"
        If text = "86" Then text_ = "86,0"
        If text = "87" Then text_ = "87,0"
        If text = "88" Then text_ = "88,0"
        If text = "89" Then text_ = "89,0"
        If text = "90" Then text_ = "90,0"
        If text = "91" Then text_ = "91,0"
        If text = "92" Then text_ = "92,0"
        If text = "93" Then text_ = "93,0"
        If text = "94" Then text_ = "94,0"
        If text = "95" Then text_ = "95,0"
        If text = "96" Then text_ = "96,0"
        If text = "97" Then text_ = "97,0"
        If text = "98" Then text_ = "98,0"
        If text = "99" Then text_ = "99,0"

        Return text_

    End Function

End Module
