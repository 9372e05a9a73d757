''' <summary>
''' Helpers that pack setting structures into fixed byte positions for the controller unit. Every
''' field has a set index, so inserting, removing or reordering a write moves every field after it.
''' Multi-byte values are always written low byte first, at the lower index.
''' </summary>
Module Umrechnung_struct_in_bytes_setting

    ''' <summary>
    ''' trennt die struct in einzelne bytes, die gesendet werden können
    ''' </summary>
    ''' <param name="settings_of_the_mcu">Klasse, in der die settings zusamengefast sind.</param>
    ''' <param name="bytes_sending_settings">Array für die Übergabe zum senden</param>

    Public Function mcu_structure_in_setting_sending_bytes(ByVal settings_of_the_mcu As Variablen_Strukturen.SETTINGS_MCU, _
                                                           ByVal settings_mps_load_00 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByVal settings_mps_load_01 As Variablen_Strukturen.SETTINGS_MPS_LOAD, _
                                                           ByVal settings_mps_load_02 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByVal settings_mps_load_03 As Variablen_Strukturen.SETTINGS_MPS_LOAD, _
                                                           ByVal settings_mps_load_04 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByVal settings_mps_load_05 As Variablen_Strukturen.SETTINGS_MPS_LOAD, _
                                                           ByVal settings_mps_load_06 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByVal settings_mps_load_07 As Variablen_Strukturen.SETTINGS_MPS_LOAD, _
                                                           ByVal settings_mps_load_08 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByVal settings_mps_load_09 As Variablen_Strukturen.SETTINGS_MPS_LOAD, _
                                                           ByVal settings_mps_load_10 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByVal settings_mps_load_11 As Variablen_Strukturen.SETTINGS_MPS_LOAD, _
                                                           ByVal settings_mps_load_12 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByVal settings_mps_load_13 As Variablen_Strukturen.SETTINGS_MPS_LOAD, _
                                                           ByVal settings_mps_load_14 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByVal settings_mps_load_15 As Variablen_Strukturen.SETTINGS_MPS_LOAD, _
                                                           ByRef bytes_sending_settings() As Byte)

        ' The result is carried only in bytes_sending_settings, which is filled in place. The
        ' highest index written is 570 (load 15 at 556, plus 14), so the array needs an upper
        ' bound of at least 570. With a smaller array, IndexOutOfRangeException is raised after
        ' the earlier indices have already been written. Indices 87 to 116, 151 to 180 and the
        ' last ten bytes of every 25-byte load slot are never written here, so they keep whatever
        ' the caller put in the array. The datalogger interval goes into 0 and 1, low byte first.
        bytes_sending_settings(0) = lowbyte_integer_function(settings_of_the_mcu.intervall_short_time_datalogger)
        ' Each half of a 16-bit field comes from its own helper call, and each call passes the
        ' same value to Binaerzahl_Bits again. When this field is changed, both calls must name
        ' the same member, or the low and high bytes will come from different values.
        bytes_sending_settings(1) = highbyte1_integer_function(settings_of_the_mcu.intervall_short_time_datalogger)

        ' Battery ampere-hours go into 2 and 3, low byte first. Only entries 0 to 15 from
        ' Binaerzahl_Bits are used for the two bytes.
        bytes_sending_settings(2) = lowbyte_integer_function(settings_of_the_mcu.battery_amperehours)
        ' The integer helpers and the voltage_current helpers have identical bodies. The two bytes
        ' of ampere-hours would therefore be the same whichever family is called; the family
        ' chosen here changes no output byte.
        bytes_sending_settings(3) = highbyte1_integer_function(settings_of_the_mcu.battery_amperehours)

        ' The emergency high level goes into 4 and 5 and the low level into 6 and 7. Index 8 is
        ' the first relay byte, so this header is exactly 8 bytes.
        bytes_sending_settings(4) = lowbyte_voltage_current_function(settings_of_the_mcu.emergency_high_voltage_level)
        ' The high byte sits directly above its low byte, at 5 over 4. A maintainer who swaps
        ' these two calls reverses the byte order of this field alone, while every other pair in
        ' both layouts stays low byte first.
        bytes_sending_settings(5) = highbyte1_voltage_current_function(settings_of_the_mcu.emergency_high_voltage_level)

        ' The header indices are literals, and relay 1 starts at the literal j = 8, not at a
        ' computed offset. A new header field therefore has to shift every later j assignment by
        ' hand.
        bytes_sending_settings(6) = lowbyte_voltage_current_function(settings_of_the_mcu.emergency_low_voltage_level)
        ' Index 7 closes the header. Later blocks reuse j, but each block sets its own start as a
        ' literal, so changing one block's start does not move any other block.
        bytes_sending_settings(7) = highbyte1_voltage_current_function(settings_of_the_mcu.emergency_low_voltage_level)

        'relaise 1 settings
        Dim j As Integer = 8
        ' Relay 1 uses indices 8 to 22, 15 bytes in all: mode byte, eight time bytes, two 16-bit
        ' voltages and two SOC bytes. Exercise mode is passed as False, so bit 4 of the mode byte
        ' is always clear in this layout. There are no event bytes here; those go only into the
        ' separate relay layout.
        bytes_sending_settings(j + 0) = relay_conditions(settings_of_the_mcu.relaise_1_conditions, False)

        ' Relay time pairs are sent minutes first, then hours. The load blocks further down send
        ' hours first. Each time byte goes through integer_in_ein_byte_function, so a value of 256
        ' or more is sent as 0.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_time_1_on_minutes)
        ' For relay 1, time 1 on minutes land at 9 and on hours at 10 (8 + 2). Example: 06:30
        ' sends 30 at index 9 and 6 at index 10.
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_time_1_on_hours)
        ' No test keeps minutes below 60 or hours below 24. Only the 256 cut in
        ' integer_in_ein_byte_function applies, so 75 minutes is sent as 75.
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_time_1_off_minutes)
        ' Time 1 occupies 9 to 12: on minutes, on hours, off minutes, off hours. Time 2 repeats
        ' the same four-byte order at 13 to 16.
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_time_1_off_hours)
        ' Time 2 starts at index 13 (8 + 5). The two timer pairs are written whatever the mode
        ' string in relaise_1_conditions says, so a voltage-controlled relay still carries its
        ' time bytes.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_time_2_on_minutes)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_time_2_on_hours)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_time_2_off_minutes)
        ' Index 16 (8 + 8) is the last time byte of relay 1. The first voltage byte follows at 17.
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_time_2_off_hours)

        ' Voltage on goes at j + 9 and j + 10, voltage off at j + 11 and j + 12, low byte first in
        ' both.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_1_battery_voltage_on)
        ' Relay 1 voltage on uses 17 and 18 (8 + 9, 8 + 10). A value whose high part is 0 still
        ' writes 0 at 18, so that index is always overwritten.
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_1_battery_voltage_on)
        ' Voltage off starts at 19 (8 + 11). The on and off thresholds are written in that order,
        ' and no test compares one against the other.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_1_battery_voltage_off)
        ' Index 20 holds the high byte of voltage off. Only the SOC pair follows in this block.
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_1_battery_voltage_off)

        ' The SOC thresholds are one byte each, so only 0 to 255 pass unchanged.
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_battery_SOC_on)
        ' Index 22 (8 + 14) closes relay 1, and relay 2 begins at 23. Example: an off SOC of 100
        ' goes out as 100, while 300 goes out as 0.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_1_battery_SOC_off)

        'relais 2 settings
        j = 23
        ' Relay 2 occupies 23 to 37. 23 + 15 = 38 is where relay 3 starts, so the blocks adjoin
        ' with no gap.
        bytes_sending_settings(j + 0) = relay_conditions(settings_of_the_mcu.relaise_2_conditions, False)

        ' Relay 2 time 1 on minutes are at 24 (23 + 1). These offsets match relay 1 exactly, so
        ' the two blocks differ only in their start.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_time_1_on_minutes)
        ' Index 25 holds relay 2's time 1 on hours. Example: 18:05 puts 5 at 24 and 18 at 25.
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_time_1_on_hours)
        ' Time 1 off minutes go to index 26.
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_time_1_off_minutes)
        ' Time 1 off hours go to index 27, closing relay 2's first timer pair.
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_time_1_off_hours)
        ' Time 2 on minutes go to index 28 (23 + 5).
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_time_2_on_minutes)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_time_2_on_hours)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_time_2_off_minutes)
        ' Index 31 (23 + 8) is the last time byte of relay 2.
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_time_2_off_hours)

        ' Relay 2 voltage on is split over 32 and 33.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_2_battery_voltage_on)
        ' The high byte of relay 2 voltage on is at 33.
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_2_battery_voltage_on)
        ' Relay 2 voltage off starts at 34 (23 + 11).
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_2_battery_voltage_off)
        ' Index 35 holds the high byte of relay 2 voltage off.
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_2_battery_voltage_off)

        ' Relay 2 on SOC is at 36. Any value from 256 upward goes out as 0, not clipped to 255.
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_battery_SOC_on)
        ' Index 37 (23 + 14) closes relay 2, one below relay 3's start at 38.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_2_battery_SOC_off)

        'relaise 3 settings
        j = 38
        ' Relay 3 occupies 38 to 52.
        bytes_sending_settings(j + 0) = relay_conditions(settings_of_the_mcu.relaise_3_conditions, False)

        ' Relay 3 time 1 on minutes are at 39 (38 + 1), with hours at 40.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_time_1_on_minutes)
        ' Example: 07:45 as time 1 on sends 45 at 39 and 7 at 40.
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_time_1_on_hours)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_time_1_off_minutes)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_time_1_off_hours)
        ' Relay 3 time 2 starts at index 43 (38 + 5).
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_time_2_on_minutes)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_time_2_on_hours)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_time_2_off_minutes)
        ' Index 46 (38 + 8) is relay 3's last time byte.
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_time_2_off_hours)

        ' Relay 3 voltage on is split over 47 and 48.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_3_battery_voltage_on)
        ' The high byte of relay 3 voltage on is at 48.
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_3_battery_voltage_on)
        ' Relay 3 voltage off starts at 49 (38 + 11).
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_3_battery_voltage_off)
        ' Index 50 holds the high byte of relay 3 voltage off.
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_3_battery_voltage_off)

        ' Relay 3 on SOC is at 51.
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_battery_SOC_on)
        ' Index 52 (38 + 14) closes relay 3, and relay 4 begins at 53.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_3_battery_SOC_off)

        'relaise 4 settings
        j = 53
        ' Relay 4 occupies 53 to 67.
        bytes_sending_settings(j + 0) = relay_conditions(settings_of_the_mcu.relaise_4_conditions, False)

        ' Relay 4 time 1 on minutes are at 54 (53 + 1), with hours at 55.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_time_1_on_minutes)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_time_1_on_hours)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_time_1_off_minutes)
        ' Index 57 (53 + 4) holds the hours of relay 4's first off time.
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_time_1_off_hours)
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_time_2_on_minutes)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_time_2_on_hours)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_time_2_off_minutes)
        ' Index 61 (53 + 8) is relay 4's last time byte.
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_time_2_off_hours)

        ' Relay 4 voltage on is split over 62 and 63.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_4_battery_voltage_on)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_4_battery_voltage_on)
        ' Relay 4 voltage off starts at 64 (53 + 11).
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_4_battery_voltage_off)
        ' Index 65 holds the high byte of relay 4 voltage off.
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_4_battery_voltage_off)

        ' Relay 4 on SOC is at 66.
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_battery_SOC_on)
        ' Index 67 (53 + 14) closes relay 4, and relay 5 begins at 68.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_4_battery_SOC_off)

        'relaise 5 settings
        j = 68
        ' Relay 5 occupies 68 to 82. The next write is at 83.
        bytes_sending_settings(j + 0) = relay_conditions(settings_of_the_mcu.relaise_5_conditions, False)

        ' Relay 5 time 1 on minutes are at 69 (68 + 1). Relay 5 is the last relay block in this
        ' layout; the parallel MPS bytes follow at 83.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_time_1_on_minutes)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_time_1_on_hours)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_time_1_off_minutes)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_time_1_off_hours)
        ' Relay 5 time 2 starts at index 73 (68 + 5).
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_time_2_on_minutes)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_time_2_on_hours)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_time_2_off_minutes)
        ' Index 76 (68 + 8) is relay 5's last time byte.
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_time_2_off_hours)

        ' Relay 5 voltage on is split over 77 and 78.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_5_battery_voltage_on)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_5_battery_voltage_on)
        ' Relay 5 voltage off starts at 79 (68 + 11).
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_of_the_mcu.relaise_5_battery_voltage_off)
        ' Index 80 holds the high byte of relay 5 voltage off.
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_of_the_mcu.relaise_5_battery_voltage_off)

        ' Relay 5 on SOC is at 81.
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_battery_SOC_on)
        ' Index 82 (68 + 14) is the last relay byte of this layout. In all, the five 15-byte
        ' blocks cover 8 to 82, which is 75 bytes.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_of_the_mcu.relaise_5_battery_SOC_off)

        'parallel MPS
        j = 83
        ' The parallel MPS fields occupy 83 to 86: the count, then three addresses, one byte each.
        ' Indices 87 to 116 are not written by this function.
        bytes_sending_settings(j + 0) = integer_in_ein_byte_function(settings_of_the_mcu.number_of_parallel_connected_MPS)
        ' The first address goes to index 84. No test ties the count at 83 to the addresses: all
        ' three address bytes are written even when the count is 0 or 1.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_of_the_mcu.adress_parallel_MPS1)
        ' The second address is at 85. It is sent even if the count at 83 is below 2.
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_of_the_mcu.adress_parallel_MPS2)
        ' Index 86 holds the third address, the last written byte before the gap that ends at 116.
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_of_the_mcu.adress_parallel_MPS3)

        'Main charge settings
        j = 117
        ' The charge block runs from 117 to 150 (117 + 33).
        bytes_sending_settings(j + 0) = activ_chargemodes_function(settings_of_the_mcu.Boostmode_active, settings_of_the_mcu.Equalmode_active, settings_of_the_mcu.Maincharge_mode_active)

        ' Float voltage goes into 118 and 119 and float activation voltage into 120 and 121.
        bytes_sending_settings(j + 1) = lowbyte_voltage_current_function(settings_of_the_mcu.Float_voltage)
        ' Index 119 holds the high byte of the float voltage. The charge block follows the same
        ' low-then-high rule as the relay blocks.
        bytes_sending_settings(j + 2) = highbyte1_voltage_current_function(settings_of_the_mcu.Float_voltage)
        ' Float activation voltage starts at 120 (117 + 3).
        bytes_sending_settings(j + 3) = lowbyte_voltage_current_function(settings_of_the_mcu.Float_activation_voltage)
        ' Index 121 holds the high byte of the float activation voltage.
        bytes_sending_settings(j + 4) = highbyte1_voltage_current_function(settings_of_the_mcu.Float_activation_voltage)
        ' The float period in minutes is two bytes, at 122 and 123, so it is not limited to 255
        ' the way the one-byte time fields are.
        bytes_sending_settings(j + 5) = lowbyte_integer_function(settings_of_the_mcu.Float_time_periode_minutes)
        ' Index 123 is the high byte of the float period. Example: 600 minutes would go out as 0
        ' through the one-byte helper, but here its high part reaches index 123.
        bytes_sending_settings(j + 6) = highbyte1_integer_function(settings_of_the_mcu.Float_time_periode_minutes)

        ' Boost voltage goes into 124 and 125 and boost activation voltage into 126 and 127.
        bytes_sending_settings(j + 7) = lowbyte_voltage_current_function(settings_of_the_mcu.Boost_voltage)
        ' Index 125 holds the high byte of the boost voltage.
        bytes_sending_settings(j + 8) = highbyte1_voltage_current_function(settings_of_the_mcu.Boost_voltage)
        ' Boost activation voltage starts at 126 (117 + 9).
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_of_the_mcu.Boost_activation_voltage)
        ' Index 127 holds the high byte of the boost activation voltage.
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_of_the_mcu.Boost_activation_voltage)
        ' The boost period goes into 128 and 129 and the daily boost period in minutes into 130
        ' and 131.
        bytes_sending_settings(j + 11) = lowbyte_integer_function(settings_of_the_mcu.Boost_time_periode)
        ' Boost_time_periode goes through the same two-byte integer helpers as the minute fields,
        ' and no scaling is applied to it here.
        bytes_sending_settings(j + 12) = highbyte1_integer_function(settings_of_the_mcu.Boost_time_periode)
        ' The daily boost period starts at 130 (117 + 13).
        bytes_sending_settings(j + 13) = lowbyte_integer_function(settings_of_the_mcu.Boost_daily_time_periode_minutes)
        ' Index 131 holds the high byte of the daily boost period.
        bytes_sending_settings(j + 14) = highbyte1_integer_function(settings_of_the_mcu.Boost_daily_time_periode_minutes)

        ' Equal voltage goes into 132 and 133, equal activation voltage into 134 and 135, and the
        ' equal period into 136 and 137.
        bytes_sending_settings(j + 15) = lowbyte_voltage_current_function(settings_of_the_mcu.Equal_voltage)
        ' Index 133 holds the high byte of the equal voltage.
        bytes_sending_settings(j + 16) = highbyte1_voltage_current_function(settings_of_the_mcu.Equal_voltage)
        ' Equal activation voltage starts at 134 (117 + 17).
        bytes_sending_settings(j + 17) = lowbyte_voltage_current_function(settings_of_the_mcu.Equal_activation_voltage)
        ' Index 135 holds the high byte of the equal activation voltage.
        bytes_sending_settings(j + 18) = highbyte1_voltage_current_function(settings_of_the_mcu.Equal_activation_voltage)
        ' The equal period in minutes starts at 136 (117 + 19).
        bytes_sending_settings(j + 19) = lowbyte_integer_function(settings_of_the_mcu.Equal_time_periode_minutes)
        ' Index 137 holds the high byte of the equal period.
        bytes_sending_settings(j + 20) = highbyte1_integer_function(settings_of_the_mcu.Equal_time_periode_minutes)

        ' Main charge voltage goes into 138 and 139.
        bytes_sending_settings(j + 21) = lowbyte_voltage_current_function(settings_of_the_mcu.Maincharge_voltage)
        ' Index 139 holds the high byte of the main charge voltage. The day interval follows as a
        ' single byte.
        bytes_sending_settings(j + 22) = highbyte1_voltage_current_function(settings_of_the_mcu.Maincharge_voltage)
        ' The day interval is a single byte at 140, so 256 days or more is sent as 0. The main
        ' charge period follows at 141 and 142.
        bytes_sending_settings(j + 23) = integer_in_ein_byte_function(settings_of_the_mcu.Maincharge_day_intervall)
        ' The main charge period starts at 141 (117 + 24). It directly follows the one-byte day
        ' interval, so the two-byte fields in this block do not start on even indices.
        bytes_sending_settings(j + 24) = lowbyte_integer_function(settings_of_the_mcu.Maincharge_time_periode_minutes)
        ' Index 142 holds the high byte of the main charge period.
        bytes_sending_settings(j + 25) = highbyte1_integer_function(settings_of_the_mcu.Maincharge_time_periode_minutes)

        ' Only the low byte of the temperature compensation is written, at 143 (117 + 26). Entries
        ' 8 to 15 from Binaerzahl_Bits are dropped for this field, and no high byte follows it, so
        ' 144 is the next field.
        bytes_sending_settings(j + 26) = lowbyte_integer_function(settings_of_the_mcu.Temperature_compensation_mV_per_T)

        'Battery PWM switching
        bytes_sending_settings(j + 27) = Bank_PWM_function(settings_of_the_mcu.PWM_or_Bank_Switching)                         'Battery Switching/PWM option
        ' The bank-switching high level goes into 145 and 146 and the low level into 147 and 148.
        bytes_sending_settings(j + 28) = lowbyte_voltage_current_function(settings_of_the_mcu.Bank_Switching_high_level)      'Bankswitching high level
        ' Index 146 holds the high byte of the bank-switching high level.
        bytes_sending_settings(j + 29) = highbyte1_voltage_current_function(settings_of_the_mcu.Bank_Switching_high_level)
        ' The bank-switching low level starts at 147 (117 + 30). No test keeps it below the high
        ' level.
        bytes_sending_settings(j + 30) = lowbyte_voltage_current_function(settings_of_the_mcu.Bank_Switching_low_level)       'Bankswitching low level
        ' Index 148 holds the high byte of the low level. The one-byte minimum off time follows at
        ' 149.
        bytes_sending_settings(j + 31) = highbyte1_voltage_current_function(settings_of_the_mcu.Bank_Switching_low_level)
        ' The minimum off time is one byte at 149, so 256 or more is sent as 0.
        bytes_sending_settings(j + 32) = integer_in_ein_byte_function(settings_of_the_mcu.Bank_Switching_min_off_time)
        ' Index 150 is the last byte of the charge block. Indices 151 to 180 are not written, and
        ' the load slots start at 181.
        bytes_sending_settings(j + 33) = mcu_setting_bits(settings_of_the_mcu.System_voltage, settings_of_the_mcu.battery_type)

        'mps 0 load
        j = 181 'Load settings
        ' The load slots are 25 apart, starting at 181 (load n starts at 181 + 25 * n), but only
        ' 15 bytes of each slot are written. Load 0 uses 181 to 195, and 196 to 205 are left
        ' untouched. All sixteen slots use the same 15-byte order: condition bits, eight time
        ' bytes, two 16-bit voltages, then on and off SOC.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_00.manual_on_off, settings_mps_load_00.soc_voltage_controlled, _
                                                           settings_mps_load_00.timer1_active, settings_mps_load_00.timer2_active)

        ' Load time pairs are sent hours first, then minutes, which is the reverse of the relay
        ' blocks above. Offsets 1 to 4 are timer 1 on and off, and offsets 5 to 8 are timer 2 on
        ' and off.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_00.on_time1_hours)
        ' Load 0 on time 1 minutes are at 183. Example: 22:15 sends 22 at 182 and 15 at 183, the
        ' reverse of the relay blocks.
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_00.on_time1_minutes)
        ' Load 0 off time 1 hours are at 184. The timer bytes are written whether or not
        ' timer1_active is set; that flag only changes bit 2 of the condition byte.
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_00.off_time1_hours)
        ' Index 185 holds load 0 off time 1 minutes.
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_00.off_time1_minutes)
        ' Timer 2 of load 0 starts at 186 (181 + 5) with its on hours.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_00.on_time2_hours)
        ' Index 187 holds load 0 on time 2 minutes.
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_00.on_time2_minutes)
        ' Index 188 holds load 0 off time 2 hours.
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_00.off_time2_hours)
        ' Index 189 (181 + 8) is load 0's last time byte.
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_00.off_time2_minutes)
        ' Load battery voltage on goes at +9 and +10, voltage off at +11 and +12, low byte first
        ' in both.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_00.on_Battery_voltage)
        ' Index 191 holds the high byte of load 0's on voltage, whose low byte is at 190. The
        ' voltages are written whatever soc_voltage_controlled says.
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_00.on_Battery_voltage)
        ' Load 0 voltage off starts at 192 (181 + 11).
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_00.off_Battery_voltage)
        ' Index 193 holds the high byte of load 0 voltage off.
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_00.off_Battery_voltage)
        ' On SOC is at +13 and off SOC at +14, one byte each.
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_00.on_SOC)
        ' Index 195 (181 + 14) is load 0's last written byte. On SOC sits at 194, and the gap runs
        ' from 196 up to load 1 at 206.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_00.off_SOC)

        'mps 1 load
        j = 206 'Load settings
        ' Load 1 occupies 206 to 220. Indices 221 to 230 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_01.manual_on_off, settings_mps_load_01.soc_voltage_controlled, _
                                                           settings_mps_load_01.timer1_active, settings_mps_load_01.timer2_active)
        ' Load 1 on time 1 hours are at 207 (206 + 1). Every load block has the same internal
        ' offsets as load 0, so only the start moves by 25.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_01.on_time1_hours)
        ' Index 208 holds load 1 on time 1 minutes.
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_01.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_01.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_01.off_time1_minutes)
        ' Load 1 timer 2 starts at 211 (206 + 5).
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_01.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_01.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_01.off_time2_hours)
        ' Index 214 (206 + 8) is load 1's last time byte.
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_01.off_time2_minutes)
        ' Load 1 on voltage is split over 215 and 216.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_01.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_01.on_Battery_voltage)
        ' Load 1 off voltage starts at 217 (206 + 11).
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_01.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_01.off_Battery_voltage)
        ' Load 1 on SOC is at 219.
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_01.on_SOC)
        ' Index 220 closes load 1. It is followed by ten untouched bytes.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_01.off_SOC)

        'mps load two
        j = 231 'Load settings
        ' Load 2 occupies 231 to 245. Indices 246 to 255 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_02.manual_on_off, settings_mps_load_02.soc_voltage_controlled, _
                                                           settings_mps_load_02.timer1_active, settings_mps_load_02.timer2_active)
        ' Load 2 on time 1 hours are at 232 (231 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_02.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_02.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_02.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_02.off_time1_minutes)
        ' Load 2 timer 2 starts at 236 (231 + 5).
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_02.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_02.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_02.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_02.off_time2_minutes)
        ' Load 2 on voltage is split over 240 and 241.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_02.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_02.on_Battery_voltage)
        ' Load 2 off voltage starts at 242 (231 + 11).
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_02.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_02.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_02.on_SOC)
        ' Index 245 (231 + 14) closes load 2.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_02.off_SOC)

        'mps load3
        j = 256 'Load settings
        ' Load 3 occupies 256 to 270. Indices 271 to 280 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_03.manual_on_off, settings_mps_load_03.soc_voltage_controlled, _
                                                           settings_mps_load_03.timer1_active, settings_mps_load_03.timer2_active)
        ' Load 3 on time 1 hours are at 257 (256 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_03.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_03.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_03.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_03.off_time1_minutes)
        ' Load 3 timer 2 starts at 261.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_03.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_03.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_03.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_03.off_time2_minutes)
        ' Load 3 on voltage is split over 265 and 266.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_03.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_03.on_Battery_voltage)
        ' Load 3 off voltage starts at 267.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_03.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_03.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_03.on_SOC)
        ' Index 270 (256 + 14) closes load 3.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_03.off_SOC)

        'mps load4
        j = 281 'Load settings
        ' Load 4 occupies 281 to 295. Indices 296 to 305 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_04.manual_on_off, settings_mps_load_04.soc_voltage_controlled, _
                                                           settings_mps_load_04.timer1_active, settings_mps_load_04.timer2_active)
        ' Load 4 on time 1 hours are at 282 (281 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_04.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_04.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_04.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_04.off_time1_minutes)
        ' Load 4 timer 2 starts at 286.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_04.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_04.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_04.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_04.off_time2_minutes)
        ' Load 4 on voltage is split over 290 and 291.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_04.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_04.on_Battery_voltage)
        ' Load 4 off voltage starts at 292.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_04.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_04.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_04.on_SOC)
        ' Index 295 (281 + 14) closes load 4.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_04.off_SOC)

        'mps load5
        j = 306 'Load settings
        ' Load 5 occupies 306 to 320. Indices 321 to 330 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_05.manual_on_off, settings_mps_load_05.soc_voltage_controlled, _
                                                           settings_mps_load_05.timer1_active, settings_mps_load_05.timer2_active)
        ' Load 5 on time 1 hours are at 307 (306 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_05.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_05.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_05.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_05.off_time1_minutes)
        ' Load 5 timer 2 starts at 311.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_05.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_05.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_05.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_05.off_time2_minutes)
        ' Load 5 on voltage is split over 315 and 316.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_05.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_05.on_Battery_voltage)
        ' Load 5 off voltage starts at 317.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_05.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_05.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_05.on_SOC)
        ' Index 320 (306 + 14) closes load 5.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_05.off_SOC)

        'mps load6
        j = 331 'Load settings
        ' Load 6 occupies 331 to 345. Indices 346 to 355 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_06.manual_on_off, settings_mps_load_06.soc_voltage_controlled, _
                                                           settings_mps_load_06.timer1_active, settings_mps_load_06.timer2_active)
        ' Load 6 on time 1 hours are at 332 (331 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_06.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_06.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_06.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_06.off_time1_minutes)
        ' Load 6 timer 2 starts at 336.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_06.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_06.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_06.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_06.off_time2_minutes)
        ' Load 6 on voltage is split over 340 and 341.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_06.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_06.on_Battery_voltage)
        ' Load 6 off voltage starts at 342.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_06.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_06.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_06.on_SOC)
        ' Index 345 (331 + 14) closes load 6.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_06.off_SOC)

        'mps load7
        j = 356 'Load settings
        ' Load 7 occupies 356 to 370. Indices 371 to 380 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_07.manual_on_off, settings_mps_load_07.soc_voltage_controlled, _
                                                           settings_mps_load_07.timer1_active, settings_mps_load_07.timer2_active)
        ' Load 7 on time 1 hours are at 357 (356 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_07.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_07.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_07.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_07.off_time1_minutes)
        ' Load 7 timer 2 starts at 361.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_07.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_07.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_07.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_07.off_time2_minutes)
        ' Load 7 on voltage is split over 365 and 366.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_07.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_07.on_Battery_voltage)
        ' Load 7 off voltage starts at 367.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_07.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_07.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_07.on_SOC)
        ' Index 370 (356 + 14) closes load 7.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_07.off_SOC)

        'mps load8
        j = 381 'Load settings
        ' Load 8 occupies 381 to 395. Indices 396 to 405 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_08.manual_on_off, settings_mps_load_08.soc_voltage_controlled, _
                                                           settings_mps_load_08.timer1_active, settings_mps_load_08.timer2_active)
        ' Load 8 on time 1 hours are at 382 (381 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_08.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_08.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_08.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_08.off_time1_minutes)
        ' Load 8 timer 2 starts at 386.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_08.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_08.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_08.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_08.off_time2_minutes)
        ' Load 8 on voltage is split over 390 and 391.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_08.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_08.on_Battery_voltage)
        ' Load 8 off voltage starts at 392.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_08.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_08.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_08.on_SOC)
        ' Index 395 (381 + 14) closes load 8.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_08.off_SOC)

        'mps load 09
        j = 406 'Load settings
        ' Load 9 occupies 406 to 420. Indices 421 to 430 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_09.manual_on_off, settings_mps_load_09.soc_voltage_controlled, _
                                                           settings_mps_load_09.timer1_active, settings_mps_load_09.timer2_active)
        ' Load 9 on time 1 hours are at 407 (406 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_09.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_09.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_09.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_09.off_time1_minutes)
        ' Load 9 timer 2 starts at 411.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_09.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_09.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_09.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_09.off_time2_minutes)
        ' Load 9 on voltage is split over 415 and 416.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_09.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_09.on_Battery_voltage)
        ' Load 9 off voltage starts at 417.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_09.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_09.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_09.on_SOC)
        ' Index 420 (406 + 14) closes load 9.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_09.off_SOC)

        'mps load 10
        j = 431 'Load settings
        ' Load 10 occupies 431 to 445. Indices 446 to 455 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_10.manual_on_off, settings_mps_load_10.soc_voltage_controlled, _
                                                           settings_mps_load_10.timer1_active, settings_mps_load_10.timer2_active)
        ' Load 10 on time 1 hours are at 432 (431 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_10.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_10.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_10.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_10.off_time1_minutes)
        ' Load 10 timer 2 starts at 436.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_10.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_10.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_10.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_10.off_time2_minutes)
        ' Load 10 on voltage is split over 440 and 441.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_10.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_10.on_Battery_voltage)
        ' Load 10 off voltage starts at 442.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_10.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_10.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_10.on_SOC)
        ' Index 445 (431 + 14) closes load 10.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_10.off_SOC)

        'mps load 11
        j = 456 'Load settings
        ' Load 11 occupies 456 to 470. Indices 471 to 480 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_11.manual_on_off, settings_mps_load_11.soc_voltage_controlled, _
                                                           settings_mps_load_11.timer1_active, settings_mps_load_11.timer2_active)
        ' Load 11 on time 1 hours are at 457 (456 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_11.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_11.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_11.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_11.off_time1_minutes)
        ' Load 11 timer 2 starts at 461.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_11.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_11.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_11.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_11.off_time2_minutes)
        ' Load 11 on voltage is split over 465 and 466.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_11.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_11.on_Battery_voltage)
        ' Load 11 off voltage starts at 467.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_11.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_11.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_11.on_SOC)
        ' Index 470 (456 + 14) closes load 11.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_11.off_SOC)

        'mps load 12
        j = 481 'Load settings
        ' Load 12 occupies 481 to 495. Indices 496 to 505 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_12.manual_on_off, settings_mps_load_12.soc_voltage_controlled, _
                                                           settings_mps_load_12.timer1_active, settings_mps_load_12.timer2_active)
        ' Load 12 on time 1 hours are at 482 (481 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_12.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_12.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_12.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_12.off_time1_minutes)
        ' Load 12 timer 2 starts at 486.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_12.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_12.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_12.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_12.off_time2_minutes)
        ' Load 12 on voltage is split over 490 and 491.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_12.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_12.on_Battery_voltage)
        ' Load 12 off voltage starts at 492.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_12.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_12.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_12.on_SOC)
        ' Index 495 (481 + 14) closes load 12.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_12.off_SOC)

        'mps load 13
        j = 506 'Load settings
        ' Load 13 occupies 506 to 520. Indices 521 to 530 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_13.manual_on_off, settings_mps_load_13.soc_voltage_controlled, _
                                                           settings_mps_load_13.timer1_active, settings_mps_load_13.timer2_active)
        ' Load 13 on time 1 hours are at 507 (506 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_13.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_13.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_13.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_13.off_time1_minutes)
        ' Load 13 timer 2 starts at 511.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_13.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_13.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_13.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_13.off_time2_minutes)
        ' Load 13 on voltage is split over 515 and 516.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_13.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_13.on_Battery_voltage)
        ' Load 13 off voltage starts at 517.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_13.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_13.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_13.on_SOC)
        ' Index 520 (506 + 14) closes load 13.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_13.off_SOC)

        'mps load 14
        j = 531 'Load settings
        ' Load 14 occupies 531 to 545. Indices 546 to 555 are not written.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_14.manual_on_off, settings_mps_load_14.soc_voltage_controlled, _
                                                           settings_mps_load_14.timer1_active, settings_mps_load_14.timer2_active)
        ' Load 14 on time 1 hours are at 532 (531 + 1).
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_14.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_14.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_14.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_14.off_time1_minutes)
        ' Load 14 timer 2 starts at 536.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_14.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_14.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_14.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_14.off_time2_minutes)
        ' Load 14 on voltage is split over 540 and 541.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_14.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_14.on_Battery_voltage)
        ' Load 14 off voltage starts at 542.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_14.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_14.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_14.on_SOC)
        ' Index 545 (531 + 14) closes load 14.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_14.off_SOC)

        'mps_load 15
        j = 556 'Load settings
        ' Load 15 occupies 556 to 570. Index 570 is the highest index either layout writes.
        bytes_sending_settings(j + 0) = MPS_load_conditions(settings_mps_load_15.manual_on_off, settings_mps_load_15.soc_voltage_controlled, _
                                                           settings_mps_load_15.timer1_active, settings_mps_load_15.timer2_active)
        ' Load 15 on time 1 hours are at 557 (556 + 1). The start checks out as 181 + 25 * 15 =
        ' 556.
        bytes_sending_settings(j + 1) = integer_in_ein_byte_function(settings_mps_load_15.on_time1_hours)
        bytes_sending_settings(j + 2) = integer_in_ein_byte_function(settings_mps_load_15.on_time1_minutes)
        bytes_sending_settings(j + 3) = integer_in_ein_byte_function(settings_mps_load_15.off_time1_hours)
        bytes_sending_settings(j + 4) = integer_in_ein_byte_function(settings_mps_load_15.off_time1_minutes)
        ' Load 15 timer 2 starts at 561.
        bytes_sending_settings(j + 5) = integer_in_ein_byte_function(settings_mps_load_15.on_time2_hours)
        bytes_sending_settings(j + 6) = integer_in_ein_byte_function(settings_mps_load_15.on_time2_minutes)
        bytes_sending_settings(j + 7) = integer_in_ein_byte_function(settings_mps_load_15.off_time2_hours)
        bytes_sending_settings(j + 8) = integer_in_ein_byte_function(settings_mps_load_15.off_time2_minutes)
        ' Load 15 on voltage is split over 565 and 566.
        bytes_sending_settings(j + 9) = lowbyte_voltage_current_function(settings_mps_load_15.on_Battery_voltage)
        bytes_sending_settings(j + 10) = highbyte1_voltage_current_function(settings_mps_load_15.on_Battery_voltage)
        ' Load 15 off voltage starts at 567.
        bytes_sending_settings(j + 11) = lowbyte_voltage_current_function(settings_mps_load_15.off_Battery_voltage)
        bytes_sending_settings(j + 12) = highbyte1_voltage_current_function(settings_mps_load_15.off_Battery_voltage)
        bytes_sending_settings(j + 13) = integer_in_ein_byte_function(settings_mps_load_15.on_SOC)
        ' This is the write to index 570. With an array of upper bound 569, every earlier byte is
        ' already filled when this line raises IndexOutOfRangeException.
        bytes_sending_settings(j + 14) = integer_in_ein_byte_function(settings_mps_load_15.off_SOC)

    End Function
    ''' <summary>
    '''
    ''' Umrechnung der struktur in die einzelnen bytes
    ''' </summary>
    ''' <param name="settings_relay_of_the_mcu">Klasse übergabe</param>
    ''' <param name="bytes_sending_relay_settings">array bytes</param>

    Public Function mcu_structure_in_setting_relay_sending_bytes(ByVal settings_relay_of_the_mcu As Variablen_Strukturen.SETTINGS_RELAY_MCU, _
                                                           ByRef bytes_sending_relay_settings() As Byte)

        'relaise 1 settings
        Dim j As Integer = 0
        ' Fills bytes_sending_relay_settings in place with five relay blocks spaced 37 apart, at
        ' 0, 37, 74, 111 and 148. In each block, offsets 0 to 29 are written except 26. Offsets 30
        ' to 36 are never written. The last write is at 148 + 29 = 177, so the array needs an
        ' upper bound of at least 177. Per-block layout:
        bytes_sending_relay_settings(j + 0) = relay_conditions(settings_relay_of_the_mcu.relaise_1_conditions, settings_relay_of_the_mcu.relaise_1_exercisemode)

        ' As in the main layout, each time is minutes first, one byte each, and 256 or more is
        ' sent as 0.
        bytes_sending_relay_settings(j + 1) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_time_1_on_minutes)
        ' Here j is 0, so each offset is also the absolute index, and relay 1's time 1 on hours
        ' are at 2. Offsets 0 to 14 have the same order as the 15-byte relay blocks of the other
        ' layout.
        bytes_sending_relay_settings(j + 2) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_time_1_on_hours)
        ' Index 3 holds relay 1 time 1 off minutes. No test checks that the off time comes after
        ' the on time.
        bytes_sending_relay_settings(j + 3) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_time_1_off_minutes)
        bytes_sending_relay_settings(j + 4) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_time_1_off_hours)
        ' Relay 1 time 2 starts at index 5.
        bytes_sending_relay_settings(j + 5) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_time_2_on_minutes)
        bytes_sending_relay_settings(j + 6) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_time_2_on_hours)
        bytes_sending_relay_settings(j + 7) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_time_2_off_minutes)
        ' Index 8 is relay 1's last time byte in this layout.
        bytes_sending_relay_settings(j + 8) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_time_2_off_hours)

        ' The on and off voltages are at offsets 9 to 12, low byte first, at the same offsets as
        ' in the 15-byte relay blocks of the main layout.
        bytes_sending_relay_settings(j + 9) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_1_battery_voltage_on)
        ' Index 10 holds the high byte of relay 1 voltage on.
        bytes_sending_relay_settings(j + 10) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_1_battery_voltage_on)
        bytes_sending_relay_settings(j + 11) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_1_battery_voltage_off)
        ' Index 12 holds the high byte of relay 1 voltage off.
        bytes_sending_relay_settings(j + 12) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_1_battery_voltage_off)

        ' Relay 1 on SOC is at 13. Offsets 13 and 14 are the last that match the other layout;
        ' offsets 15 onward exist only in this one.
        bytes_sending_relay_settings(j + 13) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_battery_SOC_on)
        ' Index 14 holds relay 1 off SOC.
        bytes_sending_relay_settings(j + 14) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_battery_SOC_off)

        ' The event voltage is 16 bits, at offsets 15 and 16, low byte first.
        bytes_sending_relay_settings(j + 15) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_1_battery_voltage_event_controller)
        ' Index 16 holds the high byte of relay 1's event voltage.
        bytes_sending_relay_settings(j + 16) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_1_battery_voltage_event_controller)

        ' The event SOC is one byte at offset 17.
        bytes_sending_relay_settings(j + 17) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_battery_SOC_event_controller)
        ' The event temperature is one byte at offset 18. Only 0 to 255 pass unchanged, and 256 or
        ' more becomes 0.
        bytes_sending_relay_settings(j + 18) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_battery_temperature_event_controller)

        '19
        bytes_sending_relay_settings(j + 19) = booleanstruc_in_relaysetting(False, False, False, False, _
                                                                            False, False, _
                                                                           settings_relay_of_the_mcu.relaise_1_Reset_only_after_Resetcommand, _
                                                                           settings_relay_of_the_mcu.relaise_1_Relay_normally_active)
        '20
        bytes_sending_relay_settings(j + 20) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_1_event_MCU_devices_lost, _
                                                                          settings_relay_of_the_mcu.relaise_1_event_MCU_power_up, _
                                                                          settings_relay_of_the_mcu.relaise_1_event_MCU_bus_problem, _
                                                                          settings_relay_of_the_mcu.relaise_1_event_MCU_battery_overvoltage, _
                                                                          False, _
                                                                          False, _
                                                                          False, _
                                                                          False)
        '21
        bytes_sending_relay_settings(j + 21) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_1_event_MCU_intern_Temp_lower_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_1_event_MCU_intern_Temp_higher_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_1_event_MCU_Bat_voltage_lower_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_1_event_MCU_Bat_voltage_higher_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_1_event_MCU_SOC_lower_SOC_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_1_event_MCU_SOC_higher_SOC_event_value, _
                                                                            False, _
                                                                            False)
        '22
        bytes_sending_relay_settings(j + 22) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_1_event_MPS_Load_switch_off, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_HVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_LVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_EVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_I_nominal_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_temperature_90_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_bat_measurement_diff_to_MCU, _
                                                                        False)

        '23
        bytes_sending_relay_settings(j + 23) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_1_event_MPS_charger_night, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_off_on, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_overcurrent, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_overtemperature, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_endofcharge_reached, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_bad_battery, _
                                                                        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_bat_measurement_diff_to_MCU, _
                                                                        False)
        '24
        bytes_sending_relay_settings(j + 24) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_1_event_MCS_Overflow, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False)

        '25
        bytes_sending_relay_settings(j + 25) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_1_event_MPPT_not_charging, _
                                                                           settings_relay_of_the_mcu.relaise_1_event_MPPT_not_mpp_tracking, _
                                                                           settings_relay_of_the_mcu.relaise_1_event_MPPT_range_scanning, _
                                                                           settings_relay_of_the_mcu.relaise_1_event_MPPT_too_high_bat_volt, _
                                                                           settings_relay_of_the_mcu.relaise_1_event_MPPT_overcurrent, _
                                                                           settings_relay_of_the_mcu.relaise_1_event_MPPT_high_solarvoltage, _
                                                                           settings_relay_of_the_mcu.relaise_1_event_MPPT_high_intern_temp, _
                                                                           settings_relay_of_the_mcu.relaise_1_event_MPPT_over_temp)
        '26 not used
        '27    'excerisemode tag anzahl
        bytes_sending_relay_settings(j + 27) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_excerise_intervall_in_days)
        '28
        bytes_sending_relay_settings(j + 28) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_excerise_periode_in_minutes)
        '29
        bytes_sending_relay_settings(j + 29) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_1_excerise_start_hour)

        '37 relais 2
        j = 37
        ' Relay 2 writes offsets 37 to 66, leaving 63 (offset 26) untouched. Indices 67 to 73 are
        ' never written, and relay 3 starts at 74. The layout matches relay 1, including bit 4 of
        ' the mode byte taken from relaise_2_exercisemode.
        bytes_sending_relay_settings(j + 0) = relay_conditions(settings_relay_of_the_mcu.relaise_2_conditions, settings_relay_of_the_mcu.relaise_2_exercisemode)

        ' Minutes before hours for each time, as in relay 1.
        bytes_sending_relay_settings(j + 1) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_time_1_on_minutes)
        ' Relay 2 time 1 on hours are at 39 (37 + 2), and its minutes are at 38.
        bytes_sending_relay_settings(j + 2) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_time_1_on_hours)
        bytes_sending_relay_settings(j + 3) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_time_1_off_minutes)
        bytes_sending_relay_settings(j + 4) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_time_1_off_hours)
        ' Relay 2 time 2 starts at index 42 (37 + 5).
        bytes_sending_relay_settings(j + 5) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_time_2_on_minutes)
        bytes_sending_relay_settings(j + 6) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_time_2_on_hours)
        bytes_sending_relay_settings(j + 7) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_time_2_off_minutes)
        ' Index 45 (37 + 8) is relay 2's last time byte.
        bytes_sending_relay_settings(j + 8) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_time_2_off_hours)

        ' Relay 2 voltage on is split over 46 and 47.
        bytes_sending_relay_settings(j + 9) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_2_battery_voltage_on)
        bytes_sending_relay_settings(j + 10) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_2_battery_voltage_on)
        ' Relay 2 voltage off starts at 48 (37 + 11).
        bytes_sending_relay_settings(j + 11) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_2_battery_voltage_off)
        bytes_sending_relay_settings(j + 12) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_2_battery_voltage_off)

        ' Relay 2 on SOC is at 50.
        bytes_sending_relay_settings(j + 13) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_battery_SOC_on)
        ' Relay 2 off SOC is at 51, just before the event voltage at 52.
        bytes_sending_relay_settings(j + 14) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_battery_SOC_off)

        ' The event voltage is at 52 and 53, low byte first.
        bytes_sending_relay_settings(j + 15) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_2_battery_voltage_event_controller)
        ' Index 53 holds the high byte of relay 2's event voltage.
        bytes_sending_relay_settings(j + 16) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_2_battery_voltage_event_controller)

        ' Relay 2 event SOC is at 54 (37 + 17).
        bytes_sending_relay_settings(j + 17) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_battery_SOC_event_controller)
        ' Relay 2 event temperature is at 55 (37 + 18). A negative temperature value goes through
        ' the same one-byte helper as every other field here.
        bytes_sending_relay_settings(j + 18) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_battery_temperature_event_controller)
        '19
        bytes_sending_relay_settings(j + 19) = booleanstruc_in_relaysetting(False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            settings_relay_of_the_mcu.relaise_2_Reset_only_after_Resetcommand, _
                                                                            settings_relay_of_the_mcu.relaise_2_Relay_normally_active)

        '20
        bytes_sending_relay_settings(j + 20) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_2_event_MCU_devices_lost, _
                                                                          settings_relay_of_the_mcu.relaise_2_event_MCU_power_up, _
                                                                          settings_relay_of_the_mcu.relaise_2_event_MCU_bus_problem, _
                                                                          settings_relay_of_the_mcu.relaise_2_event_MCU_battery_overvoltage, _
                                                                          False, _
                                                                          False, _
                                                                          False, _
                                                                          False)
        '21
        bytes_sending_relay_settings(j + 21) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_2_event_MCU_intern_Temp_lower_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_2_event_MCU_intern_Temp_higher_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_2_event_MCU_Bat_voltage_lower_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_2_event_MCU_Bat_voltage_higher_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_2_event_MCU_SOC_lower_SOC_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_2_event_MCU_SOC_higher_SOC_event_value, _
                                                                           False, _
                                                                           False)
        '22
        bytes_sending_relay_settings(j + 22) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_2_event_MPS_Load_switch_off, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_HVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_LVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_EVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_I_nominal_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_temperature_90_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_bat_measurement_diff_to_MCU, _
                                                                        False)

        '23
        bytes_sending_relay_settings(j + 23) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_2_event_MPS_charger_night, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_off_on, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_overcurrent, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_overtemperature, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_endofcharge_reached, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_bad_battery, _
                                                                        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_bat_measurement_diff_to_MCU, _
                                                                        False)

        '24
        bytes_sending_relay_settings(j + 24) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_2_event_MCS_Overflow, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False)

        '25
        bytes_sending_relay_settings(j + 25) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_2_event_MPPT_not_charging, _
                                                                           settings_relay_of_the_mcu.relaise_2_event_MPPT_not_mpp_tracking, _
                                                                           settings_relay_of_the_mcu.relaise_2_event_MPPT_range_scanning, _
                                                                           settings_relay_of_the_mcu.relaise_2_event_MPPT_too_high_bat_volt, _
                                                                           settings_relay_of_the_mcu.relaise_2_event_MPPT_overcurrent, _
                                                                           settings_relay_of_the_mcu.relaise_2_event_MPPT_high_solarvoltage, _
                                                                           settings_relay_of_the_mcu.relaise_2_event_MPPT_high_intern_temp, _
                                                                           settings_relay_of_the_mcu.relaise_2_event_MPPT_over_temp)
        '26 not used
        '27    'excerisemode tag anzahl
        bytes_sending_relay_settings(j + 27) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_excerise_intervall_in_days)
        '28
        bytes_sending_relay_settings(j + 28) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_excerise_periode_in_minutes)
        '29
        bytes_sending_relay_settings(j + 29) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_2_excerise_start_hour)

        '74   Relay 3
        j = 74
        ' Relay 3 writes offsets 74 to 103, leaving 100 untouched. Indices 104 to 110 are never
        ' written.
        bytes_sending_relay_settings(j + 0) = relay_conditions(settings_relay_of_the_mcu.relaise_3_conditions, settings_relay_of_the_mcu.relaise_3_exercisemode)

        ' Relay 3 time 1 on minutes are at 75 (74 + 1).
        bytes_sending_relay_settings(j + 1) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_time_1_on_minutes)
        bytes_sending_relay_settings(j + 2) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_time_1_on_hours)
        bytes_sending_relay_settings(j + 3) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_time_1_off_minutes)
        bytes_sending_relay_settings(j + 4) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_time_1_off_hours)
        ' Relay 3 time 2 starts at index 79.
        bytes_sending_relay_settings(j + 5) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_time_2_on_minutes)
        bytes_sending_relay_settings(j + 6) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_time_2_on_hours)
        bytes_sending_relay_settings(j + 7) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_time_2_off_minutes)
        ' Index 82 (74 + 8) is relay 3's last time byte.
        bytes_sending_relay_settings(j + 8) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_time_2_off_hours)

        ' Relay 3 voltage on is split over 83 and 84.
        bytes_sending_relay_settings(j + 9) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_3_battery_voltage_on)
        bytes_sending_relay_settings(j + 10) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_3_battery_voltage_on)
        ' Relay 3 voltage off starts at 85.
        bytes_sending_relay_settings(j + 11) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_3_battery_voltage_off)
        bytes_sending_relay_settings(j + 12) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_3_battery_voltage_off)

        ' Relay 3 on SOC is at 87.
        bytes_sending_relay_settings(j + 13) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_battery_SOC_on)
        ' Relay 3 off SOC is at 88.
        bytes_sending_relay_settings(j + 14) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_battery_SOC_off)

        ' The event voltage is at 89 and 90.
        bytes_sending_relay_settings(j + 15) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_3_battery_voltage_event_controller)
        ' Index 90 holds the high byte of relay 3's event voltage.
        bytes_sending_relay_settings(j + 16) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_3_battery_voltage_event_controller)

        ' Relay 3 event SOC is at 91 (74 + 17).
        bytes_sending_relay_settings(j + 17) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_battery_SOC_event_controller)
        ' Relay 3 event temperature is at 92 (74 + 18).
        bytes_sending_relay_settings(j + 18) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_battery_temperature_event_controller)

        '19
        bytes_sending_relay_settings(j + 19) = booleanstruc_in_relaysetting(False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            settings_relay_of_the_mcu.relaise_3_Reset_only_after_Resetcommand, _
                                                                            settings_relay_of_the_mcu.relaise_3_Relay_normally_active)
        '20
        bytes_sending_relay_settings(j + 20) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_3_event_MCU_devices_lost, _
                                                                          settings_relay_of_the_mcu.relaise_3_event_MCU_power_up, _
                                                                          settings_relay_of_the_mcu.relaise_3_event_MCU_bus_problem, _
                                                                          settings_relay_of_the_mcu.relaise_3_event_MCU_battery_overvoltage, _
                                                                          False, _
                                                                          False, _
                                                                          False, _
                                                                          False)
        '21
        bytes_sending_relay_settings(j + 21) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_3_event_MCU_intern_Temp_lower_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_3_event_MCU_intern_Temp_higher_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_3_event_MCU_Bat_voltage_lower_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_3_event_MCU_Bat_voltage_higher_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_3_event_MCU_SOC_lower_SOC_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_3_event_MCU_SOC_higher_SOC_event_value, _
                                                                           False, _
                                                                           False)
        '22
        bytes_sending_relay_settings(j + 22) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_3_event_MPS_Load_switch_off, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_HVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_LVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_EVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_I_nominal_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_temperature_90_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_bat_measurement_diff_to_MCU, _
                                                                        False)

        '23
        bytes_sending_relay_settings(j + 23) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_3_event_MPS_charger_night, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_off_on, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_overcurrent, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_overtemperature, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_endofcharge_reached, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_bad_battery, _
                                                                        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_bat_measurement_diff_to_MCU, _
                                                                        False)

        '24
        bytes_sending_relay_settings(j + 24) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_3_event_MCS_Overflow, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False)

        '25
        bytes_sending_relay_settings(j + 25) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_3_event_MPPT_not_charging, _
                                                                           settings_relay_of_the_mcu.relaise_3_event_MPPT_not_mpp_tracking, _
                                                                           settings_relay_of_the_mcu.relaise_3_event_MPPT_range_scanning, _
                                                                           settings_relay_of_the_mcu.relaise_3_event_MPPT_too_high_bat_volt, _
                                                                           settings_relay_of_the_mcu.relaise_3_event_MPPT_overcurrent, _
                                                                           settings_relay_of_the_mcu.relaise_3_event_MPPT_high_solarvoltage, _
                                                                           settings_relay_of_the_mcu.relaise_3_event_MPPT_high_intern_temp, _
                                                                           settings_relay_of_the_mcu.relaise_3_event_MPPT_over_temp)
        '26 not used
        '27    'excerisemode tag anzahl
        bytes_sending_relay_settings(j + 27) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_excerise_intervall_in_days)
        '28
        bytes_sending_relay_settings(j + 28) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_excerise_periode_in_minutes)
        '29
        bytes_sending_relay_settings(j + 29) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_3_excerise_start_hour)

        '111 Relay 4
        j = 111
        ' Relay 4 writes offsets 111 to 140, leaving 137 untouched. Indices 141 to 147 are never
        ' written.
        bytes_sending_relay_settings(j + 0) = relay_conditions(settings_relay_of_the_mcu.relaise_4_conditions, settings_relay_of_the_mcu.relaise_4_exercisemode)

        ' Relay 4 time 1 on minutes are at 112 (111 + 1).
        bytes_sending_relay_settings(j + 1) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_time_1_on_minutes)
        bytes_sending_relay_settings(j + 2) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_time_1_on_hours)
        bytes_sending_relay_settings(j + 3) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_time_1_off_minutes)
        bytes_sending_relay_settings(j + 4) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_time_1_off_hours)
        ' Relay 4 time 2 starts at index 116.
        bytes_sending_relay_settings(j + 5) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_time_2_on_minutes)
        bytes_sending_relay_settings(j + 6) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_time_2_on_hours)
        bytes_sending_relay_settings(j + 7) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_time_2_off_minutes)
        ' Index 119 (111 + 8) is relay 4's last time byte.
        bytes_sending_relay_settings(j + 8) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_time_2_off_hours)

        ' Relay 4 voltage on is split over 120 and 121.
        bytes_sending_relay_settings(j + 9) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_4_battery_voltage_on)
        bytes_sending_relay_settings(j + 10) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_4_battery_voltage_on)
        ' Relay 4 voltage off starts at 122.
        bytes_sending_relay_settings(j + 11) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_4_battery_voltage_off)
        bytes_sending_relay_settings(j + 12) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_4_battery_voltage_off)

        ' Relay 4 on SOC is at 124.
        bytes_sending_relay_settings(j + 13) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_battery_SOC_on)
        ' Relay 4 off SOC is at 125.
        bytes_sending_relay_settings(j + 14) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_battery_SOC_off)

        ' The event voltage is at 126 and 127.
        bytes_sending_relay_settings(j + 15) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_4_battery_voltage_event_controller)
        ' Index 127 holds the high byte of relay 4's event voltage.
        bytes_sending_relay_settings(j + 16) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_4_battery_voltage_event_controller)

        ' Relay 4 event SOC is at 128 (111 + 17).
        bytes_sending_relay_settings(j + 17) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_battery_SOC_event_controller)
        ' Relay 4 event temperature is at 129 (111 + 18).
        bytes_sending_relay_settings(j + 18) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_battery_temperature_event_controller)

        '19
        bytes_sending_relay_settings(j + 19) = booleanstruc_in_relaysetting(False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            settings_relay_of_the_mcu.relaise_4_Reset_only_after_Resetcommand, _
                                                                            settings_relay_of_the_mcu.relaise_4_Relay_normally_active)
        '20
        bytes_sending_relay_settings(j + 20) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_4_event_MCU_devices_lost, _
                                                                          settings_relay_of_the_mcu.relaise_4_event_MCU_power_up, _
                                                                          settings_relay_of_the_mcu.relaise_4_event_MCU_bus_problem, _
                                                                          settings_relay_of_the_mcu.relaise_4_event_MCU_battery_overvoltage, _
                                                                          False, _
                                                                          False, _
                                                                          False, _
                                                                          False)
        '21
        bytes_sending_relay_settings(j + 21) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_4_event_MCU_intern_Temp_lower_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_4_event_MCU_intern_Temp_higher_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_4_event_MCU_Bat_voltage_lower_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_4_event_MCU_Bat_voltage_higher_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_4_event_MCU_SOC_lower_SOC_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_4_event_MCU_SOC_higher_SOC_event_value, _
                                                                           False, _
                                                                           False)
        '22
        bytes_sending_relay_settings(j + 22) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_4_event_MPS_Load_switch_off, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_HVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_LVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_EVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_I_nominal_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_temperature_90_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_bat_measurement_diff_to_MCU, _
                                                                        False)

        '23
        bytes_sending_relay_settings(j + 23) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_4_event_MPS_charger_night, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_off_on, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_overcurrent, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_overtemperature, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_endofcharge_reached, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_bad_battery, _
                                                                        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_bat_measurement_diff_to_MCU, _
                                                                        False)

        '24
        bytes_sending_relay_settings(j + 24) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_4_event_MCS_Overflow, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False)

        '25
        bytes_sending_relay_settings(j + 25) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_4_event_MPPT_not_charging, _
                                                                           settings_relay_of_the_mcu.relaise_4_event_MPPT_not_mpp_tracking, _
                                                                           settings_relay_of_the_mcu.relaise_4_event_MPPT_range_scanning, _
                                                                           settings_relay_of_the_mcu.relaise_4_event_MPPT_too_high_bat_volt, _
                                                                           settings_relay_of_the_mcu.relaise_4_event_MPPT_overcurrent, _
                                                                           settings_relay_of_the_mcu.relaise_4_event_MPPT_high_solarvoltage, _
                                                                           settings_relay_of_the_mcu.relaise_4_event_MPPT_high_intern_temp, _
                                                                           settings_relay_of_the_mcu.relaise_4_event_MPPT_over_temp)
        '26 not used
        '27    'excerisemode tag anzahl
        bytes_sending_relay_settings(j + 27) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_excerise_intervall_in_days)
        '28
        bytes_sending_relay_settings(j + 28) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_excerise_periode_in_minutes)
        '29
        bytes_sending_relay_settings(j + 29) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_4_excerise_start_hour)

        '148
        j = 148
        'Relay 5
        bytes_sending_relay_settings(j + 0) = relay_conditions(settings_relay_of_the_mcu.relaise_5_conditions, settings_relay_of_the_mcu.relaise_5_exercisemode)

        ' This is relay 5, starting at 148. It writes up to 177, leaving 174 untouched. This is
        ' the last block, and 177 is the highest index written into bytes_sending_relay_settings.
        bytes_sending_relay_settings(j + 1) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_time_1_on_minutes)
        ' Relay 5 time 1 on minutes are at 149 (148 + 1).
        bytes_sending_relay_settings(j + 2) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_time_1_on_hours)
        bytes_sending_relay_settings(j + 3) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_time_1_off_minutes)
        bytes_sending_relay_settings(j + 4) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_time_1_off_hours)
        ' Relay 5 time 2 starts at index 153.
        bytes_sending_relay_settings(j + 5) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_time_2_on_minutes)
        bytes_sending_relay_settings(j + 6) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_time_2_on_hours)
        bytes_sending_relay_settings(j + 7) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_time_2_off_minutes)
        ' Index 156 (148 + 8) is relay 5's last time byte.
        bytes_sending_relay_settings(j + 8) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_time_2_off_hours)

        ' Relay 5 voltage on is split over 157 and 158.
        bytes_sending_relay_settings(j + 9) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_5_battery_voltage_on)
        bytes_sending_relay_settings(j + 10) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_5_battery_voltage_on)
        ' Relay 5 voltage off starts at 159.
        bytes_sending_relay_settings(j + 11) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_5_battery_voltage_off)
        bytes_sending_relay_settings(j + 12) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_5_battery_voltage_off)

        ' Relay 5 on SOC is at 161.
        bytes_sending_relay_settings(j + 13) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_battery_SOC_on)
        ' Relay 5 off SOC is at 162.
        bytes_sending_relay_settings(j + 14) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_battery_SOC_off)

        ' The event voltage is at 163 and 164.
        bytes_sending_relay_settings(j + 15) = lowbyte_voltage_current_function(settings_relay_of_the_mcu.relaise_5_battery_voltage_event_controller)
        ' Index 164 holds the high byte of relay 5's event voltage.
        bytes_sending_relay_settings(j + 16) = highbyte1_voltage_current_function(settings_relay_of_the_mcu.relaise_5_battery_voltage_event_controller)

        ' Relay 5 event SOC is at 165 (148 + 17).
        bytes_sending_relay_settings(j + 17) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_battery_SOC_event_controller)
        ' The event temperature is at 166. 148 + 18 = 166.
        bytes_sending_relay_settings(j + 18) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_battery_temperature_event_controller)

        '19
        bytes_sending_relay_settings(j + 19) = booleanstruc_in_relaysetting(False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            False, _
                                                                            settings_relay_of_the_mcu.relaise_5_Reset_only_after_Resetcommand, _
                                                                            settings_relay_of_the_mcu.relaise_5_Relay_normally_active)

        '20
        bytes_sending_relay_settings(j + 20) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_5_event_MCU_devices_lost, _
                                                                          settings_relay_of_the_mcu.relaise_5_event_MCU_power_up, _
                                                                          settings_relay_of_the_mcu.relaise_5_event_MCU_bus_problem, _
                                                                          settings_relay_of_the_mcu.relaise_5_event_MCU_battery_overvoltage, _
                                                                          False, _
                                                                          False, _
                                                                          False, _
                                                                          False)
        '21
        bytes_sending_relay_settings(j + 21) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_5_event_MCU_intern_Temp_lower_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_5_event_MCU_intern_Temp_higher_Temp_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_5_event_MCU_Bat_voltage_lower_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_5_event_MCU_Bat_voltage_higher_Bat_voltage_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_5_event_MCU_SOC_lower_SOC_event_value, _
                                                                            settings_relay_of_the_mcu.relaise_5_event_MCU_SOC_higher_SOC_event_value, _
                                                                           False, _
                                                                           False)
        '22
        bytes_sending_relay_settings(j + 22) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_5_event_MPS_Load_switch_off, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_HVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_LVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_EVD_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_I_nominal_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_temperature_90_exceed, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_bat_measurement_diff_to_MCU, _
                                                                        False)

        '23
        bytes_sending_relay_settings(j + 23) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_5_event_MPS_charger_night, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_off_on, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_overcurrent, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_overtemperature, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_endofcharge_reached, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_bad_battery, _
                                                                        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_bat_measurement_diff_to_MCU, _
                                                                        False)

        '24
        bytes_sending_relay_settings(j + 24) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_5_event_MCS_Overflow, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False, _
                                                                         False)

        '25
        bytes_sending_relay_settings(j + 25) = booleanstruc_in_relaysetting(settings_relay_of_the_mcu.relaise_5_event_MPPT_not_charging, _
                                                                           settings_relay_of_the_mcu.relaise_5_event_MPPT_not_mpp_tracking, _
                                                                           settings_relay_of_the_mcu.relaise_5_event_MPPT_range_scanning, _
                                                                           settings_relay_of_the_mcu.relaise_5_event_MPPT_too_high_bat_volt, _
                                                                           settings_relay_of_the_mcu.relaise_5_event_MPPT_overcurrent, _
                                                                           settings_relay_of_the_mcu.relaise_5_event_MPPT_high_solarvoltage, _
                                                                           settings_relay_of_the_mcu.relaise_5_event_MPPT_high_intern_temp, _
                                                                           settings_relay_of_the_mcu.relaise_5_event_MPPT_over_temp)
        '26 not used
        '27    'excerisemode tag anzahl
        bytes_sending_relay_settings(j + 27) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_excerise_intervall_in_days)
        '28
        bytes_sending_relay_settings(j + 28) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_excerise_periode_in_minutes)
        '29
        bytes_sending_relay_settings(j + 29) = integer_in_ein_byte_function(settings_relay_of_the_mcu.relaise_5_excerise_start_hour)
        '178  bytes belegt


        j = 185

    End Function


    ''' <summary>
    ''' Packs eight flags into one byte: value0 becomes bit 0 (weight 1) and value7 becomes bit 7
    ''' (weight 128). Argument position alone decides the bit, so swapping two arguments at a call
    ''' site swaps the meaning of those bits in the sent byte. Example: only value6 and value7 True
    ''' gives 64 + 128 = 192. All False gives 0.
    ''' </summary>
    Public Function booleanstruc_in_relaysetting(ByVal value0 As Boolean, ByVal value1 As Boolean, ByVal value2 As Boolean, ByVal value3 As Boolean, _
                                                 ByVal value4 As Boolean, ByVal value5 As Boolean, _
                                                 ByVal value6 As Boolean, _
                                                 ByVal value7 As Boolean) As Byte
        ' The largest possible sum is 255, with all eight flags set, so the implicit narrowing to
        ' Byte at Return always fits.
        Dim Bytewert As Integer = 0

        ' Each test runs on its own, and each weight is a distinct power of two, so the flags add
        ' without carrying into each other. Any combination therefore gives a unique byte.
        If value0 = True Then Bytewert = Bytewert + 1
        ' Example: value0 and value1 True give 1 + 2 = 3.
        If value1 = True Then Bytewert = Bytewert + 2
        If value2 = True Then Bytewert = Bytewert + 4
        ' At offset 20 of each relay block, only value0 to value3 carry event flags, so that byte
        ' lies between 0 and 15.
        If value3 = True Then Bytewert = Bytewert + 8
        If value4 = True Then Bytewert = Bytewert + 16
        ' At offset 21, value0 to value5 carry flags, so that byte lies between 0 and 63. At
        ' offsets 22 and 23, value7 is always False, so those bytes stay at or below 127.
        If value5 = True Then Bytewert = Bytewert + 32
        ' At offset 19, value6 carries the reset-only flag. With normally-active False it gives
        ' 64.
        If value6 = True Then Bytewert = Bytewert + 64
        ' At offset 19, normally-active alone gives 128. At offset 24 only value0 is passed a
        ' flag, so that byte is always 0 or 1, while offset 25 passes all eight and can reach 255.
        If value7 = True Then Bytewert = Bytewert + 128

        ' The Integer sum is narrowed to Byte on return. This is why every call site, including
        ' the all-False ones, yields a value from 0 to 255.
        Return Bytewert
    End Function

    ''' <summary>
    ''' binäre wert zusammenfassen für das senden des Modules
    ''' </summary>
    Public Function mcu_setting_bits(ByVal system_voltage As String, ByVal battery_type As String) As Byte
        ' System voltage uses bits 0 to 2 and battery type uses bits 6 and 7. Bits 3 to 5 are
        ' never set. Both strings must match exactly, and any other value leaves its bits at 0.
        ' Example: "24V" with "GEL" gives 2 + 64 = 66. The largest possible value is 4 + 128 =
        ' 132.
        Dim Bytewert As Integer = 0

        ' The three voltage texts exclude each other, so at most one of bits 0 to 2 is set.
        If system_voltage = "12V" Then Bytewert = Bytewert + 1
        ' VB string equality treats Nothing as an empty string, so a Nothing system_voltage
        ' matches none of the three texts and adds nothing.
        If system_voltage = "24V" Then Bytewert = Bytewert + 2
        ' Example: a voltage text outside the three listed, such as "36V", sets no voltage bit.
        ' With "GEL" it still gives 64, so the battery bits can be set while the voltage bits are
        ' all 0.
        If system_voltage = "48V" Then Bytewert = Bytewert + 4

        ' The two battery texts also exclude each other, so at most one of 64 and 128 is added.
        If battery_type = "GEL" Then Bytewert = Bytewert + 64
        ' Example: "12V" with "LIQUID" gives 1 + 128 = 129. The byte is stored at index 150.
        If battery_type = "LIQUID" Then Bytewert = Bytewert + 128

        ' The maximum of 132 fits the Byte return.
        Return Bytewert
    End Function


    ''' <summary>
    '''
    ''' Umrechnung der Werte
    ''' </summary>

    Public Function activ_chargemodes_function(ByVal Boostmode_active As Boolean, ByVal Equalmode_active As Boolean, ByVal Maincharge_mode_active As Boolean) As Byte

        ' Boost is bit 0, equal is bit 1 and main charge is bit 2. Each is set independently. All
        ' three active gives 7, and none active gives 0. Bits 3 to 7 are always 0. The result is
        ' written to index 117, the first byte of the charge block.
        Dim bytewert As Integer = 0

        ' Example: boost alone gives 1, at index 117.
        If Boostmode_active = True Then bytewert = bytewert + 1
        ' Equal together with boost gives 1 + 2 = 3.
        If Equalmode_active = True Then bytewert = bytewert + 2
        ' Main charge alone gives 4, and main charge with equal gives 4 + 2 = 6.
        If Maincharge_mode_active = True Then bytewert = bytewert + 4

        ' The maximum of 7 fits the Byte return.
        Return bytewert
    End Function


    ''' <summary>
    ''' Bit 0 is manual on/off, bit 1 is battery-voltage control, bit 2 is timer 1 and bit 3 is
    ''' timer 2. Bits 4 to 7 are always 0. Example: manual on, voltage controlled and only timer 2
    ''' active gives 1 + 2 + 8 = 11.
    ''' </summary>
    Public Function MPS_load_conditions(ByVal manual_on_off As Boolean, ByVal soc_voltage_controlled As String, ByVal timer1_active As Boolean, ByVal timer2_active As Boolean) As Byte

        ' An Integer local without an initialiser starts at 0, so flags that are not set add
        ' nothing.
        Dim bytewert As Integer

        ' Manual on sets bit 0. Example: manual on with no other flag gives 1.
        If manual_on_off = True Then bytewert = bytewert + 1
        ' Adding 0 leaves the sum unchanged, so manual off simply leaves bit 0 clear.
        If manual_on_off = False Then bytewert = bytewert + 0

        ' Only the exact text "BATTERY VOLTAGE CONTROLLED" sets bit 1. "SOC CONTROLLED" and every
        ' other string leave it at 0, so the byte is the same for SOC control and for an
        ' unrecognised value.
        If soc_voltage_controlled = "BATTERY VOLTAGE CONTROLLED" Then bytewert = bytewert + 2
        ' Example: "SOC CONTROLLED" with timer 1 gives 4, exactly what an empty or Nothing string
        ' with timer 1 gives.
        If soc_voltage_controlled = "SOC CONTROLLED" Then bytewert = bytewert + 0


        ' The two timer flags are independent, so both can be set together, giving 4 + 8 = 12.
        If timer1_active = True Then bytewert = bytewert + 4
        ' Timer 1 off adds 0, so bit 2 reflects only the True case.
        If timer1_active = False Then bytewert = bytewert + 0

        ' Timer 2 alone gives 8, and with manual on it gives 9.
        If timer2_active = True Then bytewert = bytewert + 8
        ' The False branch adds 0 and leaves bit 3 clear.
        If timer2_active = False Then bytewert = bytewert + 0


        ' The maximum is 15, so the narrowing to Byte always fits.
        Return bytewert

    End Function

    ''' <summary>
    ''' The control mode is assigned, not added, so bits 0 to 3 hold at most one of 1, 2, 4 or 8. A
    ''' string that matches none of the four texts leaves them all 0. Exercise mode is then added as
    ''' bit 4. The largest possible result is 8 + 16 = 24.
    ''' </summary>
    Public Function relay_conditions(ByVal conditions As String, ByVal exercisemode As Boolean) As Byte

        ' A Byte local starts at 0, which is what an unrecognised mode string produces.
        Dim bytewert As Byte
        ' The tests need an exact text match. The four texts differ, so at most one assignment
        ' runs.
        If conditions = "TIME CONTROLLED" Then bytewert = 1
        ' "SOC CONTROLLED" gives 2 here, while MPS_load_conditions adds nothing for the same text.
        ' The relay byte and the load byte therefore use different codes for the same mode.
        If conditions = "SOC CONTROLLED" Then bytewert = 2
        ' "BATTERY VOLTAGE CONTROLLED" gives 4 here but adds 2 in MPS_load_conditions.
        If conditions = "BATTERY VOLTAGE CONTROLLED" Then bytewert = 4
        ' "MISTAKE CONTROLLED" gives 8 when exercise mode is off.
        If conditions = "MISTAKE CONTROLLED" Then bytewert = 8
        ' Bit 4 is added on top of the mode value, so it combines with any mode, including the 0
        ' from an unrecognised string.
        If exercisemode = True Then bytewert = bytewert + 16
        ' The main layout always passes False, so its relay mode bytes can only be 0, 1, 2, 4 or
        ' 8. The relay layout can also produce 16, 17, 18, 20 or 24.
        Return bytewert
    End Function


    ''' <summary>
    ''' Passes 0 to 255 through unchanged. For 256 or more the empty branch is taken and bytewert
    ''' keeps its default of 0. So 300 minutes is sent as 0: it is not clipped to 255 and not
    ''' wrapped. Every single-byte field in both layouts goes through here, so any value meant for
    ''' one of those fields must already be within 0 to 255.
    ''' </summary>
    Public Function integer_in_ein_byte_function(ByVal Integerwert As Integer) As Byte

        ' A Byte local starts at 0, and that is the value returned whenever the test below takes
        ' the empty branch.
        Dim bytewert As Byte

        ' 2 ^ 8 is the Double 256. Every Integer converts to Double exactly, so the comparison has
        ' no rounding edge.
        If Integerwert >= 2 ^ 8 Then

        Else
            ' Implicit narrowing from Integer to Byte. The test above keeps values of 256 or more
            ' from reaching it.
            bytewert = Integerwert

        End If

        ' Examples: 0 gives 0, 255 gives 255, and 256 or 1000 give 0. A negative value does not
        ' satisfy the test, reaches the narrowing, and under VB's default integer overflow checks
        ' raises OverflowException.
        Return bytewert

    End Function
    ''' <summary>
    ''' Builds the upper byte of a 16-bit field from entries 8 to 15 of the array handed to
    ''' Binaerzahl_Bits. Entry 8 is weighted 1 and entry 15 is weighted 128. Entries 16 to 20 are
    ''' never read, so nothing held there reaches the output. The body is the same as in
    ''' highbyte1_voltage_current_function.
    ''' </summary>
    Public Function highbyte1_integer_function(ByVal Integerwert As Integer) As Byte

        ' 21 elements, indices 0 to 20. All start at 0 before Binaerzahl_Bits receives the array.
        Dim bit_wert_Integer(20) As Integer 'belegen mit 0 0
        ' The entries are Integers and the weights are whole powers of two, so the Double sum has
        ' no fraction to round. A sum that came out negative would raise OverflowException when
        ' stored in this UInteger.
        Dim bytewert As UInteger

        ' Only what this call leaves in entries 8 to 15 affects the result.
        Binaerzahl_Bits(Integerwert, bit_wert_Integer)
        ' Example: entries 8 to 15 holding 1, 0, 1, 0, 0, 0, 0, 0 give 1 + 4 = 5. The sum is
        ' formed in Double and stored into a UInteger. As long as each entry is 0 or 1, it stays
        ' within 0 to 255.
        bytewert = (bit_wert_Integer(15) * (2 ^ 7)) + (bit_wert_Integer(14) * (2 ^ 6)) + (bit_wert_Integer(13) * (2 ^ 5)) + (bit_wert_Integer(12) * (2 ^ 4)) + (bit_wert_Integer(11) * (2 ^ 3)) + _
                                                (bit_wert_Integer(10) * (2 ^ 2)) + (bit_wert_Integer(9) * (2 ^ 1)) + (bit_wert_Integer(8) * (2 ^ 0))

        ' Narrowing the UInteger to Byte fits for any sum up to 255, which is the most eight 0/1
        ' entries can give.
        Return bytewert
    End Function

    ''' <summary>
    ''' Builds the lower byte from entries 0 to 7, with entry 0 weighted 1. Example: entries 0 to 7
    ''' holding 0, 0, 1, 0, 1, 0, 0, 0 give 4 + 16 = 20. Paired with the 5 from
    ''' highbyte1_integer_function, the two bytes stand for 5 * 256 + 20 = 1300. The body is the
    ''' same as in lowbyte_voltage_current_function.
    ''' </summary>
    Public Function lowbyte_integer_function(ByVal Integerwert As Integer) As Byte

        ' A new array is made on every call, so no entries from an earlier conversion carry into
        ' this one, and the helper keeps no state between calls.
        Dim bit_wert_Voltage(20) As Integer 'belegen mit 0 0
        ' The UInteger holds the Double sum before the narrowing to Byte at Return.
        Dim bytewert As UInteger

        ' Binaerzahl_Bits gets its own fresh array here, separate from the one used by the
        ' matching high-byte call.
        Binaerzahl_Bits(Integerwert, bit_wert_Voltage)

        ' Entries above 7 are ignored here. They only reach the output through the matching
        ' high-byte helper.
        bytewert = (bit_wert_Voltage(7) * (2 ^ 7)) + (bit_wert_Voltage(6) * (2 ^ 6)) + (bit_wert_Voltage(5) * (2 ^ 5)) + (bit_wert_Voltage(4) * (2 ^ 4)) + (bit_wert_Voltage(3) * (2 ^ 3)) + _
                                          (bit_wert_Voltage(2) * (2 ^ 2)) + (bit_wert_Voltage(1) * (2 ^ 1)) + (bit_wert_Voltage(0) * (2 ^ 0))

        ' If an entry were greater than 1, the sum could exceed 255, and the narrowing to Byte
        ' here would raise OverflowException under default checks.
        Return bytewert
    End Function

    ''' <summary>
    ''' Upper byte for voltage and current fields. Same weighting of entries 8 to 15 as
    ''' highbyte1_integer_function.
    ''' </summary>
    Public Function highbyte1_voltage_current_function(ByVal wert As Integer) As Byte

        ' This is a new 21-entry array for each call. It is sized like the arrays of the other
        ' three byte helpers.
        Dim bit_wert_Voltage(20) As Integer 'belegen mit 0 0
        ' This local holds the weighted sum until the Return narrows it to Byte.
        Dim bytewert As UInteger

        ' The whole value is handed to Binaerzahl_Bits even though only entries 8 to 15 are read
        ' afterwards.
        Binaerzahl_Bits(wert, bit_wert_Voltage)
        ' Entry 15 carries weight 128 and entry 8 carries weight 1. With 0/1 entries the sum stays
        ' within 0 to 255.
        bytewert = (bit_wert_Voltage(15) * (2 ^ 7)) + (bit_wert_Voltage(14) * (2 ^ 6)) + (bit_wert_Voltage(13) * (2 ^ 5)) + (bit_wert_Voltage(12) * (2 ^ 4)) + (bit_wert_Voltage(11) * (2 ^ 3)) + _
                                                (bit_wert_Voltage(10) * (2 ^ 2)) + (bit_wert_Voltage(9) * (2 ^ 1)) + (bit_wert_Voltage(8) * (2 ^ 0))

        ' The narrowing from UInteger to Byte happens here. It fits whenever entries 8 to 15 are
        ' each 0 or 1.
        Return bytewert
    End Function
    ''' <summary>
    ''' Lower byte for voltage and current fields, from entries 0 to 7. It is always written at the
    ''' index just below its high byte.
    ''' </summary>
    Public Function lowbyte_voltage_current_function(ByVal wert As Integer) As Byte

        ' This is a fresh array for each call, filled by the Binaerzahl_Bits call below.
        Dim bit_wert_Voltage(20) As Integer 'belegen mit 0 0
        ' The sum is formed in Double and stored here before the Byte return.
        Dim bytewert As UInteger

        ' This call repeats the conversion already done for the high-byte partner of the same
        ' field. Nothing is shared between the two calls.
        Binaerzahl_Bits(wert, bit_wert_Voltage)

        ' Entry 7 carries weight 128 and entry 0 carries weight 1. Entries 8 and above do not
        ' affect this byte.
        bytewert = (bit_wert_Voltage(7) * (2 ^ 7)) + (bit_wert_Voltage(6) * (2 ^ 6)) + (bit_wert_Voltage(5) * (2 ^ 5)) + (bit_wert_Voltage(4) * (2 ^ 4)) + (bit_wert_Voltage(3) * (2 ^ 3)) + _
                                          (bit_wert_Voltage(2) * (2 ^ 2)) + (bit_wert_Voltage(1) * (2 ^ 1)) + (bit_wert_Voltage(0) * (2 ^ 0))

        ' The narrowing to Byte fits for any sum of eight 0/1 entries. Example: entries 0 to 7 all
        ' 1 give 255.
        Return bytewert
    End Function


    ''' <summary>
    ''' "BANK" gives 2 and "PWM" gives 1. Any other text returns the Byte default of 0. The result
    ''' goes to index 144 (117 + 27).
    ''' </summary>
    Public Function Bank_PWM_function(ByVal BANK_or_PWM As String) As Byte

        ' Starts at 0, which is what an unrecognised option produces.
        Dim bytewert As Byte

        ' "BANK" gives 2, stored at index 144. The comparison is exact text, so a Nothing string
        ' matches neither option.
        If BANK_or_PWM = "BANK" Then bytewert = 2
        ' "PWM" gives 1. The two texts differ, so at most one assignment runs.
        If BANK_or_PWM = "PWM" Then bytewert = 1

        ' Index 144 can therefore only hold 0, 1 or 2, with 0 for any text other than the two
        ' options.
        Return bytewert

    End Function


End Module
