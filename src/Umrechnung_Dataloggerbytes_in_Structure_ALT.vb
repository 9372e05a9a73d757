''' <summary>
''' Unpacks datalogger byte dumps into display structures, one record per call: special-day samples
''' in 32-byte records, daily summaries in 50-byte records and monthly summaries in 22-byte records.
''' Each function reads a record count from the head of its byte array. It returns False and leaves
''' the ByRef structure untouched when the requested index is not below that count or is above
''' number_to_shown. Otherwise it computes the record's start offset, decodes a packed time or date
''' from the record's first two bytes through Funktionen.Binaerzahl_Bits, and fills the structure
''' through the shared Number_calculation_*, return_* and voltage_calculation_settings helpers. The
''' functions keep no state between calls.
''' </summary>
Module Umrechnung_Dataloggerbytes_in_Structure_ALT


    ''' <summary>
    ''' Decodes one 32-byte special-day record into the ByRef structure and also copies the current
    ''' and status bits of the one device picked by devicenumber and devicetype into the generic
    ''' device_* fields.
    ''' </summary>
    Public Function datalogger_special_day_data_in_structure_alt(ByVal devicetype As String, ByVal devicenumber As Integer, ByVal Datensatznr As Integer, ByVal number_to_shown As Integer, ByVal day_special() As Byte, ByRef day_special_data_struct As SPECIAL_DAY)

        '--------------------------------------------------------------------------------------
        'Function returns
        '   - special_day_values of Datalogger
        '   - to a structure
        '--------------------------------------------------------------------------------------
        '
        'Rückgabewert : True, wenn der Datensatz vorhanden ist und angezeigt werden soll
        'Übergabewert: 
        '      ByVal Datensatznr As Integer : welcher 32 Byte Block wird zurückgegeben
        '      ByVal number_to_shown As Integer : bis zu welchem Datensatz soll gezählt werden
        '      ByVal day_special As array : array mit allen bytes der special day Daten
        '--------------------------------------------------------------------------------------

        ' number of one dataset  ------------------------------------------
        Dim number_special_day_dataset As Integer
        ' The first byte is the record count, so at most 255 records can be addressed, and an
        ' empty array throws here before any check.
        number_special_day_dataset = day_special(0)


        ' Both conditions must hold; "And" evaluates both sides, which is harmless here because
        ' both are plain comparisons.
        If ((Datensatznr < number_special_day_dataset) And (Datensatznr <= number_to_shown)) Then


            ' Startindex des Datensatzes berechnen
            datalogger_special_day_data_in_structure_alt = True

            Dim startindex As Integer
            ' Records follow the one-byte count back to back, so record 0 starts at byte 1 and
            ' record 3 spans bytes 97 to 128; the array must reach startindex + 31 or an
            ' IndexOutOfRangeException is thrown.
            startindex = Datensatznr * 32 + 1


            ' Only entries 0 to 7 of these arrays are read below, each treated as a single 0/1
            ' value.
            Dim Datensatz_2bytes_array1(20) As Integer
            Dim Datensatz_2bytes_array2(20) As Integer


            Dim byte1, byte2 As Integer
            byte1 = day_special(0 + startindex)
            byte2 = day_special(1 + startindex)


            ' The two leading bytes hold the packed time and are not decoded as plain numbers like
            ' the rest of the record.
            Funktionen.Binaerzahl_Bits(byte1, Datensatz_2bytes_array1)
            Funktionen.Binaerzahl_Bits(byte2, Datensatz_2bytes_array2)

            Dim hour_measured As Integer
            ' The hour is five bits, three from the first byte and two from the second, so it can
            ' range from 0 to 31; for example entries 1,0,1 in array1(2..0) and 0,1 in
            ' array2(7..6) give 16 + 4 + 1 = 21.
            hour_measured = CInt(Datensatz_2bytes_array1(2) * 16 + Datensatz_2bytes_array1(1) * 8 + Datensatz_2bytes_array1(0) * 4 + Datensatz_2bytes_array2(7) * 2 + Datensatz_2bytes_array2(6) * 1)

            Dim minute_measured As Integer
            ' The minute is the remaining six entries of the second byte, weighted 32 down to 1,
            ' so it ranges from 0 to 63.
            minute_measured = CInt(Datensatz_2bytes_array2(5) * 32 + Datensatz_2bytes_array2(4) * 16 + Datensatz_2bytes_array2(3) * 8 + Datensatz_2bytes_array2(2) * 4 + Datensatz_2bytes_array2(1) * 2 + Datensatz_2bytes_array2(0) * 1)

            Dim minute_measured_string As String

            ' Pads single-digit minutes so that hour 7 and minute 5 render as "7 : 05" rather than
            ' "7 : 5".
            If minute_measured < 10 Then
                minute_measured_string = "0" & CStr(minute_measured)
            Else
                minute_measured_string = CStr(minute_measured)

            End If

            day_special_data_struct.time = CStr(hour_measured) & " : " & minute_measured_string

            ' Offsets 2 to 31 hold two status bytes, temperature, a two-byte battery voltage, SOC,
            ' and then eight 3-byte device blocks of two current bytes plus one status byte,
            ' starting at offset 8.
            day_special_data_struct.MCU_Status_1 = Number_calculation_1_digits(day_special(2 + startindex))
            day_special_data_struct.MCU_Status_2 = Number_calculation_1_digits(day_special(3 + startindex))
            day_special_data_struct.temperature = Number_calculation_1_digits(day_special(4 + startindex))
            ' Two-byte values are passed as consecutive bytes in record order, so the byte order
            ' is whatever Number_calculation_2_digits assumes.
            day_special_data_struct.Ubat_average = Number_calculation_2_digits(day_special(5 + startindex), day_special(6 + startindex))
            day_special_data_struct.soc = Number_calculation_1_digits(day_special(7 + startindex))
            day_special_data_struct.device1_current = Number_calculation_2_digits(day_special(8 + startindex), day_special(9 + startindex))
            day_special_data_struct.device1_status = Number_calculation_1_digits(day_special(10 + startindex))
            day_special_data_struct.device2_current = Number_calculation_2_digits(day_special(11 + startindex), day_special(12 + startindex))
            day_special_data_struct.device2_status = Number_calculation_1_digits(day_special(13 + startindex))
            day_special_data_struct.device3_current = Number_calculation_2_digits(day_special(14 + startindex), day_special(15 + startindex))
            day_special_data_struct.device3_status = Number_calculation_1_digits(day_special(16 + startindex))
            day_special_data_struct.device4_current = Number_calculation_2_digits(day_special(17 + startindex), day_special(18 + startindex))
            day_special_data_struct.device4_status = Number_calculation_1_digits(day_special(19 + startindex))
            day_special_data_struct.device5_current = Number_calculation_2_digits(day_special(20 + startindex), day_special(21 + startindex))
            day_special_data_struct.device5_status = Number_calculation_1_digits(day_special(22 + startindex))
            day_special_data_struct.device6_current = Number_calculation_2_digits(day_special(23 + startindex), day_special(24 + startindex))
            day_special_data_struct.device6_status = Number_calculation_1_digits(day_special(25 + startindex))
            day_special_data_struct.device7_current = Number_calculation_2_digits(day_special(26 + startindex), day_special(27 + startindex))
            day_special_data_struct.device7_status = Number_calculation_1_digits(day_special(28 + startindex))
            day_special_data_struct.device8_current = Number_calculation_2_digits(day_special(29 + startindex), day_special(30 + startindex))
            day_special_data_struct.device8_status = Number_calculation_1_digits(day_special(31 + startindex))



            '/////////////////////////////////////////////// Store to structure ///////////////////////////////////////
            day_special_data_struct.charge_mode = return_chargemode(day_special(2 + startindex))
            ' Bytes 2 and 3 were already stored as whole numbers above; here the same bytes are
            ' read again bit by bit for the individual flags.
            day_special_data_struct.bus_problem = return_bit_true_false(6, day_special(2 + startindex))
            day_special_data_struct.overvoltage = return_bit_true_false(7, day_special(2 + startindex))
            ' Relay 1 is bit 0 of the second status byte and is rendered through return_on_off
            ' rather than as true/false.
            day_special_data_struct.status_relay1 = return_on_off(0, day_special(3 + startindex))
            day_special_data_struct.extern_temp_connected = return_bit_true_false(5, day_special(3 + startindex))
            day_special_data_struct.power_up = return_bit_true_false(7, day_special(3 + startindex))

            ' statemend for devices status
            Dim step_device As Integer

            ' The step is three bytes per device, matching the 3-byte device blocks: devicenumber
            ' 2 gives step 6, so bytes 14 and 15 (current) and 16 (status) are read, the same ones
            ' stored as device3 above. Any devicenumber outside 0 to 7 leaves step_device at 0 and
            ' so reads the first device block.
            If devicenumber = 0 Then
                step_device = 0
            End If

            If devicenumber = 1 Then
                step_device = 3
            End If

            If devicenumber = 2 Then
                step_device = 6
            End If

            If devicenumber = 3 Then
                step_device = 9
            End If

            If devicenumber = 4 Then
                step_device = 12
            End If

            If devicenumber = 5 Then
                step_device = 15
            End If

            If devicenumber = 6 Then
                step_device = 18
            End If

            If devicenumber = 7 Then
                step_device = 21
            End If

            ' The devicetype text must match one of the three literals exactly; for any other text
            ' the device_current and devices_status_* fields keep whatever values the caller's
            ' structure already held.
            If (devicetype = "MPS Charger") Then
                day_special_data_struct.device_current = Number_calculation_2_digits(day_special(8 + startindex + step_device), day_special(9 + startindex + step_device))
                ' For chargers bit 0 goes through return_bit_day_night, and only status bits 0 to
                ' 5 are decoded, so devices_status_7 and devices_status_8 keep their previous
                ' values.
                day_special_data_struct.devices_status_1 = return_bit_day_night(0, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_2 = return_bit_true_false(1, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_3 = return_bit_true_false(2, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_4 = return_bit_true_false(3, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_5 = return_bit_true_false(4, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_6 = return_bit_true_false(5, day_special(10 + startindex + step_device))
            End If

            ' Loads decode all eight status bits, with bit 0 rendered as on/off.
            If (devicetype = "MPS Load") Then
                day_special_data_struct.device_current = Number_calculation_2_digits(day_special(8 + startindex + step_device), day_special(9 + startindex + step_device))
                day_special_data_struct.devices_status_1 = return_on_off(0, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_2 = return_bit_true_false(1, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_3 = return_bit_true_false(2, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_4 = return_bit_true_false(3, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_5 = return_bit_true_false(4, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_6 = return_bit_true_false(5, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_7 = return_bit_true_false(6, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_8 = return_bit_true_false(7, day_special(10 + startindex + step_device))
            End If

            ' MPPT devices decode all eight status bits as plain true/false flags.
            If (devicetype = "MPPT") Then
                day_special_data_struct.device_current = Number_calculation_2_digits(day_special(8 + startindex + step_device), day_special(9 + startindex + step_device))
                day_special_data_struct.devices_status_1 = return_bit_true_false(0, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_2 = return_bit_true_false(1, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_3 = return_bit_true_false(2, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_4 = return_bit_true_false(3, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_5 = return_bit_true_false(4, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_6 = return_bit_true_false(5, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_7 = return_bit_true_false(6, day_special(10 + startindex + step_device))
                day_special_data_struct.devices_status_8 = return_bit_true_false(7, day_special(10 + startindex + step_device))
            End If

        Else
            ' On False nothing is written to the structure, so it keeps the caller's earlier
            ' contents.
            datalogger_special_day_data_in_structure_alt = False
        End If

    End Function

    ''' <summary>
    ''' Decodes one 50-byte daily summary record; the header count is one byte, so the same
    ''' addressing as the special-day records applies with a larger stride.
    ''' </summary>
    Public Function datalogger_average_data_in_structure_alt(ByVal Datensatznr As Integer, ByVal number_to_shown As Integer, ByVal dayvalues_bytes() As Byte, ByRef average_dayvalues_struct As AVERAGE_DAYVALUES)


        '-----------------------------------------------------------------------------------------------------------------
        'Function returns the datalogger day average data 
        '-----------------------------------------------------------------------------------------------------------------
        'Übergabewert: 
        '      ByVal Datensatznr As Integer : 0..366 : welcher neue 50 Byte Block wird zurückgegeben
        '      ByVal number_to_shown As Integer : 0..366 : bis zu welchem Datensatz soll gezählt werden
        '      ByVal dayvalues_bytes As array : array mit allen bytes von dayvalues
        'Rückgabe 
        '      ByVal average_dayvalues_struct As AVERAGE_DAYVALUES : Strukt
        '
        ' Return value will be True, if the dataset exists and is to be shown
        '-----------------------------------------------------------------------------------------------------------------


        ' number of one dataset  -----------------------------------------------------------------------------------------------
        Dim number_average_dayvalues_dataset As Integer
        ' The count byte limits the addressable records to 255, even though the comment above
        ' allows indexes up to 366.
        number_average_dayvalues_dataset = dayvalues_bytes(0)


        ' A record is returned only when its index is below the stored count and not above
        ' number_to_shown; for example, count 10 and number_to_shown 4 accept indexes 0 to 4 only.
        If ((Datensatznr < number_average_dayvalues_dataset) And (Datensatznr <= number_to_shown)) Then
            datalogger_average_data_in_structure_alt = True

            Dim startindex As Integer
            ' Record 0 starts at byte 1 and record 2 spans bytes 101 to 150; the array must reach
            ' startindex + 49.
            startindex = Datensatznr * 50 + 1


            Dim Datensatz_2bytes_array1(20) As Integer
            Dim Datensatz_2bytes_array2(20) As Integer

            Dim byte1, byte2 As Integer
            byte1 = dayvalues_bytes(0 + startindex)
            byte2 = dayvalues_bytes(1 + startindex)

            ' Bytes 0 and 1 of the record carry a packed date and are only decoded bit by bit.
            Funktionen.Binaerzahl_Bits(byte1, Datensatz_2bytes_array1)
            Funktionen.Binaerzahl_Bits(byte2, Datensatz_2bytes_array2)

            Dim jahr As Integer
            ' Seven entries of the first byte, array1(1..7), weighted 1 to 64, form a year offset
            ' from 0 to 127 that is added to 2000; entries 1 and 3 set, for example, give 1 + 4 =
            ' 5 and the year 2005.
            jahr = CInt(Datensatz_2bytes_array1(1) * 1 + Datensatz_2bytes_array1(2) * 2 + Datensatz_2bytes_array1(3) * 4 + Datensatz_2bytes_array1(4) * 8 + Datensatz_2bytes_array1(5) * 16 + Datensatz_2bytes_array1(6) * 32 + Datensatz_2bytes_array1(7) * 64)
            jahr = jahr + 2000

            Dim tag As Integer
            ' The value called tag takes four bits across the byte boundary (array1(0) and
            ' array2(7..5)), so it can only range from 0 to 15.
            tag = CInt(Datensatz_2bytes_array1(0) * 8 + Datensatz_2bytes_array2(7) * 4 + Datensatz_2bytes_array2(6) * 2 + Datensatz_2bytes_array2(5) * 1)

            Dim monat As Integer
            ' The value called monat takes the low five entries of the second byte, so it ranges
            ' from 0 to 31.
            monat = CInt(Datensatz_2bytes_array2(4) * 16 + Datensatz_2bytes_array2(3) * 8 + Datensatz_2bytes_array2(2) * 4 + Datensatz_2bytes_array2(1) * 2 + Datensatz_2bytes_array2(0) * 1)


            ' The text is built as monat.tag.jahr with no zero padding; monat 12, tag 3 and jahr
            ' 2005 give "12.3.2005".
            average_dayvalues_struct.datum = CStr(monat) & "." & CStr(tag) & "." & CStr(jahr)


            ' Offset 2 and offsets 18 and 19 of the record are not read by this function.
            average_dayvalues_struct.day_ah_in = Number_calculation_2_digits(dayvalues_bytes(3 + startindex), dayvalues_bytes(4 + startindex))
            average_dayvalues_struct.day_ah_out = Number_calculation_2_digits(dayvalues_bytes(5 + startindex), dayvalues_bytes(6 + startindex))
            average_dayvalues_struct.ubat_min = Number_calculation_2_digits(dayvalues_bytes(7 + startindex), dayvalues_bytes(8 + startindex))
            average_dayvalues_struct.ubat_max = Number_calculation_2_digits(dayvalues_bytes(9 + startindex), dayvalues_bytes(10 + startindex))
            average_dayvalues_struct.soc_min = Number_calculation_1_digits(dayvalues_bytes(11 + startindex))
            average_dayvalues_struct.soc_max = Number_calculation_1_digits(dayvalues_bytes(12 + startindex))
            average_dayvalues_struct.temp_min = Number_calculation_1_digits(dayvalues_bytes(13 + startindex))
            average_dayvalues_struct.temp_max = Number_calculation_1_digits(dayvalues_bytes(14 + startindex))
            average_dayvalues_struct.number_LVD = Number_calculation_2_digits(dayvalues_bytes(15 + startindex), dayvalues_bytes(16 + startindex))
            average_dayvalues_struct.number_bus_errors = Number_calculation_1_digits(dayvalues_bytes(17 + startindex))

            ' The device data sits in eight 4-byte blocks starting at offset 20, with max current
            ' at the first byte and status at the second; the last two bytes of each block are
            ' skipped, so device 8 uses offsets 48 and 49, the last bytes of the 50-byte record.
            average_dayvalues_struct.device1_day_max_current = Number_calculation_1_digits(dayvalues_bytes(20 + startindex))
            average_dayvalues_struct.device1_status = Number_calculation_1_digits(dayvalues_bytes(21 + startindex))
            average_dayvalues_struct.device2_day_max_current = Number_calculation_1_digits(dayvalues_bytes(24 + startindex))
            average_dayvalues_struct.device2_status = Number_calculation_1_digits(dayvalues_bytes(25 + startindex))
            average_dayvalues_struct.device3_day_max_current = Number_calculation_1_digits(dayvalues_bytes(28 + startindex))
            average_dayvalues_struct.device3_status = Number_calculation_1_digits(dayvalues_bytes(29 + startindex))
            average_dayvalues_struct.device4_day_max_current = Number_calculation_1_digits(dayvalues_bytes(32 + startindex))
            average_dayvalues_struct.device4_status = Number_calculation_1_digits(dayvalues_bytes(33 + startindex))
            average_dayvalues_struct.device5_day_max_current = Number_calculation_1_digits(dayvalues_bytes(36 + startindex))
            average_dayvalues_struct.device5_status = Number_calculation_1_digits(dayvalues_bytes(37 + startindex))
            average_dayvalues_struct.device6_day_max_current = Number_calculation_1_digits(dayvalues_bytes(40 + startindex))
            average_dayvalues_struct.device6_status = Number_calculation_1_digits(dayvalues_bytes(41 + startindex))
            average_dayvalues_struct.device7_day_max_current = Number_calculation_1_digits(dayvalues_bytes(44 + startindex))
            average_dayvalues_struct.device7_status = Number_calculation_1_digits(dayvalues_bytes(45 + startindex))
            average_dayvalues_struct.device8_day_max_current = Number_calculation_1_digits(dayvalues_bytes(48 + startindex))
            average_dayvalues_struct.device8_status = Number_calculation_1_digits(dayvalues_bytes(49 + startindex))

        Else

            ' When the record is not available the structure is left untouched.
            datalogger_average_data_in_structure_alt = False
        End If

    End Function


    ''' <summary>
    ''' Decodes one 22-byte monthly record; unlike the other two functions, this one is declared As
    ''' Boolean and its header count takes two bytes.
    ''' </summary>
    Public Function datalogger_months_dataset_in_structure_alt(ByVal Datensatznr As Integer, ByVal number_to_shown As Integer, ByVal months_values_dataset() As Byte, ByRef month_dataset_structure As MONTHS_DATALOGGER_ONE_DATASET) As Boolean

        '---------------------------------------------------------------------------
        'Function returns one monthly dataset of the datalogger
        '              ---------------------------------------------------------------------------
        'Übergabewert: 
        '      ByVal Datensatznr As Integer : welcher 22 Byte Block wird zurückgegeben
        '      ByVal number_to_shown As Integer : bis zu welchem Datensatz soll gezählt werden
        '      ByVal months_values_dataset As array : array mit allen bytes der Monatswerte
        '              ---------------------------------------------------------------------------
        'Rückgabewert : 
        ' Boolean : True, if the dataset exists and is to be shown
        '              ---------------------------------------------------------------------------

        ' number of one dataset  ------------------------------------------
        Dim number_months_dataset As Integer
        ' The record count comes from the first two bytes, so the records start at byte 2 instead
        ' of byte 1.
        number_months_dataset = Number_calculation_2_digits(months_values_dataset(0), months_values_dataset(1))


        If ((Datensatznr < number_months_dataset) And (Datensatznr <= number_to_shown)) Then

            datalogger_months_dataset_in_structure_alt = True

            Dim startindex As Integer
            ' Record 0 spans bytes 2 to 23 and record 1 spans bytes 24 to 45; the array must reach
            ' startindex + 21.
            startindex = (Datensatznr * 22) + 2


            Dim Datensatz_2bytes_array1(20) As Integer
            Dim Datensatz_2bytes_array2(20) As Integer

            Dim byte1, byte2 As Integer
            byte1 = months_values_dataset(0 + startindex)
            byte2 = months_values_dataset(1 + startindex)

            Funktionen.Binaerzahl_Bits(byte1, Datensatz_2bytes_array1)
            Funktionen.Binaerzahl_Bits(byte2, Datensatz_2bytes_array2)

            Dim jahr As Integer
            ' The year offset is seven bits, array1(2..0) followed by array2(7..4), weighted 64
            ' down to 1, and is added to 2000; with only array1(0) and array2(4) set it is 16 + 1
            ' = 17, giving 2017.
            jahr = CInt(Datensatz_2bytes_array1(2) * 64 + Datensatz_2bytes_array1(1) * 32 + Datensatz_2bytes_array1(0) * 16 + Datensatz_2bytes_array2(7) * 8 + Datensatz_2bytes_array2(6) * 4 + Datensatz_2bytes_array2(5) * 2 + Datensatz_2bytes_array2(4) * 1)
            jahr = jahr + 2000

            Dim monat As Integer
            ' The month is the low four entries of the second byte, so it ranges from 0 to 15.
            monat = CInt(Datensatz_2bytes_array2(3) * 8 + Datensatz_2bytes_array2(2) * 4 + Datensatz_2bytes_array2(1) * 2 + Datensatz_2bytes_array2(0) * 1)

            ' The text is year first and unpadded, so year 2017 and month 3 give "2017.3".
            month_dataset_structure.datum = CStr(jahr) & "." & CStr(monat)


            ' Ah_in and Ah_out each take four consecutive bytes, at offsets 2 to 5 and 6 to 9, and
            ' these are passed in record order.
            month_dataset_structure.Ah_in = Number_calculation_4_digits(months_values_dataset(2 + startindex), months_values_dataset(3 + startindex), months_values_dataset(4 + startindex), months_values_dataset(5 + startindex))
            month_dataset_structure.Ah_out = Number_calculation_4_digits(months_values_dataset(6 + startindex), months_values_dataset(7 + startindex), months_values_dataset(8 + startindex), months_values_dataset(9 + startindex))
            ' Offset 10 is skipped and the status comes from offset 11.
            month_dataset_structure.status = Number_calculation_1_digits(months_values_dataset(11 + startindex))
            ' The battery voltages are decoded with voltage_calculation_settings, not with the
            ' Number_calculation helpers used for the other fields.
            month_dataset_structure.ubatmin = voltage_calculation_settings(months_values_dataset(12 + startindex), months_values_dataset(13 + startindex))
            month_dataset_structure.ubatmax = voltage_calculation_settings(months_values_dataset(14 + startindex), months_values_dataset(15 + startindex))
            month_dataset_structure.soc_min = Number_calculation_1_digits(months_values_dataset(16 + startindex))
            month_dataset_structure.soc_max = Number_calculation_1_digits(months_values_dataset(17 + startindex))
            month_dataset_structure.temp_min = Number_calculation_1_digits(months_values_dataset(18 + startindex))
            month_dataset_structure.temp_max = Number_calculation_1_digits(months_values_dataset(19 + startindex))
            ' The LVD count takes the record's last two bytes, offsets 20 and 21.
            month_dataset_structure.number_of_LVD = Number_calculation_2_digits(months_values_dataset(20 + startindex), months_values_dataset(21 + startindex))

        Else
            ' As in the other functions, a False result leaves month_dataset_structure unchanged.
            datalogger_months_dataset_in_structure_alt = False
        End If

    End Function


End Module
