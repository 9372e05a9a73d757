' Turns raw datalogger byte blocks read from the microcontroller into dated values, record
' structures and heading texts. The day scan and the month decoder both unpack a 16-bit packed
' date from two bytes, but with different bit layouts. The month and system decoders map fixed
' byte offsets onto structure fields. All multi-byte values go through the Number_calculation
' helpers at the end, which read bytes big-endian (first argument most significant). Record
' positions come from a fixed record size plus a small header offset, so the byte arrays must be
' long enough for every offset read.
Option Explicit On
Option Infer On

Partial Module Umrechnung_Dataloggerbytes_in_Structure_NEU


#Region "Microcontroller Messwerte"

#Region "DAY MESSWERTE MICROCONTROLLER"
    ''' <summary>
    ''' Scans up to 92 day records of 176 bytes each and returns, through erster_tag, the index of
    ''' the record whose packed date value is largest. erster_tag is left unchanged if no record
    ''' passes the range check. The function always returns True. The highest byte read is 91*176+2
    ''' = 16018, so a full scan needs at least 16019 bytes.
    ''' </summary>
    Public Function datalogger_average_data_get_first_day(ByVal dayvalues_bytes() As Byte, ByRef erster_tag As Integer) As Boolean

        Dim sec As Integer
        Dim datum_bin() As Integer
        Dim uhrzeit_bin() As Integer
        Dim datum As Integer
        Dim erster_tag_temp As Integer
        Dim break_none_values As Boolean
        Dim daynumber As Integer

        daynumber = 0
        datalogger_average_data_get_first_day = True
        break_none_values = False

        ' The loop ends after record 91 or as soon as the end marker is seen.
        Do Until daynumber = 92 Or break_none_values = True

            ' The +1 skips one leading byte before record 0, so record n starts at n*176+1.
            sec = (daynumber * 176) + 1

            ReDim datum_bin(20)
            ReDim uhrzeit_bin(20)

            Dim datum_bin_low As Integer, datum_bin_high As Integer
            datum_bin_low = dayvalues_bytes(0 + sec)
            datum_bin_high = dayvalues_bytes(1 + sec)

            ' Entries 0 to 7 of both arrays are then read as single bits, where entry n carries
            ' weight 2^n.
            Binaerzahl_Bits(datum_bin_low, datum_bin)
            Binaerzahl_Bits(datum_bin_high, uhrzeit_bin)

            Dim year As Integer
            Dim month As Integer
            Dim day As Integer
            ' Year offset is bits 1–7 of the first byte (0–127). Bit 0 of that byte becomes the
            ' top bit of the month.
            year = ((datum_bin(1) * 1) + (datum_bin(2) * 2) + (datum_bin(3) * 4) + (datum_bin(4) * 8) _
                        + (datum_bin(5) * 16) + (datum_bin(6) * 32) + (datum_bin(7) * 64))
            year = year + 2000
            ' Month is 4 bits: bit 0 of the first byte plus bits 7–5 of the second byte. Day is
            ' the low 5 bits of the second byte (0–31).
            month = (datum_bin(0) * 8) + (uhrzeit_bin(7) * 4) + (uhrzeit_bin(6) * 2) + (uhrzeit_bin(5) * 1)
            day = (uhrzeit_bin(4) * 16) + (uhrzeit_bin(3) * 8) + (uhrzeit_bin(2) * 4) + (uhrzeit_bin(1) * 2) + (uhrzeit_bin(0) * 1)
            ' Packs the date into one comparable number. For example, offset 10, month 3 and day
            ' 15 give 15 + 93 + 4000 = 4108, so a later year or month always sorts higher.
            datum = day + (month * 31) + ((year - 2000) * 400)

            ' Both bytes at 0xFF give offset 127, month 15 and day 31, which is 31 + 465 + 50800 =
            ' 51296. An all-ones record therefore ends the scan, and daynumber is not advanced.
            If datum = 51296 Then
                break_none_values = True

            Else
                ' Skips values of 0 or 1 and anything at or above 21000 (year offset 52 or more),
                ' so garbage records cannot win.
                If (datum > 1) And (datum < 21000) Then


                    ' The comparison is strict, so on equal dates the earlier record index is
                    ' kept. erster_tag_temp starts at 0, so the first valid record always takes
                    ' the lead.
                    If erster_tag_temp < datum Then
                        erster_tag_temp = datum
                        erster_tag = daynumber
                    End If

                End If


                ' Only non-marker records advance the index. Otherwise the break flag stops the
                ' loop.
                daynumber = daynumber + 1
            End If

        Loop


    End Function

    ''' <summary>
    ''' Fills heading texts for the day view. text_mcu needs at least 12 slots. device_text and the
    ''' four value arrays each need at least 16.
    ''' </summary>
    Public Function give_overview_day_datalogger(ByVal device_text() As String, ByRef text_mcu() As String, _
                                                 ByRef text_value_1() As String, ByRef text_value_2() As String, _
                                                 ByRef text_value_3() As String, ByRef text_value_4() As String)

        Dim loop_var As Integer
        Dim text As String

        text_mcu(0) = text_ueberschrift_1_MCU_day_datalogger
        text_mcu(1) = text_ueberschrift_2_MCU_day_datalogger
        text_mcu(2) = text_ueberschrift_3_MCU_day_datalogger
        text_mcu(3) = text_ueberschrift_4_MCU_day_datalogger
        text_mcu(4) = text_ueberschrift_5_MCU_day_datalogger
        text_mcu(5) = text_ueberschrift_6_MCU_day_datalogger
        text_mcu(6) = text_ueberschrift_7_MCU_day_datalogger
        text_mcu(7) = text_ueberschrift_8_MCU_day_datalogger
        text_mcu(8) = text_ueberschrift_9_MCU_day_datalogger
        text_mcu(9) = text_ueberschrift_10_MCU_day_datalogger
        text_mcu(10) = text_ueberschrift_11_MCU_day_datalogger
        text_mcu(11) = text_ueberschrift_12_MCU_day_datalogger

        ' Every slot starts cleared, so a device name that matches none of the lists leaves all
        ' four texts empty. text_value_4 is never filled here.
        For loop_var = 0 To 15 Step 1

            text_value_1(loop_var) = ""
            text_value_2(loop_var) = ""
            text_value_3(loop_var) = ""
            text_value_4(loop_var) = ""

            text = ""

            ' Matching is exact string equality against suffixes 00–15. Any other spelling or
            ' number falls through with text still empty.
            If device_text(loop_var) = "MPPT 00" Or _
                      device_text(loop_var) = "MPPT 01" Or _
                      device_text(loop_var) = "MPPT 02" Or _
                      device_text(loop_var) = "MPPT 03" Or _
                      device_text(loop_var) = "MPPT 04" Or _
                      device_text(loop_var) = "MPPT 05" Or _
                      device_text(loop_var) = "MPPT 06" Or _
                      device_text(loop_var) = "MPPT 07" Or _
                      device_text(loop_var) = "MPPT 08" Or _
                      device_text(loop_var) = "MPPT 09" Or _
                      device_text(loop_var) = "MPPT 10" Or _
                      device_text(loop_var) = "MPPT 11" Or _
                      device_text(loop_var) = "MPPT 12" Or _
                      device_text(loop_var) = "MPPT 13" Or _
                      device_text(loop_var) = "MPPT 14" Or _
                      device_text(loop_var) = "MPPT 15" Then

                text = "MPPT"
            End If

            ' "MPS OVP" names are classed as "MPS Charger", and "MPS LVD" names below are classed
            ' as "MPS Load".
            If device_text(loop_var) = "MPS OVP 00" Or _
                      device_text(loop_var) = "MPS OVP 01" Or _
                      device_text(loop_var) = "MPS OVP 02" Or _
                      device_text(loop_var) = "MPS OVP 03" Or _
                      device_text(loop_var) = "MPS OVP 04" Or _
                      device_text(loop_var) = "MPS OVP 05" Or _
                      device_text(loop_var) = "MPS OVP 06" Or _
                      device_text(loop_var) = "MPS OVP 07" Or _
                      device_text(loop_var) = "MPS OVP 08" Or _
                      device_text(loop_var) = "MPS OVP 09" Or _
                      device_text(loop_var) = "MPS OVP 10" Or _
                      device_text(loop_var) = "MPS OVP 11" Or _
                      device_text(loop_var) = "MPS OVP 12" Or _
                      device_text(loop_var) = "MPS OVP 13" Or _
                      device_text(loop_var) = "MPS OVP 14" Or _
                      device_text(loop_var) = "MPS OVP 15" Then

                text = "MPS Charger"
            End If

            If device_text(loop_var) = "MPS LVD 00" Or _
                      device_text(loop_var) = "MPS LVD 01" Or _
                      device_text(loop_var) = "MPS LVD 02" Or _
                      device_text(loop_var) = "MPS LVD 03" Or _
                      device_text(loop_var) = "MPS LVD 04" Or _
                      device_text(loop_var) = "MPS LVD 05" Or _
                      device_text(loop_var) = "MPS LVD 06" Or _
                      device_text(loop_var) = "MPS LVD 07" Or _
                      device_text(loop_var) = "MPS LVD 08" Or _
                      device_text(loop_var) = "MPS LVD 09" Or _
                      device_text(loop_var) = "MPS LVD 10" Or _
                      device_text(loop_var) = "MPS LVD 11" Or _
                      device_text(loop_var) = "MPS LVD 12" Or _
                      device_text(loop_var) = "MPS LVD 13" Or _
                      device_text(loop_var) = "MPS LVD 14" Or _
                      device_text(loop_var) = "MPS LVD 15" Then

                text = "MPS Load"
            End If
            If device_text(loop_var) = "MCS 00" Or _
                        device_text(loop_var) = "MCS 01" Or _
                        device_text(loop_var) = "MCS 02" Or _
                        device_text(loop_var) = "MCS 03" Or _
                        device_text(loop_var) = "MCS 04" Or _
                        device_text(loop_var) = "MCS 05" Or _
                        device_text(loop_var) = "MCS 06" Or _
                        device_text(loop_var) = "MCS 07" Or _
                        device_text(loop_var) = "MCS 08" Or _
                      device_text(loop_var) = "MCS 09" Or _
                      device_text(loop_var) = "MCS 10" Or _
                      device_text(loop_var) = "MCS 11" Or _
                      device_text(loop_var) = "MCS 12" Or _
                      device_text(loop_var) = "MCS 13" Or _
                      device_text(loop_var) = "MCS 14" Or _
                      device_text(loop_var) = "MCS 15" Then

                text = "MCS"
            End If

            ' The four class checks are exclusive because text holds at most one class, so each
            ' slot gets the three headings of at most one device type.
            If text = "MPPT" Then
                text_value_1(loop_var) = text_ueberschrift_MPPT_Wert1_day_datalogger
                text_value_2(loop_var) = text_ueberschrift_MPPT_Wert2_day_datalogger
                text_value_3(loop_var) = text_ueberschrift_MPPT_Wert3_day_datalogger

            End If
            If text = "MPS Load" Then
                text_value_1(loop_var) = text_ueberschrift_MPS_Load_Wert1_day_datalogger
                text_value_2(loop_var) = text_ueberschrift_MPS_Load_Wert2_day_datalogger
                text_value_3(loop_var) = text_ueberschrift_MPS_Load_Wert3_day_datalogger
            End If
            If text = "MPS Charger" Then
                text_value_1(loop_var) = text_ueberschrift_MPS_Charger_Wert1_day_datalogger
                text_value_2(loop_var) = text_ueberschrift_MPS_Charger_Wert2_day_datalogger
                text_value_3(loop_var) = text_ueberschrift_MPS_Charger_Wert3_day_datalogger
            End If
            If text = "MCS" Then
                text_value_1(loop_var) = text_ueberschrift_MCS_Wert1_day_datalogger
                text_value_2(loop_var) = text_ueberschrift_MCS_Wert2_day_datalogger
                text_value_3(loop_var) = text_ueberschrift_MCS_Wert3_day_datalogger
            End If
        Next
    End Function

#End Region

#Region "MONTHS Microcontroller dataset IN STRUCTURE"
    ''' <summary>
    ''' Decodes month record number Datensatznr into month_dataset_structure. Returns False and
    ''' leaves the structure untouched when the record is out of range.
    ''' </summary>
    Public Function datalogger_months_dataset_in_structure(ByVal Datensatznr As Integer, ByVal number_to_shown As Integer, ByVal months_values_dataset() As Byte, ByRef month_dataset_structure As MONTHS_DATALOGGER_ONE_DATASET) As Boolean


        Dim soll_anz_datensaetze As Integer
        ' Bytes 0 and 1 hold the stored record count, big-endian. For example, 0x00 0x05 gives 5.
        soll_anz_datensaetze = Umrechnung_Dataloggerbytes_in_Structure_NEU.Number_calculation_2_digits(months_values_dataset(0), months_values_dataset(1))

        ' Datensatznr must be below the stored count and no greater than number_to_shown; the
        ' second bound is inclusive.
        If Datensatznr < soll_anz_datensaetze And Datensatznr <= number_to_shown Then
            datalogger_months_dataset_in_structure = True
            Dim sec As Integer
            ' Records are 34 bytes after the 2-byte count header, so record 3 starts at byte 104.
            sec = (Datensatznr * 34) + 2

            Dim datum_bin() As Integer
            Dim uhrzeit_bin() As Integer
            ReDim datum_bin(20)
            ReDim uhrzeit_bin(20)

            Dim datum_bin_low As Integer, datum_bin_high As Integer
            datum_bin_low = months_values_dataset(0 + sec)
            datum_bin_high = months_values_dataset(1 + sec)

            Binaerzahl_Bits(datum_bin_low, datum_bin)
            Binaerzahl_Bits(datum_bin_high, uhrzeit_bin)


            Dim year As Integer
            Dim month As Integer

            ' This layout differs from the day record. Year offset is bits 2–0 of the first byte
            ' (weights 64, 32, 16) plus the high nibble of the second byte (0–127).
            year = ((datum_bin(2) * 64) + (datum_bin(1) * 32) + (datum_bin(0) * 16) _
                        + (uhrzeit_bin(7) * 8) + (uhrzeit_bin(6) * 4) + (uhrzeit_bin(5) * 2) + (uhrzeit_bin(4) * 1))
            year = year + 2000
            ' Month is the low nibble of the second byte (0–15).
            month = (uhrzeit_bin(3) * 8) + (uhrzeit_bin(2) * 4) + (uhrzeit_bin(1) * 2) + (uhrzeit_bin(0) * 1)

            ' No zero padding is applied, so month 3 yields a text ending in ".3".
            month_dataset_structure.datum = CStr(year) & "." & CStr(month)

            ' Field offsets are relative to the record start. Ah_in and Ah_out are 4-byte
            ' big-endian values, and the two currents are 2-byte values. Only 24 of the 34 record
            ' bytes are read.
            month_dataset_structure.Ah_in = Number_calculation_4_digits(months_values_dataset(2 + sec), months_values_dataset(3 + sec), months_values_dataset(4 + sec), months_values_dataset(5 + sec))
            month_dataset_structure.Ah_out = Number_calculation_4_digits(months_values_dataset(6 + sec), months_values_dataset(7 + sec), months_values_dataset(8 + sec), months_values_dataset(9 + sec))
            month_dataset_structure.max_charge_current = Number_calculation_2_digits(months_values_dataset(10 + sec), months_values_dataset(11 + sec))
            month_dataset_structure.max_discharge_current = Number_calculation_2_digits(months_values_dataset(12 + sec), months_values_dataset(13 + sec))

            ' Each battery voltage is built from two bytes by the settings module's voltage
            ' conversion.
            month_dataset_structure.ubatmin = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(months_values_dataset(14 + sec), months_values_dataset(15 + sec))
            month_dataset_structure.ubatmax = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(months_values_dataset(16 + sec), months_values_dataset(17 + sec))

            ' SOC and temperature are single bytes taken as unsigned 0–255 with no sign handling.
            month_dataset_structure.soc_min = Number_calculation_1_digits(months_values_dataset(18 + sec))
            month_dataset_structure.soc_max = Number_calculation_1_digits(months_values_dataset(19 + sec))
            month_dataset_structure.temp_min = Number_calculation_1_digits(months_values_dataset(20 + sec))
            month_dataset_structure.temp_max = Number_calculation_1_digits(months_values_dataset(21 + sec))
            month_dataset_structure.number_of_LVD = Number_calculation_2_digits(months_values_dataset(22 + sec), months_values_dataset(23 + sec))

        Else
            datalogger_months_dataset_in_structure = False
        End If

    End Function

#End Region

#Region "complete System values of the datalogger IN STRUCTURE"
    ''' <summary>
    ''' Maps a fixed 21-byte system block (offsets 0–20) onto the structure. Counters are 1- or
    ''' 2-byte values, and Ah_in/Ah_out are 6-byte big-endian totals.
    ''' </summary>
    Public Function system_data_mcu_values_in_structure(ByVal system_bytes() As Byte, ByRef system_structure As SYSTEM_DATALOGGER_VALUES)

        'datalogger values:

        system_structure.Number_of_days = Number_calculation_2_digits(system_bytes(0), system_bytes(1))
        system_structure.number_of_power_ups = Number_calculation_2_digits(system_bytes(2), system_bytes(3))
        system_structure.number_of_LVD = Number_calculation_2_digits(system_bytes(4), system_bytes(5))
        system_structure.weeks_without_complete_boost = Number_calculation_2_digits(system_bytes(6), system_bytes(7))
        system_structure.months_without_complete_boost = Number_calculation_1_digits(system_bytes(8))
        system_structure.Ah_in = Umrechnung_Dataloggerbytes_in_Structure_NEU.Number_calculation_6_digits(system_bytes(9), system_bytes(10), system_bytes(11), system_bytes(12), system_bytes(13), system_bytes(14))
        system_structure.Ah_out = Umrechnung_Dataloggerbytes_in_Structure_NEU.Number_calculation_6_digits(system_bytes(15), system_bytes(16), system_bytes(17), system_bytes(18), system_bytes(19), system_bytes(20))


    End Function


#End Region


#End Region

#Region "Calculation of numbers with one byte"
    ''' <summary>
    ''' Widens one byte to Integer, so results range from 0 to 255.
    ''' </summary>
    Function Number_calculation_1_digits(ByVal lowbyte As Byte) As Integer

        Dim value1 As Double
        value1 = lowbyte
        Return CInt(value1)

    End Function
#End Region

#Region "Calculation of numbers with two byte"
    ''' <summary>
    ''' Big-endian 16-bit value. For example, 0x01 0x2C gives 256 + 44 = 300, and the maximum is
    ''' 65535. Inputs are whole numbers, so CInt returns them exactly.
    ''' </summary>
    Function Number_calculation_2_digits(ByVal highbyte As Byte, ByVal lowbyte As Byte) As Integer
        '2 bytes
        Dim value1 As Double
        value1 = (highbyte * 256) + lowbyte
        Return CInt(value1)

    End Function
#End Region

#Region "Calculation of numbers with three byte"
    ''' <summary>
    ''' Big-endian 24-bit value, at most 16777215, which still fits Integer arithmetic before the
    ''' Long conversion.
    ''' </summary>
    Function Number_calculation_3_digits(ByVal highbyte As Byte, ByVal middlebyte As Byte, ByVal lowbyte As Byte) As Long
        Dim value1 As Double
        value1 = (highbyte * (256 * 256)) + (middlebyte * 256) + (lowbyte * 1)
        Return CLng(value1)

    End Function
#End Region

#Region "Calculation of numbers with FOUR byte"
    Function Number_calculation_4_digits(ByVal highbyte As Byte, ByVal byte_3 As Byte, ByVal byte_2 As Byte, ByVal lowbyte As Byte) As Long
        Dim value1 As Double
        ' The 256.0 literals force Double arithmetic. In Integer arithmetic, 255 * 16777216 would
        ' exceed the Int32 range. The maximum, 4294967295, fits in Long.
        value1 = (highbyte * (256.0 * 256 * 256)) + (byte_3 * (256.0 * 256)) + (byte_2 * 256.0) + (lowbyte * 1.0)
        Return CLng(value1)

    End Function
#End Region

#Region "Calculation of numbers with six byte"
    Function Number_calculation_6_digits(ByVal highbyte As Byte, ByVal byte_5 As Byte, ByVal byte_4 As Byte, ByVal byte_3 As Byte, ByVal byte_2 As Byte, ByVal lowbyte As Byte) As Long
        Dim value1 As Double
        ' Big-endian 48-bit value. The maximum, 2^48−1, is exact in a Double's 53-bit mantissa and
        ' fits in Long.
        value1 = (highbyte * (256.0 * 256 * 256 * 256 * 256)) + (byte_5 * (256.0 * 256 * 256 * 256)) + (byte_4 * (256.0 * 256 * 256)) + (byte_3 * (256.0 * 256)) + (byte_2 * 256.0) + (lowbyte * 1.0)
        Return CLng(value1)

    End Function


    ''' <summary>
    ''' Same 4-byte big-endian value as Number_calculation_4_digits, scaled by one decimal place.
    ''' For example, a raw 12345 becomes 1234.5.
    ''' </summary>
    Function kwh_calculation_4_digits(ByVal highbyte As Byte, ByVal byte_3 As Byte, ByVal byte_2 As Byte, ByVal lowbyte As Byte) As Double
        Dim value1 As Double
        value1 = (highbyte * (256.0 * 256 * 256)) + (byte_3 * (256.0 * 256)) + (byte_2 * 256.0) + (lowbyte * 1.0)
        Return ((value1) / 10)

    End Function

#End Region

End Module
