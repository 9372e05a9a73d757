''' <summary>
''' Decodes raw datalogger byte buffers into structures, one day record or one month record per
''' call. Each function reads a stored count from the start of its buffer and checks the requested
''' record against it. It then computes the record's start index from a fixed stride, unpacks a
''' two-byte date bit by bit, and passes fixed offsets through the shared number helpers. The day
''' decoder takes its stride and an optional 272-byte address and serial header from the global
''' MCU_Serialnumber, and for a date without &amp;HFF bytes it also writes the shared
''' Datalogger_datasets_allowed_to_show flags and the Datenlogger_durchschnittswert_Tage_anzeige
''' counter. The month decoder uses a 42-byte stride after a two-byte count and reads no serial
''' number. Both return True after decoding and False, with the structure left as passed, when the
''' record is out of range.
''' </summary>
Module Umrechnung_Dataloggerbytes_in_Structure_NEU_2


    ''' <summary>
    ''' Decodes one day record from dayvalues_bytes into average_dayvalues_struct. Byte 0 of the
    ''' buffer holds the record count, and the records follow from byte 1. The global
    ''' MCU_Serialnumber selects the record size and whether an address and serial header comes
    ''' before the day fields. Returns True after filling the structure. Returns False when the
    ''' computed position is at or past the count, leaving the structure untouched. It can also set
    ''' a display flag and raise the shown-day counter, as described at the &amp;HFF test.
    ''' </summary>
    Public Function datalogger_average_data_in_structure_(ByVal Datensatznr_geordnet As Integer, ByVal first_datensatz As Integer, ByVal number_to_shown As Integer, ByVal dayvalues_bytes As Byte(), ByRef average_dayvalues_struct As AVERAGE_DAYVALUES) As Boolean

        ' Holds the record count taken from byte 0 as an Integer, so it is compared with the
        ' computed position directly. A count of 0 rejects every position of 0 or more, and the
        ' function then returns False without reading further.
        Dim Anzahl_daten As Integer
        ' The function's result. Both branches of the range test set it, so a normal return always
        ' carries an explicit True or False.
        Dim Datensatznummer As Boolean
        ' Datensatznr_MCU is written in lower case further down, which VB treats as the same
        ' variable; it holds the record position inside the buffer. Adresszahler becomes the
        ' record's start index and Adresszahler2 the header length added on top of it.
        Dim Datensatznr_MCU, Adresszahler, Adresszahler2 As Integer
        ' Holds the distance of the current device block from the end of the header. It is
        ' reassigned before each device's fields are read.
        Dim md As Integer

        ' The position is the distance from the ordered number; first_datensatz 10 with
        ' Datensatznr_geordnet 4 gives 6.
        If first_datensatz >= Datensatznr_geordnet Then 'Datensatznummer ermitteln
            ' This branch runs only when first_datensatz is at least Datensatznr_geordnet, so the
            ' difference is 0 or more. Equal values give position 0, the record that starts at
            ' byte 1.
            datensatznr_MCU = first_datensatz - Datensatznr_geordnet 'Datensatznundmmer im MCU
        Else
            ' When the first record lies below the ordered number, the negative difference is
            ' wrapped by adding &H5C (92). For example, first_datensatz 3 and Datensatznr_geordnet
            ' 5 give 92 - 2 = 90. The wrap is applied only once, so a difference below -92 stays
            ' negative.
            datensatznr_MCU = &H5C + (first_datensatz - Datensatznr_geordnet)
        End If

        ' From MCU_Serialnumber 206 on, the wrapped position computed above is discarded and
        ' Datensatznr_geordnet is used directly as the position. For those controllers
        ' first_datensatz has no effect. This assignment must stay after the wrap calculation, or
        ' the older arithmetic would overwrite it.
        If MCU_Serialnumber >= 206 Then
            ' Example: with serial 210, Datensatznr_geordnet 4 and first_datensatz 10, the wrap
            ' code gives 6 and this line replaces it with 4. A negative Datensatznr_geordnet
            ' passes the range test below and then fails at the first array index it produces.
            datensatznr_MCU = Datensatznr_geordnet
        End If

        ' Debug.WriteLine is compiled only into DEBUG builds, so these lines change nothing in a
        ' release build.
        Debug.WriteLine("Datensatznr_MCU: " & datensatznr_MCU)
        ' The blank line separates this output from the block written inside the range check, so
        ' the two appear as separate groups in the debug output.
        Debug.WriteLine(" ")

        ' Inside the range check one of the stride tests always assigns Adresszahler, because the
        ' tests below 206 and from 206 together cover every serial.
        Adresszahler = 0
        ' Must be 0 while the header fields are read and 272 after them. The reset inside the
        ' range check restores 0 before the header reads.
        Adresszahler2 = 0

        ' The count is a single byte, so at most 255 records can be reported. The month buffer
        ' uses two bytes for its count.
        Anzahl_daten = dayvalues_bytes(0)

        ' Byte 0 was read into Anzahl_daten above. A position at or past it returns False. Nothing
        ' in the Else branch writes to average_dayvalues_struct, so the caller gets the structure
        ' back exactly as passed in.
        If datensatznr_MCU < Anzahl_daten Then 'Werte sind immer größer als die eigentliche Datensatzanzahl, weil zur Zeit der Messaufnahme immer auch ein neuer Datensatz erstellt wird.

            ' These four lines run only for positions that passed the range test, so the debug
            ' output shows which calls went on to decode a record.
            Debug.WriteLine(" ")
            Debug.WriteLine("Datensatznr_MCU: " & datensatznr_MCU)
            ' Prints the count taken from byte 0 under the label shown, next to the position just
            ' tested against it.
            Debug.WriteLine("Anzahl_wiederholungen: " & Anzahl_daten)
            Debug.WriteLine(" ")

            ' Set before any byte is read. If an index falls outside dayvalues_bytes, the
            ' IndexOutOfRangeException leaves the function and the caller sees that exception
            ' instead of a result, because nothing here catches it.
            Datensatznummer = True

            ' The record stride depends on MCU_Serialnumber: 176 bytes below 206, 448 from 206,
            ' and 576 from 224. The +1 skips the count byte at index 0, so records start at byte
            ' 1. Example: position 2 on a controller with serial 230 starts at 2 * 576 + 1 = 1153.
            If MCU_Serialnumber < 206 Then

                ' Example: position 3 on a serial below 206 starts at 3 * 176 + 1 = 529. With no
                ' header, its date bytes are 529 and 530 and the day fields follow from 532.
                Adresszahler = ((datensatznr_MCU) * 176) + 1

            End If

            If MCU_Serialnumber >= 206 Then
                ' Serials 206 to 223 keep this stride. Position 1 starts at 449, its 272-byte
                ' header runs from 449 to 720, and its date bytes are 721 and 722.
                Adresszahler = ((datensatznr_MCU) * 448) + 1
            End If

            ' This branch must come after the 206 branch. A serial of 224 or more satisfies both
            ' tests, and only this later assignment may survive.
            If MCU_Serialnumber >= 224 Then
                ' A 576-byte record covers the highest offset read, 573 past Adresszahler.
                ' Position 0 spans indices 1 to 576 and position 1 starts at 577.
                Adresszahler = ((datensatznr_MCU) * 576) + 1
            End If

            ' Reset here so the header fields below are read from the record start. It becomes 272
            ' only after the address and serial header has been read.
            Adresszahler2 = 0

            ' From serial 206 on, each record starts with a header: 16 single address bytes at
            ' offsets 0 to 15, then sixteen 16-byte serial numbers at offsets 16 to 271. Below 206
            ' there is no header, and the day fields start directly at the record start.
            If MCU_Serialnumber >= 206 Then

                ' Adresszahler2 is still 0 here, so the address byte of device n is read from
                ' Adresszahler + n. For position 0 on serial 230 the sixteen address bytes are
                ' indices 1 to 16.
                average_dayvalues_struct.Adress_Device_00 = dayvalues_bytes(0 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_01 = dayvalues_bytes(1 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_02 = dayvalues_bytes(2 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_03 = dayvalues_bytes(3 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_04 = dayvalues_bytes(4 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_05 = dayvalues_bytes(5 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_06 = dayvalues_bytes(6 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_07 = dayvalues_bytes(7 + Adresszahler + Adresszahler2)
                ' Each address is copied as the raw byte value, with no helper in between, unlike
                ' the serial strings below that go through the BCD helpers.
                average_dayvalues_struct.Adress_Device_08 = dayvalues_bytes(8 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_09 = dayvalues_bytes(9 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_10 = dayvalues_bytes(10 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_11 = dayvalues_bytes(11 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_12 = dayvalues_bytes(12 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_13 = dayvalues_bytes(13 + Adresszahler + Adresszahler2)
                average_dayvalues_struct.Adress_Device_14 = dayvalues_bytes(14 + Adresszahler + Adresszahler2)
                ' The last address byte. For position 0 on serial 230 it is index 16, and the
                ' first serial byte of device 0 follows at index 17.
                average_dayvalues_struct.Adress_Device_15 = dayvalues_bytes(15 + Adresszahler + Adresszahler2)

                ' The serial numbers follow the 16 address bytes. Each is 16 bytes long and
                ' vzaehler steps by 16, so device n (0 to 15) starts at 16 + 16 * n, and device 15
                ' starts at 256.
                Dim vzaehler = 16

                ' Each serial string is ten groups joined with "-": five two-byte BCD groups
                ' (bytes 0 to 9), four single-byte groups (bytes 10 to 13) and one closing
                ' two-byte group (bytes 14 and 15). All sixteen copies below use the same
                ' grouping. Changing one copy without the others would make the serials of
                ' different devices format differently.
                average_dayvalues_struct.Serialnumber_Device_00 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' Device 1's serial occupies record bytes 32 to 47. For position 0 on serial 230
                ' that is buffer indices 33 to 48.
                vzaehler = 32

                ' Every two-byte group passes the lower address first and the next address second,
                ' the same argument order used in each of the sixteen serial strings.
                average_dayvalues_struct.Serialnumber_Device_01 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 48 = 16 + 2 * 16 for device 2, whose serial ends at record byte 63.
                vzaehler = 48

                ' For position 1 on serial 230, Adresszahler is 577, so this serial is read from
                ' buffer indices 625 to 640.
                average_dayvalues_struct.Serialnumber_Device_02 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 64 = 16 + 3 * 16 for device 3, whose serial spans record bytes 64 to 79.
                vzaehler = 64

                ' Groups six to nine each come from a single byte, so the sixteen bytes turn into
                ' ten helper calls and ten joined groups.
                average_dayvalues_struct.Serialnumber_Device_03 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 80 = 16 + 4 * 16 for device 4, whose serial covers record bytes 80 to 95.
                vzaehler = 80

                ' The hyphens are literals added here rather than by the helpers, so each serial
                ' string contains at least nine of them, whatever the helpers return.
                average_dayvalues_struct.Serialnumber_Device_04 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 96 = 16 + 5 * 16 for device 5, whose serial covers record bytes 96 to 111.
                vzaehler = 96

                ' Adresszahler2 is still 0 in these reads. It is added anyway, so every header
                ' index has the same form as the reads behind the header.
                average_dayvalues_struct.Serialnumber_Device_05 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 112 = 16 + 6 * 16 for device 6, whose serial covers record bytes 112 to 127.
                vzaehler = 112

                ' The number in each field name matches its 16-byte slot, (vzaehler - 16) / 16.
                ' Here (112 - 16) / 16 = 6.
                average_dayvalues_struct.Serialnumber_Device_06 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 128 = 16 + 7 * 16 for device 7. On a serial 210 record at position 1, where
                ' Adresszahler is 449, its bytes are 577 to 592.
                vzaehler = 128

                average_dayvalues_struct.Serialnumber_Device_07 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 144 = 16 + 8 * 16 for device 8, whose serial covers record bytes 144 to 159.
                vzaehler = 144

                ' Nothing tests the serial bytes before the helpers get them, so a slot filled
                ' with &HFF is formatted the same way as any other.
                average_dayvalues_struct.Serialnumber_Device_08 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 160 = 16 + 9 * 16 for device 9, whose serial covers record bytes 160 to 175.
                vzaehler = 160

                average_dayvalues_struct.Serialnumber_Device_09 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 176 = 16 + 10 * 16 for device 10, whose serial covers record bytes 176 to 191.
                vzaehler = 176

                average_dayvalues_struct.Serialnumber_Device_10 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 192 = 16 + 11 * 16 for device 11, whose serial covers record bytes 192 to 207.
                vzaehler = 192

                average_dayvalues_struct.Serialnumber_Device_11 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 208 = 16 + 12 * 16 for device 12, whose serial covers record bytes 208 to 223.
                vzaehler = 208

                average_dayvalues_struct.Serialnumber_Device_12 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 224 = 16 + 13 * 16 for device 13, whose serial covers record bytes 224 to 239.
                vzaehler = 224

                average_dayvalues_struct.Serialnumber_Device_13 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 240 = 16 + 14 * 16 for device 14, whose serial covers record bytes 240 to 255.
                vzaehler = 240

                average_dayvalues_struct.Serialnumber_Device_14 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' 256 = 16 + 15 * 16 for device 15. For position 0 on serial 230 it is read from
                ' indices 257 to 272, and index 273 is then the first date byte.
                vzaehler = 256

                ' The last serial occupies offsets 256 to 271, so the header ends right before
                ' 272.
                average_dayvalues_struct.Serialnumber_Device_15 = Number_BCD_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(1 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(3 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(5 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(6 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(7 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(8 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(9 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(10 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + vzaehler + Adresszahler2)) & "-" & _
                    Number_BCD_calculation_2_digits(dayvalues_bytes(14 + Adresszahler + vzaehler + Adresszahler2), dayvalues_bytes(15 + Adresszahler + vzaehler + Adresszahler2))

                ' The header is 16 address bytes plus 16 serial numbers of 16 bytes each, so 16 +
                ' 256 = 272. Every later offset adds this value, so the day and device fields are
                ' read behind the header. Below serial 206 this line is not reached and the value
                ' stays 0.
                Adresszahler2 = 272

            End If

            ' Both offsets now point at the record's date bytes, behind the header. A position
            ' gets its flag in Datalogger_datasets_allowed_to_show only when neither byte is &HFF,
            ' and only then does the shown-day counter rise.
            If dayvalues_bytes(0 + Adresszahler + Adresszahler2) <> &HFF And dayvalues_bytes(1 + Adresszahler + Adresszahler2) <> &HFF Then
                ' This function only ever sets the flag to True, at the record position rather
                ' than the caller's ordered number. For serials of 206 and more the two are equal,
                ' because the position was taken from Datensatznr_geordnet.
                Variablen_Strukturen.Datalogger_datasets_allowed_to_show(datensatznr_MCU) = True
                ' The counter rises on every call that passes the test, so calling this function
                ' twice for the same record counts it twice. Nothing in this function resets it.
                Datenlogger_durchschnittswert_Tage_anzeige += 1
            End If

            ' The arrays are sized 21, but only indices 0 to 7 are read. They are declared inside
            ' the If, so each call gets new arrays.
            Dim binary_aray3(20) As Integer
            Dim binary_aray4(20) As Integer
            ' Hold the two date bytes as values 0 to 255 before they are split into bits.
            Dim data1, data2 As Integer
            ' Ends in the range 2000 to 2127, because the seven-bit field is added to 2000.
            Dim jahr As Integer
            ' Ends in the range 0 to 15, built from four bits spread over both date bytes.
            Dim monat As Integer
            ' Ends in the range 0 to 31, from the low five bits of the second date byte.
            Dim tag As Integer


            ' Behind the header this is record offset 272, so for position 0 on serial 230 it is
            ' index 273. Without a header it is the record's first byte.
            data1 = dayvalues_bytes(0 + Adresszahler + Adresszahler2)
            ' These are the same two bytes tested against &HFF above. A record that failed that
            ' test is still decoded here and still fills the structure; it only misses the flag
            ' and the counter.
            data2 = dayvalues_bytes(1 + Adresszahler + Adresszahler2)

            ' Binaerzahl_Bits fills one array per date byte. The weights below treat array index n
            ' as bit n of the byte, with value 2^n.
            Binaerzahl_Bits(data1, binary_aray3)
            ' Each call fills its own array, so the bits of the two bytes stay apart until the
            ' weighted sums below.
            Binaerzahl_Bits(data2, binary_aray4)
            ' The two bytes pack the date into 16 bits. The top seven bits of the first byte are
            ' the year since 2000 (0 to 127). The lowest bit of the first byte and the top three
            ' bits of the second byte form the month (0 to 15). The low five bits of the second
            ' byte are the day (0 to 31). Nothing checks these ranges, so two &HFF bytes decode as
            ' day 31, month 15, year 2127.
            jahr = binary_aray3(1) * 1 + binary_aray3(2) * 2 + binary_aray3(3) * 4 + binary_aray3(4) * 8 + binary_aray3(5) * 16 + binary_aray3(6) * 32 + binary_aray3(7) * 64
            ' Example: a first byte of 49 (binary 00110001) gives 24 from bits 1 to 7, so jahr
            ' becomes 24 + 2000. Its bit 0 carries into the month.
            jahr = jahr + 2000
            ' Continuing the example, bit 0 of 49 adds 8. A second byte of 101 (binary 01100101)
            ' has bits 7, 6 and 5 equal to 0, 1 and 1, which add 2 + 1, so monat is 11.
            monat = binary_aray3(0) * 8 + binary_aray4(7) * 4 + binary_aray4(6) * 2 + binary_aray4(5) * 1
            ' With the same second byte 101, the low five bits 00101 give tag 5. The three upper
            ' bits used for the month do not reach this sum.
            tag = binary_aray4(4) * 16 + binary_aray4(3) * 8 + binary_aray4(2) * 4 + binary_aray4(1) * 2 + binary_aray4(0) * 1

            ' The text is day first with no leading zeros; for example, day 5 and month 3 give
            ' "5.3." followed by the year. The month records use year first instead.
            average_dayvalues_struct.datum = tag & "." & monat & "." & jahr

            ' Offsets here are counted from the record start plus the header. Bytes 0 and 1 hold
            ' the date and byte 2 is not read. The day fields then run from byte 3 to byte 27 in
            ' the order below. Two-byte values go through Number_calculation_2_digits and single
            ' bytes through Number_calculation_1_digits.
            average_dayvalues_struct.day_ah_in = Number_calculation_2_digits(dayvalues_bytes(3 + Adresszahler + Adresszahler2), dayvalues_bytes(4 + Adresszahler + Adresszahler2))
            ' Ah out follows Ah in directly. For position 0 on serial 230, Ah in is read from
            ' indices 276 and 277 and Ah out from 278 and 279.
            average_dayvalues_struct.day_ah_out = Number_calculation_2_digits(dayvalues_bytes(5 + Adresszahler + Adresszahler2), dayvalues_bytes(6 + Adresszahler + Adresszahler2))
            ' Offsets 7 and 8, which are indices 280 and 281 in the same example. The day record
            ' passes its voltages through Number_calculation_2_digits, not the voltage helper used
            ' by the month record.
            average_dayvalues_struct.ubat_min = Number_calculation_2_digits(dayvalues_bytes(7 + Adresszahler + Adresszahler2), dayvalues_bytes(8 + Adresszahler + Adresszahler2))
            ' Offsets 9 and 10, the last two-byte value before the run of single-byte fields.
            average_dayvalues_struct.ubat_max = Number_calculation_2_digits(dayvalues_bytes(9 + Adresszahler + Adresszahler2), dayvalues_bytes(10 + Adresszahler + Adresszahler2))
            ' soc_min and soc_max at offsets 11 and 12, and temp_min and temp_max at 13 and 14,
            ' are single bytes, each passed alone to Number_calculation_1_digits.
            average_dayvalues_struct.soc_min = Number_calculation_1_digits(dayvalues_bytes(11 + Adresszahler + Adresszahler2))
            average_dayvalues_struct.soc_max = Number_calculation_1_digits(dayvalues_bytes(12 + Adresszahler + Adresszahler2))
            average_dayvalues_struct.temp_min = Number_calculation_1_digits(dayvalues_bytes(13 + Adresszahler + Adresszahler2))
            average_dayvalues_struct.temp_max = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2))
            ' Returns to two bytes at offsets 15 and 16, between the single-byte temperature and
            ' bus-error fields, so the byte width changes twice in this run.
            average_dayvalues_struct.number_LVD = Number_calculation_2_digits(dayvalues_bytes(15 + Adresszahler + Adresszahler2), dayvalues_bytes(16 + Adresszahler + Adresszahler2))
            ' One byte at offset 17, directly before the first relay time at 18.
            average_dayvalues_struct.number_bus_errors = Number_calculation_1_digits(dayvalues_bytes(17 + Adresszahler + Adresszahler2))
            ' The five relay on-times take two bytes each at offsets 18 to 27, in relay order. The
            ' device blocks begin at 32, so offsets 28 to 31 are not read.
            average_dayvalues_struct.relay1_on_time = Number_calculation_2_digits(dayvalues_bytes(18 + Adresszahler + Adresszahler2), dayvalues_bytes(19 + Adresszahler + Adresszahler2))
            ' Relay n starts at offset 16 + 2 * n, so relay 2 reads 20 and 21.
            average_dayvalues_struct.relay2_on_time = Number_calculation_2_digits(dayvalues_bytes(20 + Adresszahler + Adresszahler2), dayvalues_bytes(21 + Adresszahler + Adresszahler2))
            average_dayvalues_struct.relay3_on_time = Number_calculation_2_digits(dayvalues_bytes(22 + Adresszahler + Adresszahler2), dayvalues_bytes(23 + Adresszahler + Adresszahler2))
            ' Relay 4 reads offsets 24 and 25. Relay 5 follows at 26 and 27, which ends the day
            ' fields.
            average_dayvalues_struct.relay4_on_time = Number_calculation_2_digits(dayvalues_bytes(24 + Adresszahler + Adresszahler2), dayvalues_bytes(25 + Adresszahler + Adresszahler2))
            average_dayvalues_struct.relay5_on_time = Number_calculation_2_digits(dayvalues_bytes(26 + Adresszahler + Adresszahler2), dayvalues_bytes(27 + Adresszahler + Adresszahler2))

            md = 0
            ' Device blocks start at offset 32, after the day fields end at offset 27, and repeat
            ' every 17 bytes: 32, 49, 66, up to 287 for devices 1 to 16. Each block is read at its
            ' offsets 0 to 14: three two-byte values, two four-byte energy counters, the status.
            md = 32

            ' For position 0 on serial 230, device 1's block starts at 1 + 272 + 32 = 305, so this
            ' value comes from 305 and 306. Below serial 206, position 3 puts it at 529 + 32 =
            ' 561.
            average_dayvalues_struct.device1_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            ' Block offsets 2 and 3, which are 307 and 308 in the serial 230 example.
            average_dayvalues_struct.device1_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            ' Block offsets 4 and 5, the last two-byte value of the block.
            average_dayvalues_struct.device1_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            ' Wh out is four bytes at offsets 6 to 9 and Wh in is four bytes at offsets 10 to 13.
            ' Both are passed to Number_calculation_4_digits in ascending address order.
            average_dayvalues_struct.device1_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            ' Four bytes at block offsets 10 to 13. With 17-byte spacing, the block offsets 15 and
            ' 16 after the status byte are not read by this function.
            average_dayvalues_struct.device1_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            ' The status is the block's only single-byte field, at block offset 14, which is 319
            ' in the serial 230 example.
            average_dayvalues_struct.device1_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 49 = 32 + 17, so device 2's read range covers 49 to 63 behind the header.
            md = 49
            ' Same field order as device 1; only md differs, so each field of device 2 lies 17
            ' bytes after its device 1 counterpart.
            average_dayvalues_struct.device2_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device2_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device2_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            ' Block offsets 6 to 9, which are 272 + 49 + 6 = 327 to 330 past Adresszahler when the
            ' header is present.
            average_dayvalues_struct.device2_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device2_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device2_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 66 = 32 + 2 * 17 for device 3.
            md = 66
            average_dayvalues_struct.device3_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device3_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device3_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device3_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device3_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device3_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 83 = 32 + 3 * 17 for device 4.
            md = 83
            average_dayvalues_struct.device4_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device4_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device4_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device4_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device4_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device4_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 100 = 32 + 4 * 17 for device 5.
            md = 100
            average_dayvalues_struct.device5_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device5_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device5_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device5_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device5_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device5_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 117 = 32 + 5 * 17 for device 6.
            md = 117
            ' For position 0 on serial 230 this reads indices 1 + 272 + 117 = 390 and 391.
            average_dayvalues_struct.device6_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device6_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device6_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device6_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device6_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device6_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 134 = 32 + 6 * 17 for device 7.
            md = 134
            average_dayvalues_struct.device7_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device7_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device7_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device7_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device7_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device7_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 151 = 32 + 7 * 17 for device 8.
            md = 151
            average_dayvalues_struct.device8_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device8_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device8_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device8_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device8_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device8_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 168 = 32 + 8 * 17 for device 9.
            md = 168
            average_dayvalues_struct.device9_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device9_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device9_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device9_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device9_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device9_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 185 = 32 + 9 * 17 for device 10.
            md = 185
            average_dayvalues_struct.device10_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device10_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device10_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device10_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device10_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device10_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 202 = 32 + 10 * 17 for device 11.
            md = 202
            average_dayvalues_struct.device11_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device11_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device11_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device11_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device11_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device11_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 219 = 32 + 11 * 17 for device 12.
            md = 219
            average_dayvalues_struct.device12_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device12_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device12_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device12_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device12_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device12_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 236 = 32 + 12 * 17 for device 13.
            md = 236
            average_dayvalues_struct.device13_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device13_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device13_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device13_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device13_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device13_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 253 = 32 + 13 * 17 for device 14.
            md = 253
            average_dayvalues_struct.device14_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device14_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device14_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device14_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device14_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device14_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 270 = 32 + 14 * 17 for device 15.
            md = 270
            average_dayvalues_struct.device15_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device15_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device15_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device15_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device15_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device15_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

            ' 287 = 32 + 15 * 17 for device 16, the last multiple of the block spacing used here.
            md = 287
            ' This is the last device block and the highest offset read in a record: Adresszahler2
            ' + 287 + 14, which is 573 past Adresszahler when the header is present.
            ' dayvalues_bytes must reach at least that far, or the indexing throws
            ' IndexOutOfRangeException.
            average_dayvalues_struct.device16_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(1 + Adresszahler + Adresszahler2 + md))
            ' Device 16's block starts 272 + 287 = 559 past Adresszahler, so for position 0 on
            ' serial 230 the first value is read from 560 and 561.
            average_dayvalues_struct.device16_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(3 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device16_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(5 + Adresszahler + Adresszahler2 + md))
            ' Record offsets 272 + 287 + 6 to 272 + 287 + 9, which are 565 to 568 past
            ' Adresszahler.
            average_dayvalues_struct.device16_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(7 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(8 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(9 + Adresszahler + Adresszahler2 + md))
            average_dayvalues_struct.device16_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(11 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(12 + Adresszahler + Adresszahler2 + md), dayvalues_bytes(13 + Adresszahler + Adresszahler2 + md))
            ' Block offset 14 is 573 past Adresszahler, index 574 for position 0 on serial 230.
            average_dayvalues_struct.device16_status = Number_calculation_1_digits(dayvalues_bytes(14 + Adresszahler + Adresszahler2 + md))

        Else
            ' Besides the structure, the Else also leaves the allowed-to-show flags and the
            ' shown-day counter unchanged, because both are only written inside the range check.
            Datensatznummer = False
        End If

        ' False is the only result that reports a position with no decoded data. True means every
        ' field above was assigned without an exception.
        Return Datensatznummer

    End Function

    ''' <summary>
    ''' Decodes month record number Datensatznr from months_values_dataset into
    ''' month_dataset_structure. Returns True after filling it. Returns False without touching it
    ''' when Datensatznr is at or past the stored count, or greater than number_to_shown. Because
    ''' the comparison with number_to_shown is &lt;=, a value of n admits record numbers 0 to n, as
    ''' long as the stored count allows them.
    ''' </summary>
    Public Function datalogger_months_dataset_in_structure_(ByVal Datensatznr As Integer, ByVal number_to_shown As Integer, ByVal months_values_dataset As Byte(), _
                                         ByRef month_dataset_structure As MONTHS_DATALOGGER_ONE_DATASET) As Boolean


        ' Read from bytes 0 and 1 through the same two-byte helper used for field values, so the
        ' count follows that helper's byte order.
        Dim number_of_months_in_dataset As Integer
        ' Set on both branches of the range test, so the combined count and limit test alone
        ' decides the result.
        Dim Datensatznummer As Boolean
        ' Start index of the requested record, computed only inside the range check.
        Dim register_adresspointer1 As Integer
        ' Declared without bounds and allocated only by the ReDim inside the range check, so the
        ' False path never creates these arrays.
        Dim binary_aray1() As Integer
        Dim binary_aray2() As Integer

        ' The first two bytes of the buffer hold the number of stored month records, which is why
        ' the records start at byte 2.
        number_of_months_in_dataset = Number_calculation_2_digits(months_values_dataset(0), months_values_dataset(1))

        ' Ends in the range 2000 to 2127, a seven-bit field added to 2000.
        Dim jahr As Integer
        ' Ends in the range 0 to 15, from the low four bits of the second date byte.
        Dim monat As Integer

        'Einlesen der ersten beiden Bytes um festzustellen, ob die Datensätze sich mit echten Daten füllen.
        If Datensatznr < number_of_months_in_dataset And Datensatznr <= number_to_shown Then 'Abfrage ob die ausgelesenen Datensätze kleiner sind als die maximale Datensatzmenge
            ' Hold the two date bytes as values 0 to 255 before they are split into bits.
            Dim data1, data2 As Integer
            ' Set before any byte is read, as in the day function. An index outside
            ' months_values_dataset throws instead of returning False.
            Datensatznummer = True
            ' Each month record is 42 bytes long and follows the two-byte count, so record 3
            ' starts at 3 * 42 + 2 = 128. The fields read below cover record offsets 0 to 31;
            ' offsets 32 to 41 are not read here.
            register_adresspointer1 = Datensatznr * 42 + 2 'Adressierung der einzelnen eingelesenen Datensätze
            ' Sized like the day arrays; only indices 0 to 7 are read.
            ReDim binary_aray1(20)
            ' ReDim without Preserve creates new zero-filled arrays on every call, so bits from an
            ' earlier record cannot remain in them.
            ReDim binary_aray2(20)
            ' Record offset 0. Record 0 reads its date from indices 2 and 3.
            data1 = months_values_dataset(0 + register_adresspointer1)
            data2 = months_values_dataset(1 + register_adresspointer1)

            ' Bits 3 to 7 of the first byte appear in neither sum below, so they do not change the
            ' decoded date.
            Binaerzahl_Bits(data1, binary_aray1) 'Erstes Byte in einem Hex_wert umrechnen
            Binaerzahl_Bits(data2, binary_aray2) 'gleiches für das zweite Byte
            ' The month date packs its bits differently from the day date. The year since 2000 is
            ' built from the low three bits of the first byte (weights 64, 32, 16) and the top
            ' four bits of the second byte (0 to 127 in total). The month is the low four bits of
            ' the second byte (0 to 15). As in the day record, the weights assume array index n
            ' holds bit n of its byte, and the ranges are not checked.
            jahr = binary_aray1(2) * 64 + binary_aray1(1) * 32 + binary_aray1(0) * 16 + binary_aray2(7) * 8 + binary_aray2(6) * 4 + binary_aray2(5) * 2 + binary_aray2(4) * 1 'Zuweisung der richtigen Bitstellen für das Jahr
            ' Example: a first byte of 1 gives 16 from bit 0, and a second byte of 131 (binary
            ' 10000011) adds 8 from bit 7. The field is 24, so jahr becomes 24 + 2000.
            jahr = jahr + 2000
            ' The same second byte 131 has low four bits 0011, so monat is 3. Its upper four bits
            ' went to the year, so no bit counts in both fields.
            monat = binary_aray2(3) * 8 + binary_aray2(2) * 4 + binary_aray2(1) * 2 + binary_aray2(0) * 1
            ' The text is year first with the month unpadded, so month 7 appears as ".7", not
            ' ".07". This is the reverse of the day record's day-first text.
            month_dataset_structure.datum = jahr & "." & monat

            ' Ah in and Ah out are four bytes each here, at offsets 2 to 5 and 6 to 9, wider than
            ' the two-byte Ah values in the day record.
            month_dataset_structure.Ah_in = Number_calculation_4_digits(months_values_dataset(2 + register_adresspointer1), months_values_dataset(3 + register_adresspointer1), months_values_dataset(4 + register_adresspointer1), months_values_dataset(5 + register_adresspointer1))
            ' Offsets 6 to 9, followed directly by the two current maxima.
            month_dataset_structure.Ah_out = Number_calculation_4_digits(months_values_dataset(6 + register_adresspointer1), months_values_dataset(7 + register_adresspointer1), months_values_dataset(8 + register_adresspointer1), months_values_dataset(9 + register_adresspointer1))
            ' Offsets 10 and 11. For record 3, which starts at 128, these are indices 138 and 139.
            month_dataset_structure.max_charge_current = Number_calculation_2_digits(months_values_dataset(10 + register_adresspointer1), months_values_dataset(11 + register_adresspointer1))
            ' Offsets 12 and 13, indices 140 and 141 for record 3.
            month_dataset_structure.max_discharge_current = Number_calculation_2_digits(months_values_dataset(12 + register_adresspointer1), months_values_dataset(13 + register_adresspointer1))
            ' The monthly battery voltages go through voltage_calculation_settings, and the energy
            ' totals at offsets 24 to 31 go through kwh_calculation_4_digits. The day record reads
            ' its voltages with Number_calculation_2_digits instead. When moving offsets, keep
            ' each field paired with its own helper.
            month_dataset_structure.ubatmin = voltage_calculation_settings(months_values_dataset(14 + register_adresspointer1), months_values_dataset(15 + register_adresspointer1))
            ' Offsets 16 and 17, directly after ubatmin at 14 and 15.
            month_dataset_structure.ubatmax = voltage_calculation_settings(months_values_dataset(16 + register_adresspointer1), months_values_dataset(17 + register_adresspointer1))
            ' soc_min and soc_max are single bytes at offsets 18 and 19.
            month_dataset_structure.soc_min = Number_calculation_1_digits(months_values_dataset(18 + register_adresspointer1))
            month_dataset_structure.soc_max = Number_calculation_1_digits(months_values_dataset(19 + register_adresspointer1))
            ' The temperatures are single bytes at offsets 20 and 21, the same widths as in the
            ' day record.
            month_dataset_structure.temp_min = Number_calculation_1_digits(months_values_dataset(20 + register_adresspointer1))
            month_dataset_structure.temp_max = Number_calculation_1_digits(months_values_dataset(21 + register_adresspointer1))
            ' Two bytes at offsets 22 and 23, as wide as the day record's LVD count.
            month_dataset_structure.number_of_LVD = Number_calculation_2_digits(months_values_dataset(22 + register_adresspointer1), months_values_dataset(23 + register_adresspointer1))
            ' Offsets 24 to 27. For record 3 these are indices 152 to 155.
            month_dataset_structure.kWh_in = kwh_calculation_4_digits(months_values_dataset(24 + register_adresspointer1), months_values_dataset(25 + register_adresspointer1), months_values_dataset(26 + register_adresspointer1), months_values_dataset(27 + register_adresspointer1))
            ' Offset 31 is the last byte read, so index Datensatznr * 42 + 33 must exist, which is
            ' 159 for record 3, or the read throws.
            month_dataset_structure.kWh_out = kwh_calculation_4_digits(months_values_dataset(28 + register_adresspointer1), months_values_dataset(29 + register_adresspointer1), months_values_dataset(30 + register_adresspointer1), months_values_dataset(31 + register_adresspointer1))
        Else
            ' The Else leaves month_dataset_structure as passed and allocates no bit arrays.
            Datensatznummer = False
        End If

        ' True means every field was assigned. False means the record number failed the count test
        ' or exceeded number_to_shown.
        Return Datensatznummer

    End Function


End Module
