Imports System.IO.Ports
Imports System.Threading.Thread
Imports System.Windows.Forms

''' <summary>
''' The helpers fill and read DomainUpDown controls. Lists run from the highest value down to the
''' lowest, so index 0 is always the largest entry.
''' </summary>
Module Funktionen_4

    ''' <summary>
    ''' Fills b with the whole numbers from max_anzahl down to 1. For example, max_anzahl = 3 gives
    ''' the items 3, 2, 1, and 0 is never added. max_anzahl must be zero or positive. Zero leaves b
    ''' empty.
    ''' </summary>
    Public Function Felder_mit_Werten_füllen(max_anzahl As Integer, ByRef b As DomainUpDown)

        ' Clearing first means a repeated call replaces the list instead of appending a second run
        ' of numbers.
        b.Items.Clear()
        ' i counts the items already added, and each pass adds max_anzahl - i. With max_anzahl = 4
        ' the passes use i = 0, 1, 2 and 3 and add 4, 3, 2 and 1. When i reaches 4 the Until test
        ' ends the loop before a fifth item. The function has no Return, so a caller gets no
        ' useful value back and relies only on the changed b.
        Dim i As Integer = 0
        ' The loop ends only when i equals max_anzahl exactly. A negative count is never reached
        ' by counting up from 0, so callers must not pass one.
        Do Until i = max_anzahl

            ' The item is the Integer itself, not a string. It shows as a plain whole number such
            ' as "3", with no decimal part.
            b.Items.Add(max_anzahl - i)

            ' Each pass adds one item and then raises i by one. When the loop ends, b therefore
            ' holds exactly max_anzahl items, and the item at index k is max_anzahl - k. Without
            ' this step i would stay 0 and the loop would keep adding max_anzahl.
            i += 1
        Loop
    End Function

    ''' <summary>
    ''' Fills b with voltage steps of one tenth, from 64,9 down to 10,0. That is (649 - 100) + 1 =
    ''' 550 entries, highest first.
    ''' </summary>
    Public Function Felder_mit_Werten_Spannung_füllen(ByRef b As DomainUpDown)
        ' Clearing first lets the function be called again without doubling the list.
        b.Items.Clear()
        ' The entries are fixed strings with a comma as the decimal sign. Their text is the same
        ' whatever number format the machine uses, and any code that reads them back has to expect
        ' the comma.
        b.Items.Add("64,9")
        ' The order of these Add calls is the order of the list. Index k holds the value (649 - k)
        ' / 10 written with a comma. Index 0 is "64,9", index 1 is "64,8" and index 549 is "10,0".
        b.Items.Add("64,8")
        b.Items.Add("64,7")
        b.Items.Add("64,6")
        b.Items.Add("64,5")
        b.Items.Add("64,4")
        b.Items.Add("64,3")
        b.Items.Add("64,2")
        b.Items.Add("64,1")
        ' Every whole value n,0 sits at index 649 - 10 * n. For 64 that is 649 - 640 = 9, so
        ' "64,0" is the tenth item, and the ten entries 64,9 to 64,0 fill indices 0 to 9.
        b.Items.Add("64,0")
        ' Each whole number n has a block of ten texts, from n,9 down to n,0. The block for 63
        ' follows straight after "64,0", at indices 10 to 19, so no step of one tenth is skipped
        ' between blocks.
        b.Items.Add("63,9")
        b.Items.Add("63,8")
        b.Items.Add("63,7")
        b.Items.Add("63,6")
        b.Items.Add("63,5")
        b.Items.Add("63,4")
        b.Items.Add("63,3")
        b.Items.Add("63,2")
        b.Items.Add("63,1")
        b.Items.Add("63,0")
        b.Items.Add("62,9")
        b.Items.Add("62,8")
        b.Items.Add("62,7")
        b.Items.Add("62,6")
        b.Items.Add("62,5")
        b.Items.Add("62,4")
        b.Items.Add("62,3")
        b.Items.Add("62,2")
        b.Items.Add("62,1")
        b.Items.Add("62,0")
        b.Items.Add("61,9")
        b.Items.Add("61,8")
        b.Items.Add("61,7")
        b.Items.Add("61,6")
        b.Items.Add("61,5")
        b.Items.Add("61,4")
        b.Items.Add("61,3")
        b.Items.Add("61,2")
        b.Items.Add("61,1")
        b.Items.Add("61,0")
        b.Items.Add("60,9")
        b.Items.Add("60,8")
        b.Items.Add("60,7")
        b.Items.Add("60,6")
        b.Items.Add("60,5")
        b.Items.Add("60,4")
        b.Items.Add("60,3")
        b.Items.Add("60,2")
        b.Items.Add("60,1")
        ' As a check of the index rule, "60,0" is at 649 - 600 = 49. Together with "64,9" at index
        ' 0 it frames 50 entries, which are the five blocks for 64 down to 60.
        b.Items.Add("60,0")
        b.Items.Add("59,9")
        ' The highest value is at index 0, so moving toward a lower index raises the voltage. The
        ' up arrow of a DomainUpDown selects the previous item, so pressing it once at "59,8"
        ' shows "59,9", one tenth higher.
        b.Items.Add("59,8")
        b.Items.Add("59,7")
        b.Items.Add("59,6")
        b.Items.Add("59,5")
        b.Items.Add("59,4")
        b.Items.Add("59,3")
        b.Items.Add("59,2")
        b.Items.Add("59,1")
        b.Items.Add("59,0")
        b.Items.Add("58,9")
        b.Items.Add("58,8")
        b.Items.Add("58,7")
        b.Items.Add("58,6")
        b.Items.Add("58,5")
        b.Items.Add("58,4")
        b.Items.Add("58,3")
        b.Items.Add("58,2")
        b.Items.Add("58,1")
        b.Items.Add("58,0")
        b.Items.Add("57,9")
        b.Items.Add("57,8")
        b.Items.Add("57,7")
        b.Items.Add("57,6")
        b.Items.Add("57,5")
        b.Items.Add("57,4")
        b.Items.Add("57,3")
        b.Items.Add("57,2")
        b.Items.Add("57,1")
        b.Items.Add("57,0")
        b.Items.Add("56,9")
        b.Items.Add("56,8")
        b.Items.Add("56,7")
        b.Items.Add("56,6")
        b.Items.Add("56,5")
        b.Items.Add("56,4")
        b.Items.Add("56,3")
        b.Items.Add("56,2")
        b.Items.Add("56,1")
        b.Items.Add("56,0")
        b.Items.Add("55,9")
        b.Items.Add("55,8")
        b.Items.Add("55,7")
        b.Items.Add("55,6")
        b.Items.Add("55,5")
        b.Items.Add("55,4")
        b.Items.Add("55,3")
        b.Items.Add("55,2")
        b.Items.Add("55,1")
        b.Items.Add("55,0")
        b.Items.Add("54,9")
        b.Items.Add("54,8")
        b.Items.Add("54,7")
        b.Items.Add("54,6")
        b.Items.Add("54,5")
        b.Items.Add("54,4")
        b.Items.Add("54,3")
        b.Items.Add("54,2")
        b.Items.Add("54,1")
        b.Items.Add("54,0")
        b.Items.Add("53,9")
        b.Items.Add("53,8")
        b.Items.Add("53,7")
        b.Items.Add("53,6")
        b.Items.Add("53,5")
        b.Items.Add("53,4")
        b.Items.Add("53,3")
        b.Items.Add("53,2")
        b.Items.Add("53,1")
        b.Items.Add("53,0")
        b.Items.Add("52,9")
        b.Items.Add("52,8")
        b.Items.Add("52,7")
        b.Items.Add("52,6")
        b.Items.Add("52,5")
        b.Items.Add("52,4")
        b.Items.Add("52,3")
        b.Items.Add("52,2")
        b.Items.Add("52,1")
        b.Items.Add("52,0")
        b.Items.Add("51,9")
        b.Items.Add("51,8")
        b.Items.Add("51,7")
        b.Items.Add("51,6")
        b.Items.Add("51,5")
        b.Items.Add("51,4")
        b.Items.Add("51,3")
        b.Items.Add("51,2")
        b.Items.Add("51,1")
        b.Items.Add("51,0")
        b.Items.Add("50,9")
        b.Items.Add("50,8")
        b.Items.Add("50,7")
        b.Items.Add("50,6")
        b.Items.Add("50,5")
        b.Items.Add("50,4")
        b.Items.Add("50,3")
        b.Items.Add("50,2")
        b.Items.Add("50,1")
        ' "50,0" sits at index 649 - 500 = 149. An index turns back into a value the same way:
        ' index 149 gives 649 - 149 = 500 tenths, which is 50,0.
        b.Items.Add("50,0")
        b.Items.Add("49,9")
        b.Items.Add("49,8")
        b.Items.Add("49,7")
        b.Items.Add("49,6")
        b.Items.Add("49,5")
        b.Items.Add("49,4")
        b.Items.Add("49,3")
        b.Items.Add("49,2")
        b.Items.Add("49,1")
        b.Items.Add("49,0")
        b.Items.Add("48,9")
        b.Items.Add("48,8")
        b.Items.Add("48,7")
        b.Items.Add("48,6")
        b.Items.Add("48,5")
        b.Items.Add("48,4")
        b.Items.Add("48,3")
        b.Items.Add("48,2")
        b.Items.Add("48,1")
        b.Items.Add("48,0")
        b.Items.Add("47,9")
        b.Items.Add("47,8")
        b.Items.Add("47,7")
        b.Items.Add("47,6")
        b.Items.Add("47,5")
        b.Items.Add("47,4")
        b.Items.Add("47,3")
        b.Items.Add("47,2")
        b.Items.Add("47,1")
        b.Items.Add("47,0")
        b.Items.Add("46,9")
        b.Items.Add("46,8")
        b.Items.Add("46,7")
        b.Items.Add("46,6")
        b.Items.Add("46,5")
        b.Items.Add("46,4")
        b.Items.Add("46,3")
        b.Items.Add("46,2")
        b.Items.Add("46,1")
        b.Items.Add("46,0")
        b.Items.Add("45,9")
        b.Items.Add("45,8")
        b.Items.Add("45,7")
        b.Items.Add("45,6")
        b.Items.Add("45,5")
        b.Items.Add("45,4")
        b.Items.Add("45,3")
        b.Items.Add("45,2")
        b.Items.Add("45,1")
        b.Items.Add("45,0")
        b.Items.Add("44,9")
        b.Items.Add("44,8")
        b.Items.Add("44,7")
        b.Items.Add("44,6")
        b.Items.Add("44,5")
        b.Items.Add("44,4")
        b.Items.Add("44,3")
        b.Items.Add("44,2")
        b.Items.Add("44,1")
        b.Items.Add("44,0")
        b.Items.Add("43,9")
        b.Items.Add("43,8")
        b.Items.Add("43,7")
        b.Items.Add("43,6")
        b.Items.Add("43,5")
        b.Items.Add("43,4")
        b.Items.Add("43,3")
        b.Items.Add("43,2")
        b.Items.Add("43,1")
        b.Items.Add("43,0")
        b.Items.Add("42,9")
        b.Items.Add("42,8")
        b.Items.Add("42,7")
        b.Items.Add("42,6")
        b.Items.Add("42,5")
        b.Items.Add("42,4")
        b.Items.Add("42,3")
        b.Items.Add("42,2")
        b.Items.Add("42,1")
        b.Items.Add("42,0")
        b.Items.Add("41,9")
        b.Items.Add("41,8")
        b.Items.Add("41,7")
        b.Items.Add("41,6")
        b.Items.Add("41,5")
        b.Items.Add("41,4")
        b.Items.Add("41,3")
        b.Items.Add("41,2")
        b.Items.Add("41,1")
        b.Items.Add("41,0")
        b.Items.Add("40,9")
        b.Items.Add("40,8")
        b.Items.Add("40,7")
        b.Items.Add("40,6")
        b.Items.Add("40,5")
        b.Items.Add("40,4")
        b.Items.Add("40,3")
        b.Items.Add("40,2")
        b.Items.Add("40,1")
        ' The items are strings, so "40,0" and "40" are different entries. A search of this list
        ' for the text "40" finds nothing; only the form with ",0" matches.
        b.Items.Add("40,0")
        b.Items.Add("39,9")
        b.Items.Add("39,8")
        b.Items.Add("39,7")
        b.Items.Add("39,6")
        b.Items.Add("39,5")
        b.Items.Add("39,4")
        b.Items.Add("39,3")
        b.Items.Add("39,2")
        b.Items.Add("39,1")
        b.Items.Add("39,0")
        b.Items.Add("38,9")
        b.Items.Add("38,8")
        b.Items.Add("38,7")
        b.Items.Add("38,6")
        b.Items.Add("38,5")
        b.Items.Add("38,4")
        b.Items.Add("38,3")
        b.Items.Add("38,2")
        b.Items.Add("38,1")
        b.Items.Add("38,0")
        b.Items.Add("37,9")
        b.Items.Add("37,8")
        b.Items.Add("37,7")
        b.Items.Add("37,6")
        b.Items.Add("37,5")
        b.Items.Add("37,4")
        b.Items.Add("37,3")
        b.Items.Add("37,2")
        b.Items.Add("37,1")
        b.Items.Add("37,0")
        b.Items.Add("36,9")
        b.Items.Add("36,8")
        b.Items.Add("36,7")
        b.Items.Add("36,6")
        b.Items.Add("36,5")
        b.Items.Add("36,4")
        b.Items.Add("36,3")
        b.Items.Add("36,2")
        b.Items.Add("36,1")
        b.Items.Add("36,0")
        b.Items.Add("35,9")
        b.Items.Add("35,8")
        b.Items.Add("35,7")
        b.Items.Add("35,6")
        b.Items.Add("35,5")
        b.Items.Add("35,4")
        b.Items.Add("35,3")
        b.Items.Add("35,2")
        b.Items.Add("35,1")
        b.Items.Add("35,0")
        b.Items.Add("34,9")
        b.Items.Add("34,8")
        b.Items.Add("34,7")
        b.Items.Add("34,6")
        b.Items.Add("34,5")
        b.Items.Add("34,4")
        b.Items.Add("34,3")
        b.Items.Add("34,2")
        b.Items.Add("34,1")
        b.Items.Add("34,0")
        b.Items.Add("33,9")
        b.Items.Add("33,8")
        b.Items.Add("33,7")
        b.Items.Add("33,6")
        b.Items.Add("33,5")
        b.Items.Add("33,4")
        b.Items.Add("33,3")
        b.Items.Add("33,2")
        b.Items.Add("33,1")
        b.Items.Add("33,0")
        b.Items.Add("32,9")
        b.Items.Add("32,8")
        b.Items.Add("32,7")
        b.Items.Add("32,6")
        b.Items.Add("32,5")
        b.Items.Add("32,4")
        b.Items.Add("32,3")
        b.Items.Add("32,2")
        b.Items.Add("32,1")
        b.Items.Add("32,0")
        b.Items.Add("31,9")
        b.Items.Add("31,8")
        b.Items.Add("31,7")
        b.Items.Add("31,6")
        b.Items.Add("31,5")
        b.Items.Add("31,4")
        b.Items.Add("31,3")
        b.Items.Add("31,2")
        b.Items.Add("31,1")
        b.Items.Add("31,0")
        b.Items.Add("30,9")
        b.Items.Add("30,8")
        b.Items.Add("30,7")
        b.Items.Add("30,6")
        b.Items.Add("30,5")
        b.Items.Add("30,4")
        b.Items.Add("30,3")
        b.Items.Add("30,2")
        b.Items.Add("30,1")
        ' Every entry has the same form: two digits, a comma and one digit. Comparing the texts
        ' character by character therefore orders them exactly as their numbers. For example,
        ' "29,9" sorts below "30,0" both as text and as a number.
        b.Items.Add("30,0")
        b.Items.Add("29,9")
        b.Items.Add("29,8")
        b.Items.Add("29,7")
        b.Items.Add("29,6")
        b.Items.Add("29,5")
        b.Items.Add("29,4")
        b.Items.Add("29,3")
        b.Items.Add("29,2")
        b.Items.Add("29,1")
        b.Items.Add("29,0")
        b.Items.Add("28,9")
        b.Items.Add("28,8")
        b.Items.Add("28,7")
        b.Items.Add("28,6")
        b.Items.Add("28,5")
        b.Items.Add("28,4")
        b.Items.Add("28,3")
        b.Items.Add("28,2")
        b.Items.Add("28,1")
        b.Items.Add("28,0")
        b.Items.Add("27,9")
        b.Items.Add("27,8")
        b.Items.Add("27,7")
        b.Items.Add("27,6")
        b.Items.Add("27,5")
        b.Items.Add("27,4")
        b.Items.Add("27,3")
        b.Items.Add("27,2")
        b.Items.Add("27,1")
        b.Items.Add("27,0")
        b.Items.Add("26,9")
        b.Items.Add("26,8")
        b.Items.Add("26,7")
        b.Items.Add("26,6")
        b.Items.Add("26,5")
        b.Items.Add("26,4")
        b.Items.Add("26,3")
        b.Items.Add("26,2")
        b.Items.Add("26,1")
        b.Items.Add("26,0")
        b.Items.Add("25,9")
        b.Items.Add("25,8")
        b.Items.Add("25,7")
        b.Items.Add("25,6")
        b.Items.Add("25,5")
        b.Items.Add("25,4")
        b.Items.Add("25,3")
        b.Items.Add("25,2")
        b.Items.Add("25,1")
        b.Items.Add("25,0")
        b.Items.Add("24,9")
        b.Items.Add("24,8")
        b.Items.Add("24,7")
        b.Items.Add("24,6")
        b.Items.Add("24,5")
        b.Items.Add("24,4")
        b.Items.Add("24,3")
        b.Items.Add("24,2")
        b.Items.Add("24,1")
        b.Items.Add("24,0")
        b.Items.Add("23,9")
        b.Items.Add("23,8")
        b.Items.Add("23,7")
        b.Items.Add("23,6")
        b.Items.Add("23,5")
        b.Items.Add("23,4")
        b.Items.Add("23,3")
        b.Items.Add("23,2")
        b.Items.Add("23,1")
        b.Items.Add("23,0")
        b.Items.Add("22,9")
        b.Items.Add("22,8")
        b.Items.Add("22,7")
        b.Items.Add("22,6")
        b.Items.Add("22,5")
        b.Items.Add("22,4")
        b.Items.Add("22,3")
        b.Items.Add("22,2")
        b.Items.Add("22,1")
        b.Items.Add("22,0")
        b.Items.Add("21,9")
        b.Items.Add("21,8")
        b.Items.Add("21,7")
        b.Items.Add("21,6")
        b.Items.Add("21,5")
        b.Items.Add("21,4")
        b.Items.Add("21,3")
        b.Items.Add("21,2")
        b.Items.Add("21,1")
        b.Items.Add("21,0")
        b.Items.Add("20,9")
        b.Items.Add("20,8")
        b.Items.Add("20,7")
        b.Items.Add("20,6")
        b.Items.Add("20,5")
        b.Items.Add("20,4")
        b.Items.Add("20,3")
        b.Items.Add("20,2")
        b.Items.Add("20,1")
        ' Each of the 550 tenths from 100 to 649 appears once in the list. There is no gap and no
        ' duplicate, so a value and its index match one to one.
        b.Items.Add("20,0")
        b.Items.Add("19,9")
        b.Items.Add("19,8")
        b.Items.Add("19,7")
        b.Items.Add("19,6")
        b.Items.Add("19,5")
        b.Items.Add("19,4")
        b.Items.Add("19,3")
        b.Items.Add("19,2")
        b.Items.Add("19,1")
        b.Items.Add("19,0")
        b.Items.Add("18,9")
        b.Items.Add("18,8")
        b.Items.Add("18,7")
        b.Items.Add("18,6")
        b.Items.Add("18,5")
        b.Items.Add("18,4")
        b.Items.Add("18,3")
        b.Items.Add("18,2")
        b.Items.Add("18,1")
        b.Items.Add("18,0")
        b.Items.Add("17,9")
        b.Items.Add("17,8")
        b.Items.Add("17,7")
        b.Items.Add("17,6")
        b.Items.Add("17,5")
        b.Items.Add("17,4")
        b.Items.Add("17,3")
        b.Items.Add("17,2")
        b.Items.Add("17,1")
        b.Items.Add("17,0")
        b.Items.Add("16,9")
        b.Items.Add("16,8")
        b.Items.Add("16,7")
        b.Items.Add("16,6")
        b.Items.Add("16,5")
        b.Items.Add("16,4")
        b.Items.Add("16,3")
        b.Items.Add("16,2")
        b.Items.Add("16,1")
        b.Items.Add("16,0")
        b.Items.Add("15,9")
        b.Items.Add("15,8")
        b.Items.Add("15,7")
        b.Items.Add("15,6")
        b.Items.Add("15,5")
        b.Items.Add("15,4")
        b.Items.Add("15,3")
        b.Items.Add("15,2")
        b.Items.Add("15,1")
        b.Items.Add("15,0")
        b.Items.Add("14,9")
        b.Items.Add("14,8")
        b.Items.Add("14,7")
        b.Items.Add("14,6")
        b.Items.Add("14,5")
        b.Items.Add("14,4")
        b.Items.Add("14,3")
        b.Items.Add("14,2")
        b.Items.Add("14,1")
        b.Items.Add("14,0")
        b.Items.Add("13,9")
        b.Items.Add("13,8")
        b.Items.Add("13,7")
        b.Items.Add("13,6")
        b.Items.Add("13,5")
        b.Items.Add("13,4")
        b.Items.Add("13,3")
        b.Items.Add("13,2")
        b.Items.Add("13,1")
        b.Items.Add("13,0")
        b.Items.Add("12,9")
        b.Items.Add("12,8")
        b.Items.Add("12,7")
        b.Items.Add("12,6")
        b.Items.Add("12,5")
        b.Items.Add("12,4")
        b.Items.Add("12,3")
        b.Items.Add("12,2")
        b.Items.Add("12,1")
        b.Items.Add("12,0")
        b.Items.Add("11,9")
        b.Items.Add("11,8")
        b.Items.Add("11,7")
        b.Items.Add("11,6")
        b.Items.Add("11,5")
        b.Items.Add("11,4")
        b.Items.Add("11,3")
        b.Items.Add("11,2")
        b.Items.Add("11,1")
        b.Items.Add("11,0")
        b.Items.Add("10,9")
        b.Items.Add("10,8")
        b.Items.Add("10,7")
        b.Items.Add("10,6")
        b.Items.Add("10,5")
        b.Items.Add("10,4")
        b.Items.Add("10,3")
        b.Items.Add("10,2")
        ' "10,1" is the second to last item, at index 548. The list's Count is 550, so the valid
        ' indices are 0 to 549.
        b.Items.Add("10,1")
        ' 10,0 is the lowest entry. Kommazahl_in_Labels_anzeigen also starts at 10, so its results
        ' 10,0 to 64,0 are all texts that appear in this list.
        b.Items.Add("10,0")
    End Function



    ''' <summary>
    ''' Copies the whole number shown in a into b with one decimal place, for example "42" becomes
    ''' "42,0". Only the exact texts "10" to "89" are handled, compared as strings. Forms such as "
    ''' 42", "042" or "42,5" match no branch.
    ''' </summary>
    Public Function Kommazahl_in_Labels_anzeigen(a As DomainUpDown, ByRef b As DomainUpDown)
        ' Empty text in a, and any text outside the handled values, changes nothing. b keeps
        ' whatever text it had before.
        If a.Text = "" Then

        ElseIf a.Text = "10" Then
            ' The decimal sign is a comma, the same form Felder_mit_Werten_Spannung_füllen uses.
            ' The result for 10 to 64 therefore equals one of the items in that list.
            b.Text = "10,0"
        ElseIf a.Text = "11" Then
            ' The chain tests the cases from top to bottom and stops at the first text that
            ' matches. For "11" three comparisons run, counting the empty test. For "89", the last
            ' case, the empty test and all 80 number tests run before b is set.
            b.Text = "11,0"
            ElseIf a.Text = "12" Then
                ' The texts a can match are the ones Felder_mit_Werten_füllen produces, because
                ' its Integer items display as "12" with no leading zero. A control filled by it
                ' with max_anzahl of 10 or more yields texts this chain handles from 10 upward.
                ' Its items 1 to 9 match no case.
                b.Text = "12,0"
            ElseIf a.Text = "13" Then
                ' Only the text of b is written; the Items of b are neither searched nor changed.
                ' The new text is the input followed by ",0", so "13" gives "13,0", and the same
                ' rule holds for every case in the chain.
                b.Text = "13,0"
            ElseIf a.Text = "14" Then
                b.Text = "14,0"
            ElseIf a.Text = "15" Then
                b.Text = "15,0"
            ElseIf a.Text = "16" Then
                b.Text = "16,0"
            ElseIf a.Text = "17" Then
                b.Text = "17,0"
            ElseIf a.Text = "18" Then
                b.Text = "18,0"
            ElseIf a.Text = "19" Then
                b.Text = "19,0"
            ElseIf a.Text = "20" Then
                ' For n from 10 to 64 the result is the item at index 649 - 10 * n in the list
                ' Felder_mit_Werten_Spannung_füllen builds. "20" gives "20,0", found at index 449.
                b.Text = "20,0"
            ElseIf a.Text = "21" Then
                ' b is taken ByRef, yet only b.Text is set and b itself is never replaced, so the
                ' caller's variable still refers to the same control.
                b.Text = "21,0"
            ElseIf a.Text = "22" Then
                b.Text = "22,0"
            ElseIf a.Text = "23" Then
                b.Text = "23,0"
            ElseIf a.Text = "24" Then
                b.Text = "24,0"
            ElseIf a.Text = "25" Then
                b.Text = "25,0"
            ElseIf a.Text = "26" Then
                b.Text = "26,0"
            ElseIf a.Text = "27" Then
                b.Text = "27,0"
            ElseIf a.Text = "28" Then
                b.Text = "28,0"
            ElseIf a.Text = "29" Then
                b.Text = "29,0"
            ElseIf a.Text = "30" Then
                b.Text = "30,0"
            ElseIf a.Text = "31" Then
                b.Text = "31,0"
            ElseIf a.Text = "32" Then
                b.Text = "32,0"
            ElseIf a.Text = "33" Then
                b.Text = "33,0"
            ElseIf a.Text = "34" Then
                b.Text = "34,0"
            ElseIf a.Text = "35" Then
                b.Text = "35,0"
            ElseIf a.Text = "36" Then
                b.Text = "36,0"
            ElseIf a.Text = "37" Then
                b.Text = "37,0"
            ElseIf a.Text = "38" Then
                b.Text = "38,0"
            ElseIf a.Text = "39" Then
                b.Text = "39,0"
            ElseIf a.Text = "40" Then
                ' The texts hold only digits, so "=" gives the same result whether strings are
                ' compared in binary or text mode.
                b.Text = "40,0"
            ElseIf a.Text = "41" Then
                b.Text = "41,0"
            ElseIf a.Text = "42" Then
                b.Text = "42,0"
            ElseIf a.Text = "43" Then
                b.Text = "43,0"
            ElseIf a.Text = "44" Then
                b.Text = "44,0"
            ElseIf a.Text = "45" Then
                b.Text = "45,0"
            ElseIf a.Text = "46" Then
                b.Text = "46,0"
            ElseIf a.Text = "47" Then
                b.Text = "47,0"
            ElseIf a.Text = "48" Then
                b.Text = "48,0"
            ElseIf a.Text = "49" Then
                b.Text = "49,0"
            ElseIf a.Text = "50" Then
                b.Text = "50,0"
            ElseIf a.Text = "51" Then
                b.Text = "51,0"
            ElseIf a.Text = "52" Then
                b.Text = "52,0"
            ElseIf a.Text = "53" Then
                b.Text = "53,0"
            ElseIf a.Text = "54" Then
                b.Text = "54,0"
            ElseIf a.Text = "55" Then
                b.Text = "55,0"
            ElseIf a.Text = "56" Then
                b.Text = "56,0"
            ElseIf a.Text = "57" Then
                b.Text = "57,0"
            ElseIf a.Text = "58" Then
                b.Text = "58,0"
            ElseIf a.Text = "59" Then
                b.Text = "59,0"
            ElseIf a.Text = "60" Then
                b.Text = "60,0"
            ElseIf a.Text = "61" Then
                b.Text = "61,0"
            ElseIf a.Text = "62" Then
                b.Text = "62,0"
            ElseIf a.Text = "63" Then
                b.Text = "63,0"
            ElseIf a.Text = "64" Then
                ' From 65 up to 89, the results are texts that Felder_mit_Werten_Spannung_füllen
                ' never adds. Setting them still works because b.Text is assigned directly.
                b.Text = "64,0"
            ElseIf a.Text = "65" Then
                b.Text = "65,0"
            ElseIf a.Text = "66" Then
                b.Text = "66,0"
            ElseIf a.Text = "67" Then
                b.Text = "67,0"
            ElseIf a.Text = "68" Then
                b.Text = "68,0"
            ElseIf a.Text = "69" Then
                b.Text = "69,0"
            ElseIf a.Text = "70" Then
                b.Text = "70,0"
            ElseIf a.Text = "71" Then
                b.Text = "71,0"
            ElseIf a.Text = "72" Then
                b.Text = "72,0"
            ElseIf a.Text = "73" Then
                b.Text = "73,0"
            ElseIf a.Text = "74" Then
                b.Text = "74,0"
            ElseIf a.Text = "75" Then
                b.Text = "75,0"
            ElseIf a.Text = "76" Then
                b.Text = "76,0"
            ElseIf a.Text = "77" Then
                b.Text = "77,0"
            ElseIf a.Text = "78" Then
                b.Text = "78,0"
            ElseIf a.Text = "79" Then
                b.Text = "79,0"
            ElseIf a.Text = "80" Then
                ' From "80" onward the same pattern continues. No case produces another decimal
                ' digit, so every text this function writes ends in ",0".
                b.Text = "80,0"
            ElseIf a.Text = "81" Then
                b.Text = "81,0"
            ElseIf a.Text = "82" Then
                b.Text = "82,0"
            ElseIf a.Text = "83" Then
                b.Text = "83,0"
            ElseIf a.Text = "84" Then
                b.Text = "84,0"
            ElseIf a.Text = "85" Then
                b.Text = "85,0"
            ElseIf a.Text = "86" Then
                b.Text = "86,0"
            ElseIf a.Text = "87" Then
                b.Text = "87,0"
            ElseIf a.Text = "88" Then
                b.Text = "88,0"
            ElseIf a.Text = "89" Then
                ' 89 is the highest value handled. "90" and above leave b unchanged.
                b.Text = "89,0"

            End If






    End Function

    'Diese Funktion übersetzt die ASCII Werte in die anzuzeigenden Datenwerte, welche im DataGridView angezeigt werden

    Public Function dec_ascii_wandler(ByVal ascci_in_dez As Byte) As String
        '  getestete Anzeige im DataGridView in Form 3 (Protokollanzeige)  am 07.03.2017

        If ascci_in_dez = 32 Then
            ' Each check returns immediately on a match. The input is a single byte, so at most
            ' one branch can apply and the order of the checks does not change the result.
            Return (" ")
        End If

        ' Besides the space, only the signs &, + , - and = are translated. Every other punctuation
        ' byte falls through to the end.
        If ascci_in_dez = 38 Then
            ' Each mapped byte returns the one-character string whose ASCII code it is, so 38
            ' gives "&".
            Return ("&")
        End If

        ' The byte is compared against character codes, not digit values. A caller passing 5 for
        ' the number five matches nothing, while 53 gives "5".
        If ascci_in_dez = 43 Then
            Return ("+")
        End If
        ' 45 gives "-". The neighbouring codes 44 (comma) and 46 (period) have no case, so the
        ' bytes of a text such as "42,0" would map the comma to Nothing.
        If ascci_in_dez = 45 Then
            Return ("-")
        End If
        ' 61 gives "=". This is the last of the sign checks. Codes 33 to 47 other than 38, 43 and
        ' 45, and codes 58 to 64 other than 61, match none of these checks.
        If ascci_in_dez = 61 Then
            Return ("=")
        End If






        ' Only the uppercase letters 65 ("A") to 90 ("Z") are mapped. Lowercase bytes 97 to 122
        ' match none of these checks.
        If ascci_in_dez = 65 Then
            ' A letter's position in the alphabet is the byte minus 65, counting from 0. For
            ' example, 72 - 65 = 7 gives "H", the eighth letter.
            Return ("A")


        End If
        If ascci_in_dez = 66 Then
            Return ("B")


        End If
        If ascci_in_dez = 67 Then
            Return ("C")


        End If
        If ascci_in_dez = 68 Then
            Return ("D")


        End If
        If ascci_in_dez = 69 Then
            Return ("E")


        End If
        If ascci_in_dez = 70 Then
            ' The letters are tested in alphabetical order. A byte for "Z" first fails the space,
            ' the four signs and 25 letter checks before it matches.
            Return ("F")


        End If
        If ascci_in_dez = 71 Then
            Return ("G")


        End If
        If ascci_in_dez = 72 Then
            Return ("H")


        End If
        If ascci_in_dez = 73 Then
            Return ("I")


        End If
        If ascci_in_dez = 74 Then
            Return ("J")


        End If
        If ascci_in_dez = 75 Then
            Return ("K")


        End If
        If ascci_in_dez = 76 Then
            Return ("L")


        End If
        If ascci_in_dez = 77 Then
            Return ("M")


        End If
        If ascci_in_dez = 78 Then
            Return ("N")


        End If
        If ascci_in_dez = 79 Then
            Return ("O")


        End If
        If ascci_in_dez = 80 Then
            Return ("P")


        End If
        If ascci_in_dez = 81 Then
            Return ("Q")


        End If
        If ascci_in_dez = 82 Then
            Return ("R")


        End If
        If ascci_in_dez = 83 Then
            Return ("S")


        End If
        If ascci_in_dez = 84 Then
            Return ("T")


        End If
        If ascci_in_dez = 85 Then
            Return ("U")


        End If
        If ascci_in_dez = 86 Then
            Return ("V")


        End If
        If ascci_in_dez = 87 Then
            Return ("W")


        End If
        If ascci_in_dez = 88 Then
            Return ("X")


        End If
        If ascci_in_dez = 89 Then
            Return ("Y")


        End If
        If ascci_in_dez = 90 Then
            ' 90 is the highest code handled. From 91 to 255 no byte maps to a character, which
            ' takes in all lowercase letters and every byte above 127.
            Return ("Z")


        End If
        '------------------------------------------------------------------------------------------------------

        If ascci_in_dez = 48 Then
            ' Bytes 48 to 57 give the digits "0" to "9" as text, not as numbers. For example, 53
            ' returns "5".
            Return ("0")


        End If
        If ascci_in_dez = 49 Then
            ' A digit's value is the byte minus 48, so 49 - 48 = 1 returns "1". The result is
            ' still a String, so a caller that needs the number has to convert it.
            Return ("1")


        End If
        If ascci_in_dez = 50 Then
            Return ("2")


        End If
        If ascci_in_dez = 51 Then
            Return ("3")


        End If
        If ascci_in_dez = 52 Then
            Return ("4")


        End If
        If ascci_in_dez = 53 Then
            Return ("5")


        End If
        If ascci_in_dez = 54 Then
            Return ("6")


        End If
        If ascci_in_dez = 55 Then
            Return ("7")


        End If
        If ascci_in_dez = 56 Then
            Return ("8")


        End If
        ' This is the last check. A byte matched by none of the checks, such as 0, 13 or 97,
        ' reaches the end of the function without a Return. The String function then yields
        ' Nothing, so the caller receives Nothing rather than a character.
        If ascci_in_dez = 57 Then
            ' The results for a series of bytes can be joined one by one. A byte with no case
            ' contributes Nothing, which adds no characters when joined with the & operator, so an
            ' unmapped byte just drops out of the joined text.
            Return ("9")


        End If


    End Function

End Module
