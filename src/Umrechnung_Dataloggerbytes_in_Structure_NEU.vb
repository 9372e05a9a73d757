' Decodes one stored record of a data-logger byte dump into a SPECIAL_DAY structure. Byte 0 of the
' array holds the number of stored records, and each record is a 122-byte block starting at index
' 1. datalogger_special_day_data_in_structure decodes the record header: a packed two-byte time,
' two MCU status bytes, temperature, average battery voltage, state of charge and individual flag
' bits. It then calls datalogger_detailwerte_zeile seventeen times, once for the device number
' passed in and once for each of the slots 0 to 15. datalogger_detailwerte_zeile classifies a slot
' by its device_text entry and decodes that slot's block into ByRef fields. The calls share
' nothing beyond the byte array and the structure passed in, and all numeric conversions go
' through helper functions defined elsewhere.
Partial Module Umrechnung_Dataloggerbytes_in_Structure_NEU


    ''' <summary>
    ''' Decodes zero-based record Datensatznr and returns True, or returns False without touching
    ''' the structure when the index is out of range. The whole record must lie inside day_special:
    ''' for record k the last byte read is 1 + 122*k + 119. device_text needs entries 0 to 15, and
    ''' devicenumber must also be a valid index into it.
    ''' </summary>
    Public Function datalogger_special_day_data_in_structure(ByVal device_text() As String, ByVal devicenumber As Integer, ByVal Datensatznr As Integer, ByVal number_to_shown As Integer, _
                                  ByVal day_special As Byte(), ByRef day_special_data_struct As Variablen_Strukturen.SPECIAL_DAY)
        ' n : Zeilennummer
        Dim number_of_data As Integer = day_special(0)
        ' The first condition limits the index to 0 through count-1, using the count stored in
        ' byte 0, so it can never exceed 254. number_to_shown caps the index further, and because
        ' it uses <= an index equal to number_to_shown still passes. Example: with count 5 and
        ' number_to_shown 3, indices 0 to 3 decode and index 4 returns False.
        If Datensatznr < number_of_data And Datensatznr <= number_to_shown Then
            datalogger_special_day_data_in_structure = True
            ' Each record is 122 bytes and the first starts right after the count byte. Example:
            ' record 2 starts at 2*122+1 = 245 and covers bytes 245 to 366, so every offset below
            ' is relative to n.
            Dim n As Integer = Datensatznr * 122 + 1
            ' Bit buffers for the two time bytes, filled by Binaerzahl_Bits. Only indices 0 to 7
            ' of hex and bin are read below.
            Dim hex(20) As Integer
            Dim bin(20) As Integer
            Dim printstring As String

            ' The time is packed into the record's first two bytes. Bits from both bytes are
            ' mixed, so the two values cannot be read as whole bytes.
            Dim hex_low As Integer = day_special(0 + n)
            Dim hex_high As Integer = day_special(1 + n)
            ' Splits each byte into single bit entries so that the two formulas below can rebuild
            ' the packed fields bit by bit.
            Call Binaerzahl_Bits(hex_low, hex)
            Call Binaerzahl_Bits(hex_high, bin)
            ' Five bits: bits 2, 1 and 0 of the first byte form the high part and bits 7 and 6 of
            ' the second byte the low part, giving a range of 0 to 31. Example: hex(2..0) = 1,0,1
            ' and bin(7..6) = 1,0 give 16+0+4+2+0 = 22.
            Dim minute As Integer = hex(2) * 2 ^ 4 + hex(1) * 2 ^ 3 + hex(0) * 2 ^ 2 + bin(7) * 2 ^ 1 + bin(6) * 2 ^ 0
            ' The remaining six low bits of the second byte, bits 5 down to 0, give a range of 0
            ' to 63. Example: bin(5..0) = 0,0,0,1,1,1 gives 7.
            Dim hour As Integer = bin(5) * 2 ^ 5 + bin(4) * 2 ^ 4 + bin(3) * 2 ^ 3 + bin(2) * 2 ^ 2 + bin(1) * 2 ^ 1 + bin(0) * 2 ^ 0
            ' Only this value is padded to two digits, so 7 becomes "07" while the value named
            ' minute stays unpadded.
            If hour < 10 Then printstring = "0" & hour Else printstring = hour

            ' The value named minute comes first and the padded value named hour second. With the
            ' examples above the result is "22 : 07".
            day_special_data_struct.time = minute & " : " & printstring

            ' Bytes n+2 and n+3 are stored here as numbers and are split into flags again further
            ' down. A change to either byte's layout therefore affects both places.
            day_special_data_struct.MCU_Status_1 = Number_calculation_1_digits(day_special(2 + n))
            day_special_data_struct.MCU_Status_2 = Number_calculation_1_digits(day_special(3 + n))
            day_special_data_struct.temperature = temperature_calculation(day_special(4 + n))
            ' The average battery voltage spans bytes n+5 and n+6, which are passed in that order
            ' to the two-byte conversion.
            day_special_data_struct.Ubat_average = Number_calculation_2_digits(day_special(5 + n), day_special(6 + n))
            ' The state of charge is the single byte n+7. Bytes n+8 and n+9 are not read by this
            ' function, and the device blocks begin at n+10.
            day_special_data_struct.soc = Number_calculation_1_digits(day_special(7 + n))

            '1. Zeile: MCU-Status
            day_special_data_struct.charge_mode = return_chargemode(day_special(2 + n))
            ' The charge mode above and these two flags all come from MCU status byte 1: bit 6 is
            ' the bus problem and bit 7 the overvoltage.
            day_special_data_struct.bus_problem = return_bit_true_false(6, day_special(2 + n))
            day_special_data_struct.overvoltage = return_bit_true_false(7, day_special(2 + n))
            '2. Zeile: MCU-Status 2
            day_special_data_struct.status_relay1 = return_on_off(0, day_special(3 + n))
            ' From MCU status byte 2, bit 0 gives the relay state and bits 5 to 7 give these
            ' flags. Bits 1 to 4 are not decoded here.
            day_special_data_struct.extern_temp_connected = return_bit_true_false(5, day_special(3 + n))
            day_special_data_struct.settings_changed = return_bit_true_false(6, day_special(3 + n))
            day_special_data_struct.power_up = return_bit_true_false(7, day_special(3 + n))

            ' The caller's devicenumber selects both the type lookup and the block offset, so the
            ' device_* fields repeat the decode of one of the sixteen slots below. A value outside
            ' 0 to 15 leaves the offset at 0 in the callee, and that decode would then read the
            ' header bytes from n onward.
            datalogger_detailwerte_zeile(devicenumber, device_text, n, day_special, day_special_data_struct.device_current, day_special_data_struct.device_status, day_special_data_struct.device_PV_voltage_discharge_current, day_special_data_struct.devices_status_1, day_special_data_struct.devices_status_2, day_special_data_struct.devices_status_3, day_special_data_struct.devices_status_4, day_special_data_struct.devices_status_5, day_special_data_struct.devices_status_6, day_special_data_struct.devices_status_7, day_special_data_struct.devices_status_8)
            ' Slot 0 feeds the device1 fields, slot 1 the device2 fields and so on up to slot 15
            ' for device16. Each call reads only its own block, so the order of these calls does
            ' not change the result.
            datalogger_detailwerte_zeile(0, device_text, n, day_special, day_special_data_struct.device1_current, day_special_data_struct.device1_status, day_special_data_struct.device1_PV_voltage_discharge_current, day_special_data_struct.device1_statusvalue_1, day_special_data_struct.device1_statusvalue_2, day_special_data_struct.device1_statusvalue_3, day_special_data_struct.device1_statusvalue_4, day_special_data_struct.device1_statusvalue_5, day_special_data_struct.device1_statusvalue_6, day_special_data_struct.device1_statusvalue_7, day_special_data_struct.device1_statusvalue_8)
            datalogger_detailwerte_zeile(1, device_text, n, day_special, day_special_data_struct.device2_current, day_special_data_struct.device2_status, day_special_data_struct.device2_PV_voltage_discharge_current, day_special_data_struct.device2_statusvalue_1, day_special_data_struct.device2_statusvalue_2, day_special_data_struct.device2_statusvalue_3, day_special_data_struct.device2_statusvalue_4, day_special_data_struct.device2_statusvalue_5, day_special_data_struct.device2_statusvalue_6, day_special_data_struct.device2_statusvalue_7, day_special_data_struct.device2_statusvalue_8)
            datalogger_detailwerte_zeile(2, device_text, n, day_special, day_special_data_struct.device3_current, day_special_data_struct.device3_status, day_special_data_struct.device3_PV_voltage_discharge_current, day_special_data_struct.device3_statusvalue_1, day_special_data_struct.device3_statusvalue_2, day_special_data_struct.device3_statusvalue_3, day_special_data_struct.device3_statusvalue_4, day_special_data_struct.device3_statusvalue_5, day_special_data_struct.device3_statusvalue_6, day_special_data_struct.device3_statusvalue_7, day_special_data_struct.device3_statusvalue_8)
            datalogger_detailwerte_zeile(3, device_text, n, day_special, day_special_data_struct.device4_current, day_special_data_struct.device4_status, day_special_data_struct.device4_PV_voltage_discharge_current, day_special_data_struct.device4_statusvalue_1, day_special_data_struct.device4_statusvalue_2, day_special_data_struct.device4_statusvalue_3, day_special_data_struct.device4_statusvalue_4, day_special_data_struct.device4_statusvalue_5, day_special_data_struct.device4_statusvalue_6, day_special_data_struct.device4_statusvalue_7, day_special_data_struct.device4_statusvalue_8)
            datalogger_detailwerte_zeile(4, device_text, n, day_special, day_special_data_struct.device5_current, day_special_data_struct.device5_status, day_special_data_struct.device5_PV_voltage_discharge_current, day_special_data_struct.device5_statusvalue_1, day_special_data_struct.device5_statusvalue_2, day_special_data_struct.device5_statusvalue_3, day_special_data_struct.device5_statusvalue_4, day_special_data_struct.device5_statusvalue_5, day_special_data_struct.device5_statusvalue_6, day_special_data_struct.device5_statusvalue_7, day_special_data_struct.device5_statusvalue_8)
            datalogger_detailwerte_zeile(5, device_text, n, day_special, day_special_data_struct.device6_current, day_special_data_struct.device6_status, day_special_data_struct.device6_PV_voltage_discharge_current, day_special_data_struct.device6_statusvalue_1, day_special_data_struct.device6_statusvalue_2, day_special_data_struct.device6_statusvalue_3, day_special_data_struct.device6_statusvalue_4, day_special_data_struct.device6_statusvalue_5, day_special_data_struct.device6_statusvalue_6, day_special_data_struct.device6_statusvalue_7, day_special_data_struct.device6_statusvalue_8)
            datalogger_detailwerte_zeile(6, device_text, n, day_special, day_special_data_struct.device7_current, day_special_data_struct.device7_status, day_special_data_struct.device7_PV_voltage_discharge_current, day_special_data_struct.device7_statusvalue_1, day_special_data_struct.device7_statusvalue_2, day_special_data_struct.device7_statusvalue_3, day_special_data_struct.device7_statusvalue_4, day_special_data_struct.device7_statusvalue_5, day_special_data_struct.device7_statusvalue_6, day_special_data_struct.device7_statusvalue_7, day_special_data_struct.device7_statusvalue_8)
            datalogger_detailwerte_zeile(7, device_text, n, day_special, day_special_data_struct.device8_current, day_special_data_struct.device8_status, day_special_data_struct.device8_PV_voltage_discharge_current, day_special_data_struct.device8_statusvalue_1, day_special_data_struct.device8_statusvalue_2, day_special_data_struct.device8_statusvalue_3, day_special_data_struct.device8_statusvalue_4, day_special_data_struct.device8_statusvalue_5, day_special_data_struct.device8_statusvalue_6, day_special_data_struct.device8_statusvalue_7, day_special_data_struct.device8_statusvalue_8)
            datalogger_detailwerte_zeile(8, device_text, n, day_special, day_special_data_struct.device9_current, day_special_data_struct.device9_status, day_special_data_struct.device9_PV_voltage_discharge_current, day_special_data_struct.device9_statusvalue_1, day_special_data_struct.device9_statusvalue_2, day_special_data_struct.device9_statusvalue_3, day_special_data_struct.device9_statusvalue_4, day_special_data_struct.device9_statusvalue_5, day_special_data_struct.device9_statusvalue_6, day_special_data_struct.device9_statusvalue_7, day_special_data_struct.device9_statusvalue_8)
            datalogger_detailwerte_zeile(9, device_text, n, day_special, day_special_data_struct.device10_current, day_special_data_struct.device10_status, day_special_data_struct.device10_PV_voltage_discharge_current, day_special_data_struct.device10_statusvalue_1, day_special_data_struct.device10_statusvalue_2, day_special_data_struct.device10_statusvalue_3, day_special_data_struct.device10_statusvalue_4, day_special_data_struct.device10_statusvalue_5, day_special_data_struct.device10_statusvalue_6, day_special_data_struct.device10_statusvalue_7, day_special_data_struct.device10_statusvalue_8)
            datalogger_detailwerte_zeile(10, device_text, n, day_special, day_special_data_struct.device11_current, day_special_data_struct.device11_status, day_special_data_struct.device11_PV_voltage_discharge_current, day_special_data_struct.device11_statusvalue_1, day_special_data_struct.device11_statusvalue_2, day_special_data_struct.device11_statusvalue_3, day_special_data_struct.device11_statusvalue_4, day_special_data_struct.device11_statusvalue_5, day_special_data_struct.device11_statusvalue_6, day_special_data_struct.device11_statusvalue_7, day_special_data_struct.device11_statusvalue_8)
            datalogger_detailwerte_zeile(11, device_text, n, day_special, day_special_data_struct.device12_current, day_special_data_struct.device12_status, day_special_data_struct.device12_PV_voltage_discharge_current, day_special_data_struct.device12_statusvalue_1, day_special_data_struct.device12_statusvalue_2, day_special_data_struct.device12_statusvalue_3, day_special_data_struct.device12_statusvalue_4, day_special_data_struct.device12_statusvalue_5, day_special_data_struct.device12_statusvalue_6, day_special_data_struct.device12_statusvalue_7, day_special_data_struct.device12_statusvalue_8)
            datalogger_detailwerte_zeile(12, device_text, n, day_special, day_special_data_struct.device13_current, day_special_data_struct.device13_status, day_special_data_struct.device13_PV_voltage_discharge_current, day_special_data_struct.device13_statusvalue_1, day_special_data_struct.device13_statusvalue_2, day_special_data_struct.device13_statusvalue_3, day_special_data_struct.device13_statusvalue_4, day_special_data_struct.device13_statusvalue_5, day_special_data_struct.device13_statusvalue_6, day_special_data_struct.device13_statusvalue_7, day_special_data_struct.device13_statusvalue_8)
            datalogger_detailwerte_zeile(13, device_text, n, day_special, day_special_data_struct.device14_current, day_special_data_struct.device14_status, day_special_data_struct.device14_PV_voltage_discharge_current, day_special_data_struct.device14_statusvalue_1, day_special_data_struct.device14_statusvalue_2, day_special_data_struct.device14_statusvalue_3, day_special_data_struct.device14_statusvalue_4, day_special_data_struct.device14_statusvalue_5, day_special_data_struct.device14_statusvalue_6, day_special_data_struct.device14_statusvalue_7, day_special_data_struct.device14_statusvalue_8)
            datalogger_detailwerte_zeile(14, device_text, n, day_special, day_special_data_struct.device15_current, day_special_data_struct.device15_status, day_special_data_struct.device15_PV_voltage_discharge_current, day_special_data_struct.device15_statusvalue_1, day_special_data_struct.device15_statusvalue_2, day_special_data_struct.device15_statusvalue_3, day_special_data_struct.device15_statusvalue_4, day_special_data_struct.device15_statusvalue_5, day_special_data_struct.device15_statusvalue_6, day_special_data_struct.device15_statusvalue_7, day_special_data_struct.device15_statusvalue_8)
            ' Slot 15 uses offset 115 and reads up to byte n+119, the furthest byte touched in a
            ' record.
            datalogger_detailwerte_zeile(15, device_text, n, day_special, day_special_data_struct.device16_current, day_special_data_struct.device16_status, day_special_data_struct.device16_PV_voltage_discharge_current, day_special_data_struct.device16_statusvalue_1, day_special_data_struct.device16_statusvalue_2, day_special_data_struct.device16_statusvalue_3, day_special_data_struct.device16_statusvalue_4, day_special_data_struct.device16_statusvalue_5, day_special_data_struct.device16_statusvalue_6, day_special_data_struct.device16_statusvalue_7, day_special_data_struct.device16_statusvalue_8)

        Else
            ' The structure is left as it was, so the caller keeps whatever a previous decode
            ' wrote into it.
            datalogger_special_day_data_in_structure = False
        End If

    End Function


    ''' <summary>
    ''' Decodes the block of slot devicenumber inside the record that starts at n and writes the
    ''' results through the ByRef parameters. Each branch assigns only some of the outputs, so any
    ''' output a branch skips keeps the caller's value, and a device_text entry that matches no
    ''' known type writes nothing at all.
    ''' </summary>
    Public Function datalogger_detailwerte_zeile(ByVal devicenumber As Integer, ByVal device_text() As String, ByVal n As Integer, ByVal day_special As Byte(), ByRef device_current As Integer, ByRef device_status As Integer, ByRef device_PV_voltage_discharge_current As Integer, ByRef devices_status_1 As String, ByRef devices_status_2 As String, ByRef devices_status_3 As String, ByRef devices_status_4 As String, ByRef devices_status_5 As String, ByRef devices_status_6 As String, ByRef devices_status_7 As String, ByRef devices_status_8 As String) As Boolean
        ' Stays Nothing when no name pattern below matches, and then none of the four decoding
        ' branches runs.
        Dim device As String
        ' Stays 0 when devicenumber is outside 0 to 15.
        Dim offset As Integer
        'welches Ger‰tetyp wird verwendet ?
        If device_text(devicenumber) = "MPPT 00" Or device_text(devicenumber) = "MPPT 01" Or device_text(devicenumber) = "MPPT 02" Or device_text(devicenumber) = "MPPT 03" Or _
            device_text(devicenumber) = "MPPT 04" Or device_text(devicenumber) = "MPPT 05" Or device_text(devicenumber) = "MPPT 06" Or device_text(devicenumber) = "MPPT 07" Or _
            device_text(devicenumber) = "MPPT 08" Or device_text(devicenumber) = "MPPT 09" Or device_text(devicenumber) = "MPPT 10" Or device_text(devicenumber) = "MPPT 11" Or _
            device_text(devicenumber) = "MPPT 12" Or device_text(devicenumber) = "MPPT 13" Or device_text(devicenumber) = "MPPT 14" Or device_text(devicenumber) = "MPPT 15" Then device = "MPPT"
        ' "MPS OVP" names are decoded as a charger and "MPS LVD" names, below, as a load. Each
        ' check tests the same entry again, so the last matching test wins, although the name sets
        ' are disjoint.
        If device_text(devicenumber) = "MPS OVP 00" Or device_text(devicenumber) = "MPS OVP 01" Or device_text(devicenumber) = "MPS OVP 02" Or device_text(devicenumber) = "MPS OVP 03" Or _
            device_text(devicenumber) = "MPS OVP 04" Or device_text(devicenumber) = "MPS OVP 05" Or device_text(devicenumber) = "MPS OVP 06" Or device_text(devicenumber) = "MPS OVP 07" Or _
            device_text(devicenumber) = "MPS OVP 08" Or device_text(devicenumber) = "MPS OVP 09" Or device_text(devicenumber) = "MPS OVP 10" Or device_text(devicenumber) = "MPS OVP 11" Or _
            device_text(devicenumber) = "MPS OVP 12" Or device_text(devicenumber) = "MPS OVP 13" Or device_text(devicenumber) = "MPS OVP 14" Or device_text(devicenumber) = "MPS OVP 15" Then device = "MPS Charger"
        If device_text(devicenumber) = "MPS LVD 00" Or device_text(devicenumber) = "MPS LVD 01" Or device_text(devicenumber) = "MPS LVD 02" Or device_text(devicenumber) = "MPS LVD 03" Or _
            device_text(devicenumber) = "MPS LVD 04" Or device_text(devicenumber) = "MPS LVD 05" Or device_text(devicenumber) = "MPS LVD 06" Or device_text(devicenumber) = "MPS LVD 07" Or _
            device_text(devicenumber) = "MPS LVD 08" Or device_text(devicenumber) = "MPS LVD 09" Or device_text(devicenumber) = "MPS LVD 10" Or device_text(devicenumber) = "MPS LVD 11" Or _
            device_text(devicenumber) = "MPS LVD 12" Or device_text(devicenumber) = "MPS LVD 13" Or device_text(devicenumber) = "MPS LVD 14" Or device_text(devicenumber) = "MPS LVD 15" Then device = "MPS Load"

        ' Matching is exact and case-sensitive, so other spacing, lower case or numbers above 15
        ' leave the device type unset.
        If device_text(devicenumber) = "MCS 00" Or device_text(devicenumber) = "MCS 01" Or device_text(devicenumber) = "MCS 02" Or device_text(devicenumber) = "MCS 03" Or _
           device_text(devicenumber) = "MCS 04" Or device_text(devicenumber) = "MCS 05" Or device_text(devicenumber) = "MCS 06" Or device_text(devicenumber) = "MCS 07" Or _
           device_text(devicenumber) = "MCS 08" Or device_text(devicenumber) = "MCS 09" Or device_text(devicenumber) = "MCS 10" Or device_text(devicenumber) = "MCS 11" Or _
           device_text(devicenumber) = "MCS 12" Or device_text(devicenumber) = "MCS 13" Or device_text(devicenumber) = "MCS 14" Or device_text(devicenumber) = "MCS 15" Then device = "MCS"

        ' The offsets follow 10 + 7*devicenumber: slot 0 is at 10, slot 4 at 38 and slot 15 at
        ' 115. Blocks are seven bytes apart, but at most five bytes, offset+0 to +4, are read from
        ' each.
        If devicenumber = 0 Then offset = 10
        If devicenumber = 1 Then offset = 17
        If devicenumber = 2 Then offset = 24
        If devicenumber = 3 Then offset = 31
        If devicenumber = 4 Then offset = 38
        If devicenumber = 5 Then offset = 45
        If devicenumber = 6 Then offset = 52
        If devicenumber = 7 Then offset = 59
        If devicenumber = 8 Then offset = 66
        If devicenumber = 9 Then offset = 73
        If devicenumber = 10 Then offset = 80
        If devicenumber = 11 Then offset = 87
        If devicenumber = 12 Then offset = 94
        If devicenumber = 13 Then offset = 101
        If devicenumber = 14 Then offset = 108
        If devicenumber = 15 Then offset = 115
        ' Charger layout: a two-byte current at +0 and +1, a status byte at +2, and a two-byte
        ' value at +3 and +4 that goes into device_PV_voltage_discharge_current.
        If device = "MPS Charger" Then

            device_current = Number_calculation_2_digits(day_special(0 + n + offset), day_special(1 + n + offset))
            device_status = Number_calculation_1_digits(day_special(2 + n + offset))
            device_PV_voltage_discharge_current = Number_calculation_2_digits(day_special(3 + n + offset), day_special(4 + n + offset))

            ' Bit 0 of the status byte is turned into day/night text and bits 1 to 6 into
            ' true/false text. devices_status_8 is not assigned in this branch.
            devices_status_1 = return_bit_day_night(0, day_special(2 + n + offset))
            devices_status_2 = return_bit_true_false(1, day_special(2 + n + offset))
            devices_status_3 = return_bit_true_false(2, day_special(2 + n + offset))
            devices_status_4 = return_bit_true_false(3, day_special(2 + n + offset))
            devices_status_5 = return_bit_true_false(4, day_special(2 + n + offset))
            devices_status_6 = return_bit_true_false(5, day_special(2 + n + offset))
            devices_status_7 = return_bit_true_false(6, day_special(2 + n + offset))
        End If

        ' Load layout reads only three bytes. The third numeric output is forced to 0, and all
        ' eight status bits become text, with bit 0 as on/off and bits 1 to 7 as true/false.
        If device = "MPS Load" Then
            device_current = Number_calculation_2_digits(day_special(0 + n + offset), day_special(1 + n + offset))
            device_status = Number_calculation_1_digits(day_special(2 + n + offset))
            device_PV_voltage_discharge_current = 0
            devices_status_1 = return_on_off(0, day_special(2 + n + offset))
            devices_status_2 = return_bit_true_false(1, day_special(2 + n + offset))
            devices_status_3 = return_bit_true_false(2, day_special(2 + n + offset))
            devices_status_4 = return_bit_true_false(3, day_special(2 + n + offset))
            devices_status_5 = return_bit_true_false(4, day_special(2 + n + offset))
            devices_status_6 = return_bit_true_false(5, day_special(2 + n + offset))
            devices_status_7 = return_bit_true_false(6, day_special(2 + n + offset))
            devices_status_8 = return_bit_true_false(7, day_special(2 + n + offset))
        End If

        ' MPPT uses the same byte layout as the charger, but bit 0 is plain true/false text and
        ' bit 7 fills devices_status_8.
        If device = "MPPT" Then
            device_current = Number_calculation_2_digits(day_special(0 + n + offset), day_special(1 + n + offset))
            device_status = Number_calculation_1_digits(day_special(2 + n + offset))
            device_PV_voltage_discharge_current = Number_calculation_2_digits(day_special(3 + n + offset), day_special(4 + n + offset))

            devices_status_1 = return_bit_true_false(0, day_special(2 + n + offset))
            devices_status_2 = return_bit_true_false(1, day_special(2 + n + offset))
            devices_status_3 = return_bit_true_false(2, day_special(2 + n + offset))
            devices_status_4 = return_bit_true_false(3, day_special(2 + n + offset))
            devices_status_5 = return_bit_true_false(4, day_special(2 + n + offset))
            devices_status_6 = return_bit_true_false(5, day_special(2 + n + offset))
            devices_status_7 = return_bit_true_false(6, day_special(2 + n + offset))
            devices_status_8 = return_bit_true_false(7, day_special(2 + n + offset))
            device_PV_voltage_discharge_current = Number_calculation_2_digits(day_special(3 + n + offset), day_special(4 + n + offset))

        End If

        ' Both current values come from the same three bytes +0 to +2, so the status byte at +2
        ' also feeds the current calculations. Bytes +3 and +4 are not read for this type.
        If device = "MCS" Then
            device_current = current_battery_discharge_calculation(day_special(0 + n + offset), day_special(1 + n + offset), day_special(2 + n + offset))
            device_status = Number_calculation_1_digits(day_special(2 + n + offset))
            device_PV_voltage_discharge_current = current_battery_charge_calculation(day_special(0 + n + offset), day_special(1 + n + offset), day_special(2 + n + offset))

            ' Only bits 0 to 2 of the status byte are decoded, as resolution, grounding and
            ' overflow. devices_status_4 to devices_status_8 keep their previous values.
            devices_status_1 = return_resolution(0, day_special(2 + n + offset))
            devices_status_2 = return_grounding_p_m(1, day_special(2 + n + offset))
            devices_status_3 = return_overflow(2, day_special(2 + n + offset))

        End If

    End Function

End Module
