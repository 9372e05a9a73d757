''' <summary>
''' Fills caller-supplied byte arrays from text. One function splits a semicolon-separated line into
''' decimal byte values and writes them into an existing array at a given offset. The other replaces
''' the passed array with a new one holding a length byte followed by the ASCII codes of a limited
''' character set. The two share no state and pass their output back only through ByRef arrays.
''' </summary>
Module Funktionen5

    'z.B:
    '»»»»»»»1;fluggewicht;20,000;mass;35,000;kg;rot;«««««
    '»»»»»»»2;hoehenbegrenzung;200,00;max;2;x;rot;xx;«««««
    '»»»»»»»1;fluggewicht;;100,000;max;;40;kg;rot;xx;«««««
    '»»»»»»»3;max_geschwindigkeit;70,00;max;;22,5;kn;rot;«««««
    'alls werte als zahlen übermittelt (fr dezimal aufteilung: ganze zahl multiplieziert mal 100)

    '#########################################
    'safe bytes
    Function semmikolon_separiert_bytes(ByVal number_of_bytes As Integer, ByVal Zeile As String, ByVal stelle_x As Integer, ByRef save_bytes As Byte())
        Dim k As Long
        Dim k_c As Long
        Dim text3 As String


        k_c = 0
        k = 0
        text3 = ""
        ' k_c counts the bytes stored so far, while k keeps scanning Zeile across fields. For
        ' example, "12;7;" with number_of_bytes 2 and stelle_x 4 gives save_bytes(4)=12 and
        ' save_bytes(5)=7.
        Do While k_c < number_of_bytes
            ' Every field read, the last one included, must end with ";", or Zeile(k) indexes past
            ' the end of the string.
            Do Until Zeile(k) = ";" Or k = 100000
                text3 = text3 & Zeile(k)
                k = k + 1
            Loop
            ' Steps over the semicolon so that the next field starts on its first digit.
            k = k + 1
            ' Convert.ToByte throws on an empty field, on non-digit text, or on a value above 255.
            save_bytes(stelle_x + k_c) = Convert.ToByte(text3)
            text3 = ""
            k_c = k_c + 1
        Loop


    End Function
    Function Ascii_bytes_wandler(ByVal text As String, ByRef bytes() As Byte) As String
        'speichert text in 1 byte! länge des textes wird festgestellt und erst byte angegeben, folgende bytes nutzen kodierung
        'der größte text in der settings.xml ist die funktionsmenüauflistung, hier werden akutell
        'ca. 14 Zeichen je text als höchstmaß erreicht. für Textlänge haben wir leider nur ein byte
        'mmöglich, also 255 zeichen je zeile, ohne Zeilenumbruch.

        Dim text_laenge As Integer
        Dim text_ As String = text
        Dim i As Integer

        ' Allocates 21 bytes (indices 0 to 20) and discards the caller's array. Index 0 holds the
        ' length, so the text may have at most 20 characters.
        bytes = New Byte(20) {}

        ' VB compares Nothing as equal to "", so null text also leaves every byte at zero.
        If text = "" Then
            bytes(0) = 0

        Else
            text_laenge = text.Length
            bytes(0) = text_laenge

            i = 0
            Do While i <> text_laenge

                ' Characters not listed here, such as lowercase letters or spaces, leave their
                ' byte at 0. For example, "A1" gives 2, 65, 49, then zeros.
                If text(i) = "A" Then bytes(i + 1) = 65
                If text(i) = "B" Then bytes(i + 1) = 66
                If text(i) = "C" Then bytes(i + 1) = 67
                If text(i) = "D" Then bytes(i + 1) = 68
                If text(i) = "E" Then bytes(i + 1) = 69
                If text(i) = "F" Then bytes(i + 1) = 70
                If text(i) = "G" Then bytes(i + 1) = 71
                If text(i) = "H" Then bytes(i + 1) = 72
                If text(i) = "I" Then bytes(i + 1) = 73
                If text(i) = "J" Then bytes(i + 1) = 74
                If text(i) = "K" Then bytes(i + 1) = 75
                If text(i) = "L" Then bytes(i + 1) = 76
                If text(i) = "M" Then bytes(i + 1) = 77
                If text(i) = "N" Then bytes(i + 1) = 78
                If text(i) = "O" Then bytes(i + 1) = 79
                If text(i) = "P" Then bytes(i + 1) = 80
                If text(i) = "Q" Then bytes(i + 1) = 81
                If text(i) = "R" Then bytes(i + 1) = 82
                If text(i) = "S" Then bytes(i + 1) = 83
                If text(i) = "T" Then bytes(i + 1) = 84
                If text(i) = "U" Then bytes(i + 1) = 85
                If text(i) = "V" Then bytes(i + 1) = 86
                If text(i) = "W" Then bytes(i + 1) = 87
                If text(i) = "X" Then bytes(i + 1) = 88
                If text(i) = "Y" Then bytes(i + 1) = 89
                If text(i) = "Z" Then bytes(i + 1) = 90

                If text(i) = "+" Then bytes(i + 1) = 43
                If text(i) = "-" Then bytes(i + 1) = 45
                If text(i) = "\" Then bytes(i + 1) = 92
                If text(i) = "=" Then bytes(i + 1) = 61
                If text(i) = "&" Then bytes(i + 1) = 38
                If text(i) = "^" Then bytes(i + 1) = 94

                If text(i) = "0" Then bytes(i + 1) = 48
                If text(i) = "1" Then bytes(i + 1) = 49
                If text(i) = "2" Then bytes(i + 1) = 50
                If text(i) = "3" Then bytes(i + 1) = 51
                If text(i) = "4" Then bytes(i + 1) = 52
                If text(i) = "5" Then bytes(i + 1) = 53
                If text(i) = "6" Then bytes(i + 1) = 54
                If text(i) = "7" Then bytes(i + 1) = 55
                If text(i) = "8" Then bytes(i + 1) = 56
                If text(i) = "9" Then bytes(i + 1) = 57

                i = i + 1
            Loop

        End If

        ' Returns the input unchanged; the encoding reaches the caller only through bytes.
        Return text_

    End Function
End Module
