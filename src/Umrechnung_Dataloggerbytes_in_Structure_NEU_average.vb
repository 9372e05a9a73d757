Partial Module Umrechnung_Dataloggerbytes_in_Structure_NEU


    ''' <summary>
    ''' Decodes one day record from dayvalues_bytes into average_dayvalues_struct. It returns True
    ''' when the computed record position passes the range test of the branch that MCU_Serialnumber
    ''' selects. Only one of the two branches runs: serials from 224 decode 576-byte records, and
    ''' serials up to 223 decode 176- or 448-byte records. The struct is passed ByRef and written in
    ''' place, field by field, and is never cleared first. A passing position whose first two record
    ''' bytes are not 255 also sets its entry in Datalogger_datasets_allowed_to_show and raises
    ''' Datenlogger_durchschnittswert_Tage_anzeige.
    ''' </summary>
    Public Function datalogger_average_data_in_structure(ByVal Datensatznr_geordnet As Integer, ByVal first_datensatz As Integer, ByVal number_to_shown As Integer, ByVal dayvalues_bytes() As Byte, ByRef average_dayvalues_struct As AVERAGE_DAYVALUES) As Boolean

        ' number_of_bytes_prior_datasets is the absolute index of the record's first byte,
        ' including the leading count byte. Startpoint_first_byte_in_Array is the further shift
        ' past the device header inside that record. Every field index below is field offset +
        ' record start + header shift.
        Dim number_of_bytes_prior_datasets As Integer = 0
        ' This stays 0 through the count, range and 255 tests and through the header reads.
        ' Example at serial 224, position 1: the record starts at 577, so the 255 test reads
        ' indexes 577 and 578. Those are the address bytes of slots 00 and 01, not the date. The
        ' date is read only after this shift becomes 272, at indexes 849 and 850.
        Dim Startpoint_first_byte_in_Array As Integer = 0
        ' Number of records the requested index must stay below.
        Dim number_of_repetitions As Integer = 0

        ' A VB Boolean starts as False. Every integer serial falls into exactly one of the two
        ' outer branches (>= 224 or <= 223), and each sets this value on both of its paths.
        Dim data_available As Boolean

        ' Zero-based position of the record in the buffer. It is also the index into
        ' Datalogger_datasets_allowed_to_show.
        Dim datensatznr_mcu As Integer
        ' Newest layout: 576-byte records, a 272-byte header, and 17-byte device blocks that
        ' include two four-byte Wh totals. This branch and the one for serials up to 223 never
        ' both run.
        If MCU_Serialnumber >= 224 Then
            ' When first_datensatz equals the ordered number, the difference is 0 and the position
            ' is 0.
            If (first_datensatz >= Datensatznr_geordnet) Then
                ' Example: first_datensatz 40 and Datensatznr_geordnet 15 give position 25.
                datensatznr_mcu = first_datensatz - (Datensatznr_geordnet)

            Else
                ' Example: first_datensatz 2 and Datensatznr_geordnet 6 give 92 + (2 - 6) = 88.
                datensatznr_mcu = 92 + (first_datensatz - (Datensatznr_geordnet))
            End If

            ' Every serial that reaches this branch is at least 224, so this test holds on every
            ' call. The ordered number therefore replaces whichever ring result was computed just
            ' above.
            If MCU_Serialnumber >= 206 Then
                ' Example: Datensatznr_geordnet 7 gives position 7 and, further down, the record
                ' start 7 * 576 + 1 = 4033, whatever first_datensatz holds.
                datensatznr_mcu = Datensatznr_geordnet
            End If

            ' The count byte at index 0 is capped by number_to_shown, so the caller can limit
            ' decoding to fewer records than the logger holds. Example: count byte 40 with
            ' number_to_shown 30 admits indexes 0 to 29; count byte 12 with number_to_shown 30
            ' admits 0 to 11. number_to_shown is read only in this branch.
            If dayvalues_bytes(0) < number_to_shown Then
                ' Byte 0 is widened to Integer here. A count byte of 0 leaves
                ' number_of_repetitions at 0, so no position passes the test below. The call then
                ' returns False without writing the struct or any display flag.
                number_of_repetitions = dayvalues_bytes(0)
            Else
                ' This path is also taken when the two values are equal, and it gives the same
                ' result. A number_to_shown of 0 or less rejects every position, whatever the
                ' count byte says.
                number_of_repetitions = number_to_shown
            End If


            ' The index must be below the capped count and below 91. Here at most indexes 0 to 90
            ' are decoded and flagged, whatever the count byte holds.
            If ((datensatznr_mcu < (number_of_repetitions)) And (datensatznr_mcu < 91)) Then


                ' Set before any decoding. True here only means the index passed the range test.
                ' The 255 test below does not change it.
                data_available = True

                ' Within this branch the serial is at least 224, so this test never holds here and
                ' the 176-byte start is never used.
                If (MCU_Serialnumber < 206) Then
                    ' The three size rules run in ascending order of serial and the last one that
                    ' matches wins. For a serial of 224 or more the 576-byte rule therefore
                    ' replaces the smaller sizes, and the order of these three Ifs must be kept.
                    number_of_bytes_prior_datasets = (datensatznr_mcu) * 176 + 1
                End If
                ' This holds for every serial in this branch, but the 576-byte rule that follows
                ' overwrites its result. Example: position 2 is first set to 2 * 448 + 1 = 897
                ' here and then to 1153.
                If (MCU_Serialnumber >= 206) Then
                    ' 448-byte records for serials from 206.
                    number_of_bytes_prior_datasets = (datensatznr_mcu) * 448 + 1
                End If
                ' Example: position 1 starts at 577 and position 10 at 5761. A record's last byte
                ' is its start plus 575, so position 1 ends at 1152, one byte before position 2
                ' begins at 1153.
                If (MCU_Serialnumber >= 224) Then
                    ' Example: record 3 starts at 3 * 576 + 1 = 1729. The + 1 steps over the count
                    ' byte, so record 0 starts at 1. The largest index admitted here, 90, starts
                    ' at 51841, and its last byte read is 51841 + 573 = 52414.
                    number_of_bytes_prior_datasets = (datensatznr_mcu) * 576 + 1
                End If

                'ist der Datensatz verfügbar ?
                If (Not (dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array) = 255) And Not (dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array) = 255)) Then
                    ' The slot is flagged for display and the day counter raised only when neither
                    ' tested byte is 255. Decoding below runs in both cases, so the struct is
                    ' filled even for a slot left unflagged. The counter is module state and is
                    ' not reset in this function, so each call that gets here with non-255 bytes
                    ' adds one.
                    Datalogger_datasets_allowed_to_show(datensatznr_mcu) = True
                    ' The counter counts passing calls, not distinct records: decoding position 4
                    ' twice with non-255 bytes adds 2. The flag line above uses the position as an
                    ' index into Datalogger_datasets_allowed_to_show. In this branch the range
                    ' test keeps that index at 90 or below.
                    Datenlogger_durchschnittswert_Tage_anzeige = Datenlogger_durchschnittswert_Tage_anzeige + 1
                End If

                ' Cleared before the header: while the header is read, its offsets count from the
                ' record's first byte.
                Startpoint_first_byte_in_Array = 0

                ' Device header, present from serial 206 on. Record bytes 0 to 15 hold one address
                ' byte for each of the sixteen device slots. Bytes 16 to 271 hold sixteen serial
                ' numbers of 16 bytes each.
                If MCU_Serialnumber >= 206 Then
                    '-------------------------Übergeordneter Teil-------------------------------------------
                    'BATTERY MANAGEMENT UNIT Adressen der angeschlossenen Geräte
                    average_dayvalues_struct.Adress_Device_00 = dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    ' Address bytes are copied unconverted, in slot order 00 to 15, from record
                    ' offsets 0 to 15.
                    average_dayvalues_struct.Adress_Device_01 = dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    ' Slot n always reads record start + n. Example: position 1 starts at 577, so
                    ' slot 02 reads index 579.
                    average_dayvalues_struct.Adress_Device_02 = dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    ' Example: position 10 starts at 5761, so slot 03 reads index 5764.
                    average_dayvalues_struct.Adress_Device_03 = dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_04 = dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_05 = dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_06 = dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_07 = dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    ' Example: position 2 starts at 1153, so slot 08 reads index 1161.
                    average_dayvalues_struct.Adress_Device_08 = dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_09 = dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_10 = dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_11 = dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_12 = dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_13 = dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_14 = dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    ' Slot 15 is the last address byte; for position 1 it is index 592. Index 593
                    ' begins Serialnumber_Device_00, which covers 593 to 608.
                    average_dayvalues_struct.Adress_Device_15 = dayvalues_bytes(15 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)

                    ' startbyte_wert is the offset of one serial number from the record start.
                    ' Serialnumber_Device_nn starts at 16 + nn * 16. Example:
                    ' Serialnumber_Device_05 starts at 16 + 5 * 16 = 96.
                    Dim startbyte_wert As Integer

                    'BATTERY MANAGEMENT UNIT Seriennummern der angeschlossenen Geräte
                    startbyte_wert = 16
                    ' Each 16-byte serial is read as ten groups joined by "-": five two-byte
                    ' groups (bytes 0 to 9), four one-byte groups (bytes 10 to 13) and a last
                    ' two-byte group (bytes 14 to 15). The widths add up to exactly the 16 bytes
                    ' between one startbyte_wert and the next. Any change to the grouping must
                    ' still cover bytes 0 to 15 and no more, or it reads into the neighbouring
                    ' device's serial.
                    average_dayvalues_struct.Serialnumber_Device_00 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 01 covers record offsets 32 to 47, which for position 1 are indexes
                    ' 609 to 624. Each startbyte_wert is set to a literal, not incremented, so a
                    ' block stays correct on its own as long as its assignment sits directly above
                    ' its read.
                    startbyte_wert = 32
                    ' Groups for serial 01: two-byte groups at offsets 32-33, 34-35, 36-37, 38-39
                    ' and 40-41, one-byte groups at 42, 43, 44 and 45, and a last two-byte group
                    ' at 46-47. The ten groups are joined by nine "-" separators.
                    average_dayvalues_struct.Serialnumber_Device_01 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 02 covers record offsets 48 to 63, which for position 1 are indexes
                    ' 625 to 640.
                    startbyte_wert = 48
                    ' Two-byte groups at 48-49, 50-51, 52-53, 54-55 and 56-57, single bytes at 58
                    ' to 61, and a last pair at 62-63.
                    average_dayvalues_struct.Serialnumber_Device_02 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 03 covers offsets 64 to 79, which for position 1 are indexes 641 to
                    ' 656.
                    startbyte_wert = 64
                    ' Pairs from 64-65 up to 72-73, single bytes at 74 to 77, and a last pair at
                    ' 78-79.
                    average_dayvalues_struct.Serialnumber_Device_03 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 04 covers offsets 80 to 95, which for position 1 are indexes 657 to
                    ' 672.
                    startbyte_wert = 80
                    ' Pairs from 80-81 up to 88-89, single bytes at 90 to 93, and a last pair at
                    ' 94-95.
                    average_dayvalues_struct.Serialnumber_Device_04 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 05 covers offsets 96 to 111, which for position 1 are indexes 673 to
                    ' 688.
                    startbyte_wert = 96
                    ' Pairs from 96-97 up to 104-105, single bytes at 106 to 109, and a last pair
                    ' at 110-111.
                    average_dayvalues_struct.Serialnumber_Device_05 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 06 covers offsets 112 to 127, which for position 1 are indexes 689 to
                    ' 704.
                    startbyte_wert = 112
                    ' Pairs from 112-113 up to 120-121, single bytes at 122 to 125, and a last
                    ' pair at 126-127.
                    average_dayvalues_struct.Serialnumber_Device_06 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 07 covers offsets 128 to 143, which for position 1 are indexes 705 to
                    ' 720.
                    startbyte_wert = 128
                    ' Pairs from 128-129 up to 136-137, single bytes at 138 to 141, and a last
                    ' pair at 142-143.
                    average_dayvalues_struct.Serialnumber_Device_07 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 08 covers offsets 144 to 159, which for position 1 are indexes 721 to
                    ' 736.
                    startbyte_wert = 144
                    ' Pairs from 144-145 up to 152-153, single bytes at 154 to 157, and a last
                    ' pair at 158-159.
                    average_dayvalues_struct.Serialnumber_Device_08 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 09 covers offsets 160 to 175, which for position 1 are indexes 737 to
                    ' 752.
                    startbyte_wert = 160
                    ' Pairs from 160-161 up to 168-169, single bytes at 170 to 173, and a last
                    ' pair at 174-175.
                    average_dayvalues_struct.Serialnumber_Device_09 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 10 covers offsets 176 to 191, which for position 1 are indexes 753 to
                    ' 768.
                    startbyte_wert = 176
                    ' Pairs from 176-177 up to 184-185, single bytes at 186 to 189, and a last
                    ' pair at 190-191.
                    average_dayvalues_struct.Serialnumber_Device_10 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 11 covers offsets 192 to 207, which for position 1 are indexes 769 to
                    ' 784.
                    startbyte_wert = 192
                    ' Pairs from 192-193 up to 200-201, single bytes at 202 to 205, and a last
                    ' pair at 206-207.
                    average_dayvalues_struct.Serialnumber_Device_11 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 12 covers offsets 208 to 223, which for position 1 are indexes 785 to
                    ' 800.
                    startbyte_wert = 208
                    ' Pairs from 208-209 up to 216-217, single bytes at 218 to 221, and a last
                    ' pair at 222-223.
                    average_dayvalues_struct.Serialnumber_Device_12 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 13 covers offsets 224 to 239, which for position 1 are indexes 801 to
                    ' 816.
                    startbyte_wert = 224
                    ' Pairs from 224-225 up to 232-233, single bytes at 234 to 237, and a last
                    ' pair at 238-239.
                    average_dayvalues_struct.Serialnumber_Device_13 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 14 covers offsets 240 to 255, which for position 1 are indexes 817 to
                    ' 832.
                    startbyte_wert = 240
                    ' Pairs from 240-241 up to 248-249, single bytes at 250 to 253, and a last
                    ' pair at 254-255.
                    average_dayvalues_struct.Serialnumber_Device_14 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' 256 is 16 + 15 * 16. This serial's last group reads offsets 270 and 271, the
                    ' final header bytes. For position 1 those are indexes 847 and 848, just
                    ' before the date at 849.
                    startbyte_wert = 256
                    ' Last serial: record bytes 256 to 271, which are the final bytes of the
                    ' header.
                    average_dayvalues_struct.Serialnumber_Device_15 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Everything after the header is read relative to 272, the header's size (16
                    ' address bytes + 16 * 16 serial bytes). This must be set after the header
                    ' reads, because those rely on Startpoint_first_byte_in_Array still being 0.
                    Startpoint_first_byte_in_Array = 272
                End If

                ' One bit array per date byte. Only elements 0 to 7 are read below.
                Dim array_datum(20) As Integer
                ' The arrays are created anew each time this block runs, with every element 0, so
                ' no bits carry over from an earlier call.
                Dim array_datum_1(20) As Integer

                ' Both are Integer. Each takes one date byte, widened from Byte, before its bits
                ' are split.
                Dim datum_bytes_00_00_00, datum_bytes_01_00_00 As Integer
                Dim jahr, monat, tag As Integer

                '-------------------------Übergeordneter Teil-------------------------------------------
                datum_bytes_00_00_00 = dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)    '00_00_00, 2000-2031 (0101 0000 0000)
                ' The date takes the first two bytes after the header, or after the record start
                ' when there is no header. Offset 2 is not read; the day values start at offset 3.
                datum_bytes_01_00_00 = dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)    '01_00_00, 0101-1231   (0100 0001 1111)

                '   00_11_110 =2015-MONAT-TAG, MONAT 1-12, Tag 1-31
                Binaerzahl_Bits(datum_bytes_00_00_00, array_datum_1)
                ' The weights below depend on the element order Binaerzahl_Bits writes.
                ' array_datum_1 must hold the first date byte and array_datum the second, because
                ' month draws on both.
                Binaerzahl_Bits(datum_bytes_01_00_00, array_datum)

                ' Year is elements 1 to 7 of array_datum_1 weighted 1, 2, 4, 8, 16, 32, 64, plus
                ' 2000, so it can range from 2000 to 2127. Example: elements 1 to 4 set to 1 and
                ' elements 5 to 7 set to 0 give 1 + 2 + 4 + 8 = 15, so the year is 2015.
                jahr = array_datum_1(1) * 1 + array_datum_1(2) * 2 + array_datum_1(3) * 4 + array_datum_1(4) * 8 + array_datum_1(5) * 16 + array_datum_1(6) * 32 + array_datum_1(7) * 64
                ' Example: elements 1 to 7 all set to 1 give 127 and the year 2127; all 0 give
                ' 2000. array_datum_1(0) is not part of the year, because it supplies month's
                ' weight-8 bit.
                jahr = jahr + 2000

                ' Month spans both date bytes. Its weight-8 element is array_datum_1(0) from the
                ' first byte, and weights 4, 2 and 1 come from elements 7, 6 and 5 of array_datum
                ' from the second. The result can range from 0 to 15, and nothing here limits it
                ' to 1 to 12. Example: array_datum_1(0) = 0 and array_datum(7), (6), (5) = 0, 1, 1
                ' give month 3.
                monat = array_datum_1(0) * 8 + array_datum(7) * 4 + array_datum(6) * 2 + array_datum(5) * 1

                ' Day is elements 4 down to 0 of array_datum weighted 16 down to 1, range 0 to 31.
                ' The date string below is day.month.year without zero padding, so tag 5, monat 3,
                ' jahr 2015 gives "5.3.2015". Nothing checks for a real calendar date, so whatever
                ' the bits decode to goes straight into the string.
                tag = array_datum(4) * 16 + array_datum(3) * 8 + array_datum(2) * 4 + array_datum(1) * 2 + array_datum(0) * 1

                '___________------------------------------------------------------------------------------------
                average_dayvalues_struct.datum = tag & "." & monat & "." & jahr

                '___________------------------------------------------------------------------------------------

                average_dayvalues_struct.day_ah_in = Number_calculation_2_digits(dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Day fields at fixed offsets from Startpoint_first_byte_in_Array. Offsets 3-4 are
                ' day_ah_in and 5-6 day_ah_out. Offsets 7-8 are ubat_min and 9-10 ubat_max. Single
                ' bytes follow: 11 soc_min, 12 soc_max, 13 temp_min, 14 temp_max. Then 15-16
                ' number_LVD, 17 number_bus_errors, and 18 to 27 the five relay on-times at two
                ' bytes each. Two-byte fields pass their bytes to the helper in record order.
                average_dayvalues_struct.day_ah_out = Number_calculation_2_digits(dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Example for position 1, with the date at 849: ubat_min reads indexes 856 and
                ' 857, just after day_ah_out at 854 and 855.
                average_dayvalues_struct.ubat_min = Number_calculation_2_digits(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' ubat_max reads indexes 858 and 859 for position 1. It is the last two-byte field
                ' before the run of single bytes at offsets 11 to 14.
                average_dayvalues_struct.ubat_max = Number_calculation_2_digits(dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' soc_min is a single byte, index 860 for position 1.
                average_dayvalues_struct.soc_min = Number_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                average_dayvalues_struct.soc_max = Number_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' temp_min and temp_max are adjacent single bytes, indexes 862 and 863 for
                ' position 1.
                average_dayvalues_struct.temp_min = Number_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                average_dayvalues_struct.temp_max = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' number_LVD returns to two bytes at offsets 15-16, indexes 864 and 865 for
                ' position 1.
                average_dayvalues_struct.number_LVD = Number_calculation_2_digits(dayvalues_bytes(15 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(16 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' number_bus_errors is the last single byte before the relay fields, index 866 for
                ' position 1.
                average_dayvalues_struct.number_bus_errors = Number_calculation_1_digits(dayvalues_bytes(17 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Relay k reads offsets 16 + 2k and 17 + 2k. Example: relay 1 reads offsets 18 and
                ' 19, which for position 1 are indexes 867 and 868.
                average_dayvalues_struct.relay1_on_time = Number_calculation_2_digits(dayvalues_bytes(18 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(19 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Relay 2 reads offsets 20-21, indexes 869 and 870 for position 1.
                average_dayvalues_struct.relay2_on_time = Number_calculation_2_digits(dayvalues_bytes(20 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(21 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Relay 3 reads offsets 22-23, indexes 871 and 872 for position 1.
                average_dayvalues_struct.relay3_on_time = Number_calculation_2_digits(dayvalues_bytes(22 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(23 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Relay 4 reads offsets 24-25, indexes 873 and 874 for position 1. Relay 5 then
                ' ends at 876.
                average_dayvalues_struct.relay4_on_time = Number_calculation_2_digits(dayvalues_bytes(24 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(25 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Relay 5 ends at offset 27. Offsets 28 to 31 are not read, and device blocks
                ' begin at 32.
                average_dayvalues_struct.relay5_on_time = Number_calculation_2_digits(dayvalues_bytes(26 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(27 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))


                ' startbyte is a device block's offset from Startpoint_first_byte_in_Array. In
                ' this layout blocks are 17 bytes apart starting at 32, so device n starts at 32 +
                ' (n - 1) * 17. Example: device 4 starts at 32 + 51 = 83, and device 16 at 287.
                Dim startbyte As Integer
                'DEVICE 1
                startbyte = 0
                ' Block 1 spans offsets 32 to 48 after the header, which is record offset 304. A
                ' block's absolute start is the date's index plus startbyte. Example for position
                ' 1: 849 + 32 = 881, so the block spans 881 to 897, and 881 to 895 are read.
                startbyte = 32
                ' Each 17-byte block uses bytes 0 to 14. Bytes 0-1 are device*_PV_voltage__Ahout,
                ' 2-3 device*_day_Ah__Ahin, and 4-5 device*_day_max_current. Bytes 6 to 9 are
                ' device*_Wh_Whout and 10 to 13 device*_Whin. Byte 14 is device*_status. Bytes 15
                ' and 16 of each block are not read.
                average_dayvalues_struct.device1_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Bytes 2-3 of block 1, indexes 883 and 884 for position 1.
                average_dayvalues_struct.device1_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Bytes 4-5 of block 1, indexes 885 and 886 for position 1.
                average_dayvalues_struct.device1_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Bytes 6 to 9 of block 1, indexes 887 to 890 for position 1, are passed in record
                ' order. The middle two go through CByte, which leaves a Byte value as it is.
                average_dayvalues_struct.device1_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Bytes 10 to 13 of block 1, indexes 891 to 894 for position 1.
                average_dayvalues_struct.device1_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Byte 14 of block 1 is index 895 for position 1. Indexes 896 and 897 are skipped,
                ' and block 2 starts at 898.
                average_dayvalues_struct.device1_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 2
                startbyte = 49
                ' Device 2 starts 17 bytes after device 1 (32 + 17 = 49), and each later block
                ' adds another 17.
                average_dayvalues_struct.device2_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Block 2 spans 898 to 914 for position 1, and its Ah-in bytes are 900 and 901.
                average_dayvalues_struct.device2_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Max current for block 2 is at indexes 902 and 903 for position 1.
                average_dayvalues_struct.device2_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 2 is at indexes 904 to 907 for position 1.
                average_dayvalues_struct.device2_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh in for block 2 is at indexes 908 to 911 for position 1.
                average_dayvalues_struct.device2_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 2 is at index 912 for position 1. Bytes 913 and 914 are
                ' skipped, and block 3 starts at 915.
                average_dayvalues_struct.device2_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 3
                startbyte = 66
                ' Block 3 sits at offset 66 after the header, which is record offset 338. For
                ' position 1 it spans indexes 915 to 931.
                average_dayvalues_struct.device3_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device3_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device3_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 3 is at indexes 921 to 924 for position 1.
                average_dayvalues_struct.device3_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device3_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 3 is at index 929 for position 1.
                average_dayvalues_struct.device3_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 4
                startbyte = 83
                ' Block 4 sits at offset 83 after the header, which is record offset 355. For
                ' position 1 it spans indexes 932 to 948.
                average_dayvalues_struct.device4_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device4_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device4_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 4 is at indexes 938 to 941 for position 1.
                average_dayvalues_struct.device4_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device4_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 4 is at index 946 for position 1.
                average_dayvalues_struct.device4_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 5
                startbyte = 100
                ' Block 5 sits at offset 100 after the header, which is record offset 372. For
                ' position 1 it spans indexes 949 to 965.
                average_dayvalues_struct.device5_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device5_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device5_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 5 is at indexes 955 to 958 for position 1.
                average_dayvalues_struct.device5_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device5_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 5 is at index 963 for position 1.
                average_dayvalues_struct.device5_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 6
                startbyte = 117
                ' Block 6 sits at offset 117 after the header, which is record offset 389. For
                ' position 1 it spans indexes 966 to 982.
                average_dayvalues_struct.device6_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device6_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device6_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 6 is at indexes 972 to 975 for position 1.
                average_dayvalues_struct.device6_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device6_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 6 is at index 980 for position 1.
                average_dayvalues_struct.device6_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 7
                startbyte = 134
                ' Block 7 sits at offset 134 after the header, which is record offset 406. For
                ' position 1 it spans indexes 983 to 999.
                average_dayvalues_struct.device7_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device7_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device7_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 7 is at indexes 989 to 992 for position 1.
                average_dayvalues_struct.device7_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device7_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 7 is at index 997 for position 1.
                average_dayvalues_struct.device7_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 8
                startbyte = 151
                ' Block 8 sits at offset 151 after the header, which is record offset 423. For
                ' position 1 it spans indexes 1000 to 1016.
                average_dayvalues_struct.device8_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device8_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device8_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 8 is at indexes 1006 to 1009 for position 1.
                average_dayvalues_struct.device8_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device8_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 8 is at index 1014 for position 1.
                average_dayvalues_struct.device8_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 9
                startbyte = 168
                ' Block 9 sits at offset 168 after the header, which is record offset 440. For
                ' position 1 it spans indexes 1017 to 1033.
                average_dayvalues_struct.device9_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device9_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device9_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 9 is at indexes 1023 to 1026 for position 1.
                average_dayvalues_struct.device9_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device9_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 9 is at index 1031 for position 1.
                average_dayvalues_struct.device9_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 10
                startbyte = 185
                ' Block 10 sits at offset 185 after the header, which is record offset 457. For
                ' position 1 it spans indexes 1034 to 1050.
                average_dayvalues_struct.device10_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device10_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device10_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 10 is at indexes 1040 to 1043 for position 1.
                average_dayvalues_struct.device10_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device10_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 10 is at index 1048 for position 1.
                average_dayvalues_struct.device10_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 11
                startbyte = 202
                ' Block 11 sits at offset 202 after the header, which is record offset 474. For
                ' position 1 it spans indexes 1051 to 1067.
                average_dayvalues_struct.device11_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device11_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device11_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 11 is at indexes 1057 to 1060 for position 1.
                average_dayvalues_struct.device11_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device11_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 11 is at index 1065 for position 1.
                average_dayvalues_struct.device11_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 12
                startbyte = 219
                ' Block 12 sits at offset 219 after the header, which is record offset 491. For
                ' position 1 it spans indexes 1068 to 1084.
                average_dayvalues_struct.device12_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device12_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device12_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 12 is at indexes 1074 to 1077 for position 1.
                average_dayvalues_struct.device12_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device12_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 12 is at index 1082 for position 1.
                average_dayvalues_struct.device12_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 13
                startbyte = 236
                ' Block 13 sits at offset 236 after the header, which is record offset 508. For
                ' position 1 it spans indexes 1085 to 1101.
                average_dayvalues_struct.device13_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device13_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device13_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 13 is at indexes 1091 to 1094 for position 1.
                average_dayvalues_struct.device13_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device13_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 13 is at index 1099 for position 1.
                average_dayvalues_struct.device13_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 14
                startbyte = 253
                ' Block 14 sits at offset 253 after the header, which is record offset 525. For
                ' position 1 it spans indexes 1102 to 1118.
                average_dayvalues_struct.device14_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device14_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device14_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 14 is at indexes 1108 to 1111 for position 1.
                average_dayvalues_struct.device14_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device14_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 14 is at index 1116 for position 1.
                average_dayvalues_struct.device14_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 15
                startbyte = 270
                ' Block 15 sits at offset 270 after the header, which is record offset 542. For
                ' position 1 it spans indexes 1119 to 1135.
                average_dayvalues_struct.device15_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device15_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device15_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 15 is at indexes 1125 to 1128 for position 1.
                average_dayvalues_struct.device15_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device15_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 15 is at index 1133 for position 1. Block 16 begins at 1136.
                average_dayvalues_struct.device15_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 16
                '==============================================================================================================================================================
                startbyte = 287
                ' Last block: bytes 287 to 301 after the header, which is record offset 272 + 301
                ' = 573, inside the 576-byte record. A seventeenth block at 304 would start at
                ' record offset 576, the first byte of the next record.
                average_dayvalues_struct.device16_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Block 16 starts at index 1136 for position 1, so its Ah-in bytes are 1138 and
                ' 1139.
                average_dayvalues_struct.device16_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device16_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh out for block 16 is at indexes 1142 to 1145 for position 1.
                average_dayvalues_struct.device16_Wh_Whout = Number_calculation_4_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Wh in for block 16 is at indexes 1146 to 1149 for position 1.
                average_dayvalues_struct.device16_Whin = Number_calculation_4_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), CByte(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), CByte(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte)), dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 16 is at index 1150 for position 1, which is record byte 573.
                ' Record bytes 574 and 575, indexes 1151 and 1152, are not read.
                average_dayvalues_struct.device16_status = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

            Else
                ' Index out of range. Neither the struct nor the display flags are touched, so the
                ' caller's struct keeps its previous contents.
                data_available = False

            End If



        End If

        '########################################################################################################################################################
        '########################################################################################################################################################

        number_of_bytes_prior_datasets = 0
        ' Offsets are cleared before the older-layout branch. The two outer conditions never
        ' overlap, so these resets only keep the branches independent if those conditions are ever
        ' changed.
        Startpoint_first_byte_in_Array = 0
        ' In the older branch this is assigned from byte 0 before its first use.
        number_of_repetitions = 0

        ' Older layouts, serials up to 223. Below 206 a record is 176 bytes with no header. From
        ' 206 to 223 it is 448 bytes with the same 272-byte header as the newest layout. Device
        ' blocks here are 9 bytes apart and carry no Wh totals.
        If MCU_Serialnumber <= 223 Then

            ' When the two values are equal, the position is 0. From serial 206 this result is
            ' replaced a few steps later, so the ring decides the position only below 206.
            If (first_datensatz >= Datensatznr_geordnet) Then
                ' Below 206 the index counts back from first_datensatz in a ring of 92 positions.
                ' Example: first_datensatz 10 and Datensatznr_geordnet 3 give 7.
                datensatznr_mcu = first_datensatz - (Datensatznr_geordnet)

            Else
                ' Wrap case, when the ordered number lies past first_datensatz. Example:
                ' first_datensatz 5 and Datensatznr_geordnet 10 give 92 + (5 - 10) = 87.
                datensatznr_mcu = 92 + (first_datensatz - (Datensatznr_geordnet))
            End If

            ' Example: serial 210 with first_datensatz 9 and Datensatznr_geordnet 4. The ring
            ' gives 5, this assignment gives 4, and the record starts at 4 * 448 + 1 = 1793.
            If MCU_Serialnumber >= 206 Then
                ' From serial 206 the ordered number is used directly and replaces the ring
                ' position. This assignment must follow the ring calculation to take effect.
                datensatznr_mcu = Datensatznr_geordnet
            End If

            ' Debug.WriteLine is compiled only into builds with DEBUG defined. These trace lines
            ' do nothing in a release build, so no logic may depend on them.
            Debug.WriteLine("Datensatznr_MCU: " & datensatznr_mcu)
            Debug.WriteLine(" ")
            ' Here the count byte is used uncapped. number_to_shown and the 91 limit of the newest
            ' branch do not apply, so the bound is whatever byte 0 holds, 0 to 255.
            number_of_repetitions = dayvalues_bytes(0)

            ' A count byte of 0 rejects every index, so a logger holding no records returns False
            ' on every call.
            If (datensatznr_mcu < (number_of_repetitions)) Then
                Debug.WriteLine(" ")
                ' Traces the position, followed on the next line by the count it passed against;
                ' for example, position 7 with count 40.
                Debug.WriteLine("Datensatznr_MCU: " & datensatznr_mcu)
                ' The count traced here is the raw byte 0, from 0 to 255.
                Debug.WriteLine("Anzahl_wiederholungen: " & number_of_repetitions)
                Debug.WriteLine(" ")

                ' As in the newest layout, True only records that the index passed the range test.
                data_available = True

                ' Serials below 206 only. The count byte allows positions up to 254, whose record
                ' would start at 254 * 176 + 1 = 44705 and end at 44880.
                If (MCU_Serialnumber < 206) Then
                    ' Example below 206: record 2 starts at 2 * 176 + 1 = 353. The + 1 skips the
                    ' count byte.
                    number_of_bytes_prior_datasets = (datensatznr_mcu) * 176 + 1
                End If
                ' Serials 206 to 223. Position 1 starts at 449, its header fills 449 to 720, and
                ' the date sits at 721. Position 254, the highest the count byte allows, would
                ' start at 254 * 448 + 1 = 113793.
                If (MCU_Serialnumber >= 206) Then
                    ' Example from 206: record 2 starts at 2 * 448 + 1 = 897. The two serial
                    ' ranges do not overlap, so only one of these assignments applies.
                    number_of_bytes_prior_datasets = (datensatznr_mcu) * 448 + 1
                End If

                'ist der datensatz verfügbar ?
                If (Not (dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array) = 255) And Not (dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array) = 255)) Then
                    ' The slot is flagged and counted only when neither tested byte is 255. The
                    ' decoding below runs in both cases, and a repeated call for the same index
                    ' counts again.
                    Datalogger_datasets_allowed_to_show(datensatznr_mcu) = True
                    ' Below 206 the two tested bytes are the date bytes, because there is no
                    ' header and the shift is still 0. From 206 they are address slots 00 and 01.
                    ' Example: serial 150, position 1 tests indexes 177 and 178.
                    Datenlogger_durchschnittswert_Tage_anzeige = Datenlogger_durchschnittswert_Tage_anzeige + 1
                End If

                ' Stays 0 for serials below 206. Those records have no header, so the date sits at
                ' the record's first byte.
                Startpoint_first_byte_in_Array = 0

                ' From 206 to 223 the same 272-byte header as the newest layout is read, with the
                ' same offsets: addresses at 0 to 15, serial numbers at 16 to 271.
                If MCU_Serialnumber >= 206 Then
                    '-------------------------Übergeordneter Teil-------------------------------------------
                    'BATTERY MANAGEMENT UNIT Adressen der angeschlossenen Geräte
                    average_dayvalues_struct.Adress_Device_00 = dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    ' The offsets are the same as in the newest layout, with a 448-byte stride.
                    ' Example: position 1 starts at 449, so slot 01 reads index 450.
                    average_dayvalues_struct.Adress_Device_01 = dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_02 = dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_03 = dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_04 = dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_05 = dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_06 = dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_07 = dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    ' Example: slot 08 of position 1 is index 457.
                    average_dayvalues_struct.Adress_Device_08 = dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_09 = dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_10 = dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_11 = dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_12 = dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_13 = dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    average_dayvalues_struct.Adress_Device_14 = dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)
                    ' Slot 15 of position 1 is index 464. Serialnumber_Device_00 begins at 465.
                    average_dayvalues_struct.Adress_Device_15 = dayvalues_bytes(15 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)

                    ' Serialnumber_Device_nn starts at 16 + nn * 16, and the last one ends at
                    ' record byte 271. Each is built from the same ten groups as in the newest
                    ' layout.
                    Dim startbyte_wert As Integer

                    'BATTERY MANAGEMENT UNIT Seriennummern der angeschlossenen Geräte
                    startbyte_wert = 16
                    ' Serial 00 covers offsets 16 to 31, which for position 1 are indexes 465 to
                    ' 480. Its pairs are at 16-17, 18-19, 20-21, 22-23 and 24-25, its single bytes
                    ' at 26 to 29, and its last pair at 30-31.
                    average_dayvalues_struct.Serialnumber_Device_00 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 01 covers offsets 32 to 47, which for position 1 are indexes 481 to
                    ' 496.
                    startbyte_wert = 32
                    ' Single-byte groups at offsets 42 to 45, and the last pair at 46-47.
                    average_dayvalues_struct.Serialnumber_Device_01 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 02 covers offsets 48 to 63, which for position 1 are indexes 497 to
                    ' 512.
                    startbyte_wert = 48
                    ' Single-byte groups at offsets 58 to 61, and the last pair at 62-63.
                    average_dayvalues_struct.Serialnumber_Device_02 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 03 covers offsets 64 to 79, which for position 1 are indexes 513 to
                    ' 528.
                    startbyte_wert = 64
                    ' Single-byte groups at offsets 74 to 77, and the last pair at 78-79.
                    average_dayvalues_struct.Serialnumber_Device_03 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 04 covers offsets 80 to 95, which for position 1 are indexes 529 to
                    ' 544.
                    startbyte_wert = 80
                    ' Single-byte groups at offsets 90 to 93, and the last pair at 94-95.
                    average_dayvalues_struct.Serialnumber_Device_04 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 05 covers offsets 96 to 111, which for position 1 are indexes 545 to
                    ' 560.
                    startbyte_wert = 96
                    ' Single-byte groups at offsets 106 to 109, and the last pair at 110-111.
                    average_dayvalues_struct.Serialnumber_Device_05 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 06 covers offsets 112 to 127, which for position 1 are indexes 561 to
                    ' 576.
                    startbyte_wert = 112
                    ' Single-byte groups at offsets 122 to 125, and the last pair at 126-127.
                    average_dayvalues_struct.Serialnumber_Device_06 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 07 covers offsets 128 to 143, which for position 1 are indexes 577 to
                    ' 592.
                    startbyte_wert = 128
                    ' Single-byte groups at offsets 138 to 141, and the last pair at 142-143.
                    average_dayvalues_struct.Serialnumber_Device_07 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 08 covers offsets 144 to 159, which for position 1 are indexes 593 to
                    ' 608.
                    startbyte_wert = 144
                    ' Single-byte groups at offsets 154 to 157, and the last pair at 158-159.
                    average_dayvalues_struct.Serialnumber_Device_08 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 09 covers offsets 160 to 175, which for position 1 are indexes 609 to
                    ' 624.
                    startbyte_wert = 160
                    ' Single-byte groups at offsets 170 to 173, and the last pair at 174-175.
                    average_dayvalues_struct.Serialnumber_Device_09 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 10 covers offsets 176 to 191, which for position 1 are indexes 625 to
                    ' 640.
                    startbyte_wert = 176
                    ' Single-byte groups at offsets 186 to 189, and the last pair at 190-191.
                    average_dayvalues_struct.Serialnumber_Device_10 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 11 covers offsets 192 to 207, which for position 1 are indexes 641 to
                    ' 656.
                    startbyte_wert = 192
                    ' Single-byte groups at offsets 202 to 205, and the last pair at 206-207.
                    average_dayvalues_struct.Serialnumber_Device_11 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 12 covers offsets 208 to 223, which for position 1 are indexes 657 to
                    ' 672.
                    startbyte_wert = 208
                    ' Single-byte groups at offsets 218 to 221, and the last pair at 222-223.
                    average_dayvalues_struct.Serialnumber_Device_12 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 13 covers offsets 224 to 239, which for position 1 are indexes 673 to
                    ' 688.
                    startbyte_wert = 224
                    ' Single-byte groups at offsets 234 to 237, and the last pair at 238-239.
                    average_dayvalues_struct.Serialnumber_Device_13 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 14 covers offsets 240 to 255, which for position 1 are indexes 689 to
                    ' 704.
                    startbyte_wert = 240
                    ' Single-byte groups at offsets 250 to 253, and the last pair at 254-255.
                    average_dayvalues_struct.Serialnumber_Device_14 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' Serial 15 covers offsets 256 to 271, which for position 1 are indexes 705 to
                    ' 720. Index 721, the date, follows directly.
                    startbyte_wert = 256
                    ' Single-byte groups at offsets 266 to 269, and the last pair at 270-271, the
                    ' final header bytes.
                    average_dayvalues_struct.Serialnumber_Device_15 = _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(1 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(3 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(5 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(7 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(8 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(9 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(10 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array)) & "-" & _
                        Number_BCD_calculation_2_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array), dayvalues_bytes(15 + number_of_bytes_prior_datasets + startbyte_wert + Startpoint_first_byte_in_Array))

                    ' With a 448-byte record and a 272-byte header, 176 bytes remain for the day
                    ' data. That equals a whole record below 206, so both older layouts share
                    ' every offset from here on.
                    Startpoint_first_byte_in_Array = 272
                End If

                ' New zero-filled arrays are made on each pass. For serial 150, position 1, this
                ' array receives the bits of index 177.
                Dim array_datum(20) As Integer
                ' Receives the bits of the second date byte: index 178 for serial 150, position 1,
                ' or index 722 for serial 210, position 1.
                Dim array_datum_1(20) As Integer

                ' Below 206 these are the same two bytes the 255 test checked, so a flagged record
                ' never has 255 in either date byte. From 206 that test looked at address bytes
                ' instead and says nothing about the date.
                Dim datum_bytes_00_00_00, datum_bytes_01_00_00 As Integer
                Dim jahr, monat, tag As Integer

                '-------------------------Übergeordneter Teil-------------------------------------------
                datum_bytes_00_00_00 = dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)    '00_00_00, 2000-2031 (0101 0000 0000)
                ' The date bytes, bit weights and date string match the newest layout exactly. A
                ' change to the date decoding must be made in both branches.
                datum_bytes_01_00_00 = dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array)    '01_00_00, 0101-1231   (0100 0001 1111)

                '   00_11_110 =2015-MONAT-TAG, MONAT 1-12, Tag 1-31
                Binaerzahl_Bits(datum_bytes_00_00_00, array_datum_1)
                ' Example for serial 210, position 1: the second date byte is index 722, and the
                ' first is 721.
                Binaerzahl_Bits(datum_bytes_01_00_00, array_datum)

                ' Year is elements 1 to 7 of array_datum_1 plus 2000, range 2000 to 2127.
                jahr = array_datum_1(1) * 1 + array_datum_1(2) * 2 + array_datum_1(3) * 4 + array_datum_1(4) * 8 + array_datum_1(5) * 16 + array_datum_1(6) * 32 + array_datum_1(7) * 64
                ' Example: elements 1 to 3 set and 4 to 7 clear give 1 + 2 + 4 = 7, so the year is
                ' 2007.
                jahr = jahr + 2000

                ' Month is array_datum_1(0) for weight 8 plus array_datum(7), (6), (5) for weights
                ' 4, 2, 1, range 0 to 15 with no check for 1 to 12.
                monat = array_datum_1(0) * 8 + array_datum(7) * 4 + array_datum(6) * 2 + array_datum(5) * 1

                ' Day is array_datum(4) down to (0) weighted 16 down to 1, range 0 to 31, with no
                ' calendar check.
                tag = array_datum(4) * 16 + array_datum(3) * 8 + array_datum(2) * 4 + array_datum(1) * 2 + array_datum(0) * 1

                '___________------------------------------------------------------------------------------------
                average_dayvalues_struct.datum = tag & "." & monat & "." & jahr

                '___________------------------------------------------------------------------------------------

                average_dayvalues_struct.day_ah_in = Number_calculation_2_digits(dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Day field offsets 3 to 27 are the same as in the newest layout, and offsets 28
                ' to 31 are again not read.
                average_dayvalues_struct.day_ah_out = Number_calculation_2_digits(dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' ubat_min reads indexes 184 and 185 for serial 150, position 1, or 728 and 729
                ' for serial 210, position 1.
                average_dayvalues_struct.ubat_min = Number_calculation_2_digits(dayvalues_bytes(7 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(8 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' ubat_max reads indexes 186 and 187 below 206, or 730 and 731 from 206, both for
                ' position 1.
                average_dayvalues_struct.ubat_max = Number_calculation_2_digits(dayvalues_bytes(9 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(10 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' soc_min reads index 188 below 206, or 732 from 206, for position 1.
                average_dayvalues_struct.soc_min = Number_calculation_1_digits(dayvalues_bytes(11 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                average_dayvalues_struct.soc_max = Number_calculation_1_digits(dayvalues_bytes(12 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' temp_min reads index 190 below 206, or 734 from 206, for position 1; temp_max
                ' follows at 191 or 735.
                average_dayvalues_struct.temp_min = Number_calculation_1_digits(dayvalues_bytes(13 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                average_dayvalues_struct.temp_max = Number_calculation_1_digits(dayvalues_bytes(14 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' number_LVD reads indexes 192 and 193 below 206, or 736 and 737 from 206, for
                ' position 1.
                average_dayvalues_struct.number_LVD = Number_calculation_2_digits(dayvalues_bytes(15 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(16 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' number_bus_errors reads index 194 below 206, or 738 from 206, for position 1.
                average_dayvalues_struct.number_bus_errors = Number_calculation_1_digits(dayvalues_bytes(17 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Relay 1 reads indexes 195 and 196 below 206, or 739 and 740 from 206, for
                ' position 1.
                average_dayvalues_struct.relay1_on_time = Number_calculation_2_digits(dayvalues_bytes(18 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(19 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                average_dayvalues_struct.relay2_on_time = Number_calculation_2_digits(dayvalues_bytes(20 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(21 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                average_dayvalues_struct.relay3_on_time = Number_calculation_2_digits(dayvalues_bytes(22 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(23 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                average_dayvalues_struct.relay4_on_time = Number_calculation_2_digits(dayvalues_bytes(24 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(25 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))
                ' Relay 5 reads indexes 203 and 204 below 206, or 747 and 748 from 206, for
                ' position 1. Indexes 205 to 208 below 206 are unread, and block 1 starts at 209.
                average_dayvalues_struct.relay5_on_time = Number_calculation_2_digits(dayvalues_bytes(26 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array), dayvalues_bytes(27 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array))


                ' Here device blocks are 9 bytes apart starting at 32, so device n starts at 32 +
                ' (n - 1) * 9. Example: device 4 starts at 32 + 27 = 59, and device 16 at 167.
                Dim startbyte As Integer
                'DEVICE 1
                startbyte = 0
                ' Block 1 spans offsets 32 to 40. Example below 206, position 1: indexes 209 to
                ' 217, of which 209 to 215 are read. From 206, position 1: indexes 753 to 761.
                startbyte = 32
                ' Each 9-byte block uses bytes 0 to 6 only. Bytes 0-1 are
                ' device*_PV_voltage__Ahout, 2-3 device*_day_Ah__Ahin, 4-5
                ' device*_day_max_current, and byte 6 is device*_status. Bytes 7 and 8 are not
                ' read. This layout has no Wh fields, so device*_Wh_Whout and device*_Whin keep
                ' whatever the struct held before the call.
                average_dayvalues_struct.device1_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Ah-in for block 1 reads indexes 211 and 212 below 206, or 755 and 756 from 206,
                ' for position 1.
                average_dayvalues_struct.device1_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Max current for block 1 reads indexes 213 and 214 below 206, or 757 and 758 from
                ' 206, for position 1.
                average_dayvalues_struct.device1_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 1 is offset 38: index 215 below 206, or 759 from 206, for
                ' position 1. Indexes 216 and 217 are skipped, and block 2 starts at 218.
                average_dayvalues_struct.device1_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 2
                startbyte = 41
                ' Device 2 starts 9 bytes after device 1 (32 + 9 = 41), and each later block adds
                ' another 9.
                average_dayvalues_struct.device2_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Ah-in for block 2 reads offsets 43-44: indexes 220 and 221 below 206, or 764 and
                ' 765 from 206, for position 1.
                average_dayvalues_struct.device2_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Max current for block 2 reads indexes 222 and 223 below 206, or 766 and 767 from
                ' 206, for position 1.
                average_dayvalues_struct.device2_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 2 is offset 47: index 224 below 206, or 768 from 206. Block 3
                ' starts at offset 50, index 227 below 206.
                average_dayvalues_struct.device2_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 3
                startbyte = 50
                ' Block 3 spans offsets 50 to 58: indexes 227 to 235 below 206, or 771 to 779 from
                ' 206, for position 1.
                average_dayvalues_struct.device3_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device3_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device3_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 3 is offset 56: index 233 below 206, or 777 from 206.
                average_dayvalues_struct.device3_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 4
                startbyte = 59
                ' Block 4 spans offsets 59 to 67: indexes 236 to 244 below 206, or 780 to 788 from
                ' 206, for position 1.
                average_dayvalues_struct.device4_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device4_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device4_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 4 is offset 65: index 242 below 206, or 786 from 206.
                average_dayvalues_struct.device4_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 5
                startbyte = 68
                ' Block 5 starts at offset 68: index 245 below 206, or 789 from 206, for position
                ' 1.
                average_dayvalues_struct.device5_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device5_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device5_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 5 is offset 74: index 251 below 206, or 795 from 206.
                average_dayvalues_struct.device5_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 6
                startbyte = 77
                ' Block 6 starts at offset 77: index 254 below 206, or 798 from 206, for position
                ' 1.
                average_dayvalues_struct.device6_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device6_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device6_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 6 is offset 83: index 260 below 206, or 804 from 206.
                average_dayvalues_struct.device6_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 7
                startbyte = 86
                ' Block 7 starts at offset 86: index 263 below 206, or 807 from 206, for position
                ' 1.
                average_dayvalues_struct.device7_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device7_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device7_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 7 is offset 92: index 269 below 206, or 813 from 206.
                average_dayvalues_struct.device7_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 8
                startbyte = 95
                ' Block 8 starts at offset 95: index 272 below 206, or 816 from 206, for position
                ' 1.
                average_dayvalues_struct.device8_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device8_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device8_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 8 is offset 101: index 278 below 206, or 822 from 206.
                average_dayvalues_struct.device8_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 9
                startbyte = 104
                ' Block 9 starts at offset 104: index 281 below 206, or 825 from 206, for position
                ' 1.
                average_dayvalues_struct.device9_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device9_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device9_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 9 is offset 110: index 287 below 206, or 831 from 206.
                average_dayvalues_struct.device9_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 10
                startbyte = 113
                ' Block 10 starts at offset 113: index 290 below 206, or 834 from 206, for
                ' position 1.
                average_dayvalues_struct.device10_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device10_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device10_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 10 is offset 119: index 296 below 206, or 840 from 206.
                average_dayvalues_struct.device10_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 11
                startbyte = 122
                ' Block 11 starts at offset 122: index 299 below 206, or 843 from 206, for
                ' position 1.
                average_dayvalues_struct.device11_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device11_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device11_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 11 is offset 128: index 305 below 206, or 849 from 206.
                average_dayvalues_struct.device11_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 12
                startbyte = 131
                ' Block 12 starts at offset 131: index 308 below 206, or 852 from 206, for
                ' position 1.
                average_dayvalues_struct.device12_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device12_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device12_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 12 is offset 137: index 314 below 206, or 858 from 206.
                average_dayvalues_struct.device12_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 13
                startbyte = 140
                ' Block 13 starts at offset 140: index 317 below 206, or 861 from 206, for
                ' position 1.
                average_dayvalues_struct.device13_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device13_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device13_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 13 is offset 146: index 323 below 206, or 867 from 206.
                average_dayvalues_struct.device13_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 14
                startbyte = 149
                ' Block 14 starts at offset 149: index 326 below 206, or 870 from 206, for
                ' position 1.
                average_dayvalues_struct.device14_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device14_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device14_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 14 is offset 155: index 332 below 206, or 876 from 206.
                average_dayvalues_struct.device14_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 15
                startbyte = 158
                ' Block 15 starts at offset 158: index 335 below 206, or 879 from 206, for
                ' position 1.
                average_dayvalues_struct.device15_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device15_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                average_dayvalues_struct.device15_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 15 is offset 164: index 341 below 206, or 885 from 206. Block
                ' 16 starts 3 bytes later, at offset 167.
                average_dayvalues_struct.device15_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

                'DEVICE 16
                '==============================================================================================================================================================
                startbyte = 167
                ' Device 16 spans offsets 167 to 173. Below 206 that ends at byte 173 of a
                ' 176-byte record. From 206 it ends at 272 + 173 = 445 of 448. A further block at
                ' 176 would reach into the next record.
                average_dayvalues_struct.device16_PV_voltage__Ahout = Number_calculation_2_digits(dayvalues_bytes(0 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(1 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Ah-in for block 16 reads offsets 169-170: indexes 346 and 347 below 206, or 890
                ' and 891 from 206, for position 1.
                average_dayvalues_struct.device16_day_Ah__Ahin = Number_calculation_2_digits(dayvalues_bytes(2 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(3 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Max current for block 16 reads indexes 348 and 349 below 206, or 892 and 893
                ' from 206, for position 1.
                average_dayvalues_struct.device16_day_max_current = Number_calculation_2_digits(dayvalues_bytes(4 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte), dayvalues_bytes(5 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))
                ' Status for block 16 is offset 173: index 350 below 206, or 894 from 206. The
                ' record's last two bytes, 351 and 352 below 206 or 895 and 896 from 206, are not
                ' read.
                average_dayvalues_struct.device16_status = Number_calculation_1_digits(dayvalues_bytes(6 + number_of_bytes_prior_datasets + Startpoint_first_byte_in_Array + startbyte))

            Else
                ' Index out of range. Neither the struct nor the display flags are written, so the
                ' caller's struct keeps its previous contents.
                data_available = False

            End If


        End If

        ' False only when the index failed the range test of the active branch. True does not mean
        ' the slot was flagged for display; that depends on the 255 test.
        Return data_available

    End Function



End Module
