Partial Module Umrechnung_bytes_in_struct_status_settings_ALT


    ''' <summary>
    ''' Decodes one settings block into the controller settings and the sixteen load-output
    ''' settings. Results are written back through the ByRef parameters. Every offset is fixed, and
    ''' the highest one read is 405 (load 15 at 391 plus 14), so the array needs at least 406 bytes.
    ''' A shorter array throws IndexOutOfRangeException partway through, after the fields assigned
    ''' before that point have already been overwritten.
    ''' </summary>
    Function sending_bytes_in_setting_mcu_structure_alt(ByVal bytes_sending_settings() As Byte, _
                                                        ByRef settings_of_the_mcu As SETTINGS_MCU, _
                                                       ByRef settings_mps_load_00 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_01 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_02 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_03 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_04 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_05 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_06 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_07 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_08 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_09 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_10 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_11 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_12 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_13 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_14 As SETTINGS_MPS_LOAD, _
                                                   ByRef settings_mps_load_15 As SETTINGS_MPS_LOAD)



        ' i holds the start of the current block, and every read is i plus a fixed offset. Each
        ' block sets i before reading, so blocks can be moved or reordered one at a time. A block
        ' left without its own i = line would read the previous block's bytes.
        Dim i As Integer = 0

        ' Every dotted name up to the matching End With is a member of settings_of_the_mcu, and
        ' this block consumes bytes 0 to 120. Each load block below opens its own With, so a field
        ' line moved across an End With would be written to a different structure, or fail to
        ' compile if that structure lacks the member.
        With settings_of_the_mcu

            ' Two-byte values are always passed with the higher index first, here byte 1 then byte
            ' 0. Every pair in this function follows that order, so keep it when adding fields.
            .intervall_short_time_datalogger = time_calculation(bytes_sending_settings(1), bytes_sending_settings(0))
            ' Bytes 2 and 3 directly follow the logger interval at 0 and 1. These first controller
            ' fields and the two voltage limits use literal indices, because i is only set to a
            ' block start when the relay section begins.
            .battery_amperehours = Ah_calculation(bytes_sending_settings(3), bytes_sending_settings(2))
            ' Bytes 4 to 7 hold the two emergency voltage limits, each pair again passed higher
            ' index first.
            .emergency_high_voltage_level = voltage_calculation_settings(bytes_sending_settings(5), bytes_sending_settings(4))
            ' Bytes 6 and 7 are the last literal-index reads. Relay 1 begins at byte 8, right
            ' after this pair, with no padding byte between them.
            .emergency_low_voltage_level = voltage_calculation_settings(bytes_sending_settings(7), bytes_sending_settings(6))

            ' *************************************************************************************************************


            i = 8

            ' Relay blocks are 15 bytes each and sit back to back at 8, 23, 38, 53 and 68; relay 1
            ' covers bytes 8 to 22. The first byte of a relay block is decoded as a whole by
            ' return_relay_conditions.
            .relaise_1_conditions = return_relay_conditions(bytes_sending_settings(i + 0))
            ' Relay times store minutes before hours. This is the reverse of the load blocks
            ' further down, where hours come first.
            .relaise_1_time_1_on_minutes = (bytes_sending_settings(i + 1))
            ' For relay 1 the first window sits at bytes 9 to 12: on minutes at 9 and on hours at
            ' 10. Each time byte is copied unconverted, so a stored 75 in a minutes byte arrives
            ' as 75. Nothing here limits minutes to 0–59 or hours to 0–23.
            .relaise_1_time_1_on_hours = (bytes_sending_settings(i + 2))
            ' The off time uses the same layout as the on time: minutes at byte 11 (i + 3) and
            ' hours at byte 12 (i + 4).
            .relaise_1_time_1_off_minutes = (bytes_sending_settings(i + 3))
            ' Byte 12 closes the first window. All five relay blocks share these offsets, so a
            ' change to the window layout has to be repeated in every relay block.
            .relaise_1_time_1_off_hours = (bytes_sending_settings(i + 4))

            ' The second time window follows at i + 5 to i + 8, in the same minutes-then-hours
            ' order.
            .relaise_1_time_2_on_minutes = (bytes_sending_settings(i + 5))
            ' For relay 1 this is byte 14, the hours of the second on time; its minutes were at
            ' byte 13.
            .relaise_1_time_2_on_hours = (bytes_sending_settings(i + 6))
            .relaise_1_time_2_off_minutes = (bytes_sending_settings(i + 7))
            ' Byte 16 (i + 8) is the last time byte. The voltage pairs start at i + 9, so no byte
            ' lies between the time fields and the levels.
            .relaise_1_time_2_off_hours = (bytes_sending_settings(i + 8))

            ' For relay 1 the on level comes from bytes 18 and 17, and the off level from bytes 20
            ' and 19.
            .relaise_1_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            ' The off pair sits directly after the on pair, so the four bytes i + 9 to i + 12 form
            ' two back-to-back pairs, each passed second byte first.
            .relaise_1_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC levels are single raw bytes with no range check, so any value from 0 to 255 is
            ' passed through as read.
            .relaise_1_battery_SOC_on = (bytes_sending_settings(i + 13))
            ' Byte 22 (i + 14) is the last byte of relay 1. This highest offset is why each relay
            ' block is 15 bytes long and the next one starts 15 bytes later.
            .relaise_1_battery_SOC_off = (bytes_sending_settings(i + 14))

            ' **************************************************************************************************************

            i = 23

            ' Relay 2 starts at 23 = 8 + 15, directly after relay 1's last byte, so there is no
            ' gap between relay blocks.
            .relaise_2_conditions = return_relay_conditions(bytes_sending_settings(i + 0))
            ' For relay 2 the conditions byte is 23, and the first window follows at 24 to 27: on
            ' minutes 24, on hours 25, off minutes 26, off hours 27.
            .relaise_2_time_1_on_minutes = (bytes_sending_settings(i + 1))
            .relaise_2_time_1_on_hours = (bytes_sending_settings(i + 2))
            .relaise_2_time_1_off_minutes = (bytes_sending_settings(i + 3))
            .relaise_2_time_1_off_hours = (bytes_sending_settings(i + 4))

            ' Relay 2's second window occupies bytes 28 to 31, in the same minutes-then-hours
            ' order as the first.
            .relaise_2_time_2_on_minutes = (bytes_sending_settings(i + 5))
            .relaise_2_time_2_on_hours = (bytes_sending_settings(i + 6))
            .relaise_2_time_2_off_minutes = (bytes_sending_settings(i + 7))
            .relaise_2_time_2_off_hours = (bytes_sending_settings(i + 8))

            ' Traced for relay 2 with i = 23: the on level comes from bytes 33 and 32, and the off
            ' level on the next line from 35 and 34.
            .relaise_2_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .relaise_2_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' The SOC thresholds are at bytes 36 and 37. Byte 37 is the last of relay 2, and 38 =
            ' 23 + 15 starts relay 3.
            .relaise_2_battery_SOC_on = (bytes_sending_settings(i + 13))
            .relaise_2_battery_SOC_off = (bytes_sending_settings(i + 14))

            ' **************************************************************************************************************

            i = 38

            ' Relay 3 repeats the relay 1 layout exactly, and only i changes, to 38 = 8 + 2 × 15.
            ' Its conditions byte is byte 38 itself.
            .relaise_3_conditions = return_relay_conditions(bytes_sending_settings(i + 0))
            ' Relay 3's first window is bytes 39 to 42.
            .relaise_3_time_1_on_minutes = (bytes_sending_settings(i + 1))
            .relaise_3_time_1_on_hours = (bytes_sending_settings(i + 2))
            .relaise_3_time_1_off_minutes = (bytes_sending_settings(i + 3))
            .relaise_3_time_1_off_hours = (bytes_sending_settings(i + 4))

            ' The second window is at bytes 43 to 46.
            .relaise_3_time_2_on_minutes = (bytes_sending_settings(i + 5))
            .relaise_3_time_2_on_hours = (bytes_sending_settings(i + 6))
            .relaise_3_time_2_off_minutes = (bytes_sending_settings(i + 7))
            .relaise_3_time_2_off_hours = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 48 and 47, and the off level from 50 and 49.
            .relaise_3_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .relaise_3_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC bytes 51 and 52 close relay 3, and relay 4 starts at 53.
            .relaise_3_battery_SOC_on = (bytes_sending_settings(i + 13))
            .relaise_3_battery_SOC_off = (bytes_sending_settings(i + 14))

            ' **************************************************************************************************************

            i = 53

            ' Relay 4 begins at 53 = 8 + 3 × 15. Its conditions byte is 53 and its last byte is
            ' 67.
            .relaise_4_conditions = return_relay_conditions(bytes_sending_settings(i + 0))
            ' The first window is at bytes 54 to 57.
            .relaise_4_time_1_on_minutes = (bytes_sending_settings(i + 1))
            .relaise_4_time_1_on_hours = (bytes_sending_settings(i + 2))
            .relaise_4_time_1_off_minutes = (bytes_sending_settings(i + 3))
            .relaise_4_time_1_off_hours = (bytes_sending_settings(i + 4))

            ' The second window is at bytes 58 to 61.
            .relaise_4_time_2_on_minutes = (bytes_sending_settings(i + 5))
            .relaise_4_time_2_on_hours = (bytes_sending_settings(i + 6))
            .relaise_4_time_2_off_minutes = (bytes_sending_settings(i + 7))
            .relaise_4_time_2_off_hours = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 63 and 62, and the off level from 65 and 64.
            .relaise_4_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .relaise_4_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 66 and SOC off at byte 67.
            .relaise_4_battery_SOC_on = (bytes_sending_settings(i + 13))
            .relaise_4_battery_SOC_off = (bytes_sending_settings(i + 14))

            ' **************************************************************************************************************

            i = 68

            ' Relay 5 ends at byte 82 (68 + 14); the parallel-unit bytes start right after it, at
            ' 83.
            .relaise_5_conditions = return_relay_conditions(bytes_sending_settings(i + 0))
            ' Relay 5, with i = 68 = 8 + 4 × 15, reads its first window from bytes 69 to 72.
            .relaise_5_time_1_on_minutes = (bytes_sending_settings(i + 1))
            .relaise_5_time_1_on_hours = (bytes_sending_settings(i + 2))
            .relaise_5_time_1_off_minutes = (bytes_sending_settings(i + 3))
            .relaise_5_time_1_off_hours = (bytes_sending_settings(i + 4))

            ' The second window is at bytes 73 to 76.
            .relaise_5_time_2_on_minutes = (bytes_sending_settings(i + 5))
            .relaise_5_time_2_on_hours = (bytes_sending_settings(i + 6))
            .relaise_5_time_2_off_minutes = (bytes_sending_settings(i + 7))
            .relaise_5_time_2_off_hours = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 78 and 77, and the off level from 80 and 79.
            .relaise_5_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .relaise_5_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 81 and SOC off at byte 82, the last relay byte.
            .relaise_5_battery_SOC_on = (bytes_sending_settings(i + 13))
            .relaise_5_battery_SOC_off = (bytes_sending_settings(i + 14))

            ' ****************************************************************************************************************

            i = 83

            ' Bytes 83 to 86 hold a count and three addresses. The count does not limit which
            ' addresses are copied: all three are always read.
            .number_of_parallel_connected_MPS = (bytes_sending_settings(i + 0))
            ' The three addresses come from bytes 84, 85 and 86. With a count of 1 at byte 83,
            ' adress_parallel_MPS2 and adress_parallel_MPS3 still receive bytes 85 and 86
            ' unchanged. Any code that uses the addresses therefore has to check
            ' number_of_parallel_connected_MPS itself.
            .adress_parallel_MPS1 = (bytes_sending_settings(i + 1))
            .adress_parallel_MPS2 = (bytes_sending_settings(i + 2))
            .adress_parallel_MPS3 = (bytes_sending_settings(i + 3))


            ' ********************************************************************************************************************

            i = 87

            ' Byte 87 holds mode flags: bit 0 boost, bit 1 equal, bit 2 main charge. No other bit
            ' of this byte is read here.
            .Boostmode_active = return_bit_true_false(0, bytes_sending_settings(i + 0))
            ' All three flag calls pass the bit number first and the byte second. The same byte 87
            ' is read three times, once for each bit, so adding a flag means adding another call
            ' on i + 0 with a new bit number.
            .Equalmode_active = return_bit_true_false(1, bytes_sending_settings(i + 0))
            .Maincharge_mode_active = return_bit_true_false(2, bytes_sending_settings(i + 0))

            ' From here on most fields are two-byte pairs. The exceptions are single raw bytes:
            ' the main-charge day interval (i + 23), the temperature compensation (i + 26), the
            ' PWM/bank selector (i + 27) and the bank minimum off time (i + 32).
            .Float_voltage = voltage_calculation_settings(bytes_sending_settings(i + 2), bytes_sending_settings(i + 1))
            ' The float voltage is at bytes 89 and 88, and its activation level at 91 and 90.
            ' Offset i + 0 is the flag byte, so the first pair in this section begins at i + 1.
            .Float_activation_voltage = voltage_calculation_settings(bytes_sending_settings(i + 4), bytes_sending_settings(i + 3))
            ' The float period comes from bytes 93 and 92.
            .Float_time_periode_minutes = time_calculation(bytes_sending_settings(i + 6), bytes_sending_settings(i + 5))

            ' The boost voltage comes from bytes 95 and 94, and the boost activation level on the
            ' next line from 97 and 96.
            .Boost_voltage = voltage_calculation_settings(bytes_sending_settings(i + 8), bytes_sending_settings(i + 7))
            .Boost_activation_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            ' Boost_time_periode goes through the same time_calculation as the neighbouring fields
            ' named with _minutes.
            .Boost_time_periode = time_calculation(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))
            ' The boost period on the line above took bytes 99 and 98; this daily period takes 101
            ' and 100.
            .Boost_daily_time_periode_minutes = time_calculation(bytes_sending_settings(i + 14), bytes_sending_settings(i + 13))

            ' The equal voltage comes from bytes 103 and 102.
            .Equal_voltage = voltage_calculation_settings(bytes_sending_settings(i + 16), bytes_sending_settings(i + 15))
            ' The equal activation level comes from bytes 105 and 104.
            .Equal_activation_voltage = voltage_calculation_settings(bytes_sending_settings(i + 18), bytes_sending_settings(i + 17))
            ' The equal period comes from bytes 107 and 106. Byte 108 then starts the main-charge
            ' voltage pair.
            .Equal_time_periode_minutes = time_calculation(bytes_sending_settings(i + 20), bytes_sending_settings(i + 19))

            ' The main-charge voltage is at bytes 109 and 108, i.e. 87 + 22 and 87 + 21.
            .Maincharge_voltage = voltage_calculation_settings(bytes_sending_settings(i + 22), bytes_sending_settings(i + 21))

            ' This is a single byte between two pairs, so the pair that follows starts at i + 24,
            ' not i + 25.
            .Maincharge_day_intervall = (bytes_sending_settings(i + 23))
            ' Because the single day-interval byte sits at 110, this pair is bytes 112 and 111.
            ' Inserting or removing a byte before it would shift every offset after it, up to byte
            ' 120.
            .Maincharge_time_periode_minutes = time_calculation(bytes_sending_settings(i + 25), bytes_sending_settings(i + 24))
            ' This is taken unscaled from one unsigned byte, so only values from 0 to 255 can come
            ' from here.
            .Temperature_compensation_mV_per_T = (bytes_sending_settings(i + 26))

            ' The bank-switching levels below are read whatever mode this selector decodes to.
            .PWM_or_Bank_Switching = return_Bank_or_Pwm_by_settings(bytes_sending_settings(i + 27))
            ' With i = 87, the high level comes from bytes 116 and 115 and the low level from 118
            ' and 117.
            .Bank_Switching_high_level = voltage_calculation_settings(bytes_sending_settings(i + 29), bytes_sending_settings(i + 28))
            ' The selector at byte 114 sits between the main-charge fields and these two levels.
            ' The high level uses 116 and 115, the low level 118 and 117, and the minimum off time
            ' at 119 (i + 32) follows the low level directly.
            .Bank_Switching_low_level = voltage_calculation_settings(bytes_sending_settings(i + 31), bytes_sending_settings(i + 30))
            ' The minimum off time is a raw single byte and does not go through time_calculation.
            .Bank_Switching_min_off_time = (bytes_sending_settings(i + 32))

            ' Byte 120 (87 + 33) is read twice because it carries both the system voltage and the
            ' battery type; each helper takes its own part. It is the last controller byte, and
            ' the load blocks begin directly at 121.
            .System_voltage = return_system_voltage(bytes_sending_settings(i + 33))
            ' The same byte 120 feeds both helpers. Which bits of it belong to the system voltage
            ' and which to the battery type is decided inside those helpers, not here.
            .battery_type = return_battery_type(bytes_sending_settings(i + 33))


        End With

        ' *********************************************************************************************************

        With settings_mps_load_00

            ' Load blocks start 18 bytes apart (121 + 18 × n; for example, load 07 starts at 247),
            ' but only offsets 0 to 14 are read. The last three bytes of each block, here 136 to
            ' 138, are skipped.
            i = 121

            ' In the control byte, bit 0 is manual, bit 2 is timer 1 and bit 3 is timer 2. The
            ' SOC/voltage selection is decoded from the whole byte by
            ' return_soc_voltage_controlled rather than by a single bit test here.
            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            ' Byte 121 is tested at bits 0, 2 and 3 by return_bit_true_false and passed whole to
            ' return_soc_voltage_controlled. No return_bit_true_false call in a load block tests
            ' bit 1.
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            ' Timer 1 is bit 2 of the same control byte, so the four flag fields of a load always
            ' come from a single byte.
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' Load times store hours before minutes, unlike the relay blocks.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            ' Load 00's first window is bytes 122 to 125: on hours 122, on minutes 123, off hours
            ' 124, off minutes 125.
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            ' The second window is at bytes 126 to 129, again hours before minutes.
            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' For load 00, the on level comes from bytes 131 and 130 and the off level from 133
            ' and 132, higher index first.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' The SOC bytes 134 and 135 end the part of the block that is read.
            .on_SOC = (bytes_sending_settings(i + 13))
            ' Byte 135 (i + 14) is the highest offset read in any load block. Raising it would
            ' reduce the number of skipped bytes per block but would not change the 18-byte
            ' spacing, which comes only from the literal i values.
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' ************************************************************************************************************
        ' Last byte is 138
        ' AUSGABEN HICHSTSTVF start with byte 139

        With settings_mps_load_01

            ' 139 = 121 + 18. Load 01 reads bytes 139 to 153 and skips 154 to 156. Every load
            ' block sets its own literal start, so a change in spacing has to be applied to all
            ' sixteen i lines.
            i = 139

            ' The control byte is decoded the same way as for load 00, now from byte 139.
            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The time windows are at bytes 140 to 143 and 144 to 147, hours before minutes.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 149 and 148, and the off level from 151 and 150.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 152 and SOC off at byte 153.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        '' TFM end with byte 156
        ' TFV start with byte 157


        ' ************************************************************************************************************

        With settings_mps_load_02

            ' 157 = 121 + 2 × 18. Load 02 reads bytes 157 to 171 and skips 172 to 174.
            i = 157

            ' Control byte 157 supplies all four flag fields of load 02.
            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The first window is bytes 158 to 161, and the second window below it is bytes 162 to
            ' 165.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 167 and 166, and the off level from 169 and 168.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 170 and SOC off at byte 171.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' ************************************************************************************************************

        ' TFVM  start with byte 175

        With settings_mps_load_03

            ' 175 = 121 + 3 × 18.
            i = 175

            ' The control byte for load 03 is byte 175.
            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 176 to 179 and 180 to 183.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 185 and 184, and the off level from 187 and 186.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 188 and SOC off at byte 189; bytes 190 to 192 are skipped.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' ************************************************************************************************************

        ' TFVM end with 192
        ' TNM start with 193

        With settings_mps_load_04

            ' 193 = 121 + 4 × 18; this block reads bytes 193 to 207.
            i = 193

            ' The control byte for load 04 is byte 193.
            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 194 to 197 and 198 to 201.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 203 and 202, and the off level from 205 and 204.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC is at bytes 206 and 207, and bytes 208 to 210 are skipped before load 05.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' TNM end with byte 210

        With settings_mps_load_05

            ' 211 = 121 + 5 × 18. Load 05 reads bytes 211 to 225 and skips 226 to 228.
            i = 211

            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 212 to 215 and 216 to 219.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 221 and 220, and the off level from 223 and 222.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 224 and SOC off at byte 225.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' Load 06 Table TF9 
        ' last byte is 228

        With settings_mps_load_06

            ' 229 = 121 + 6 × 18. Load 06 reads bytes 229 to 243 and skips 244 to 246.
            i = 229

            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 230 to 233 and 234 to 237.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 239 and 238, and the off level from 241 and 240.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 242 and SOC off at byte 243.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' Load 07 Table TF8

        With settings_mps_load_07

            ' 247 = 121 + 7 × 18; this load reads bytes 247 to 261 and leaves 262 to 264 unread.
            i = 247

            ' The control byte for load 07 is byte 247.
            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The first window is at bytes 248 to 251.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            ' The second window is at bytes 252 to 255.
            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 257 and 256, and the off level from 259 and 258.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 260 and SOC off at byte 261.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' ****************************************************************************************************************

        ' TF8 end with 264   TF7

        With settings_mps_load_08

            ' 265 = 121 + 8 × 18. Load 08 reads bytes 265 to 279 and skips 280 to 282.
            i = 265

            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 266 to 269 and 270 to 273.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 275 and 274, and the off level from 277 and 276.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC is at bytes 278 and 279.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' TF7 end with 282   TF6
        With settings_mps_load_09

            ' 283 = 121 + 9 × 18. Load 09 reads bytes 283 to 297 and skips 298 to 300.
            i = 283

            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 284 to 287 and 288 to 291.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 293 and 292, and the off level from 295 and 294.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 296 and SOC off at byte 297.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' ******************************************************************************************************


        ' TF6 end with 300   TF5

        With settings_mps_load_10

            ' 301 = 121 + 10 × 18. Load 10 reads bytes 301 to 315 and skips 316 to 318.
            i = 301

            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 302 to 305 and 306 to 309.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 311 and 310, and the off level from 313 and 312.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 314 and SOC off at byte 315.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' *******************************************************************************************************
        ' last byte is 318   TF4

        With settings_mps_load_11

            ' 319 = 121 + 11 × 18. Load 11 reads bytes 319 to 333 and skips 334 to 336.
            i = 319

            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 320 to 323 and 324 to 327.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 329 and 328, and the off level from 331 and 330.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 332 and SOC off at byte 333.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' ******************************************************************************************************
        ' last byte is 336 TF3

        With settings_mps_load_12

            ' 337 = 121 + 12 × 18. Load 12 reads bytes 337 to 351 and skips 352 to 354.
            i = 337

            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 338 to 341 and 342 to 345.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 347 and 346, and the off level from 349 and 348.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 350 and SOC off at byte 351.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' *******************************************************************************************************


        With settings_mps_load_13

            ' 355 = 121 + 13 × 18. Load 13 reads bytes 355 to 369 and skips 370 to 372.
            i = 355

            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 356 to 359 and 360 to 363.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 365 and 364, and the off level from 367 and 366.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 368 and SOC off at byte 369.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With

        ' ******************************************************************************************************


        With settings_mps_load_14

            ' 373 = 121 + 14 × 18. Load 14 reads bytes 373 to 387 and skips 388 to 390.
            i = 373


            ' The control byte for load 14 is byte 373.
            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 374 to 377 and 378 to 381.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 383 and 382, and the off level from 385 and 384.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 386 and SOC off at byte 387.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With


        ' 391 = 121 + 15 × 18, so the 18-byte spacing holds through the last of the sixteen load
        ' parameters.
        With settings_mps_load_15

            ' Load 15 is the last block. Its final read, off_SOC at 391 + 14 = 405, sets the
            ' minimum array length of 406 bytes.
            i = 391

            ' The control byte for load 15 is byte 391, decoded with the same bit numbers as every
            ' other load.
            .manual_on_off = return_bit_true_false(0, bytes_sending_settings(i + 0))
            .soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(i + 0))
            .timer1_active = return_bit_true_false(2, bytes_sending_settings(i + 0))
            .timer2_active = return_bit_true_false(3, bytes_sending_settings(i + 0))

            ' The windows are at bytes 392 to 395 and 396 to 399.
            .on_time1_hours = (bytes_sending_settings(i + 1))
            .on_time1_minutes = (bytes_sending_settings(i + 2))
            .off_time1_hours = (bytes_sending_settings(i + 3))
            .off_time1_minutes = (bytes_sending_settings(i + 4))

            .on_time2_hours = (bytes_sending_settings(i + 5))
            .on_time2_minutes = (bytes_sending_settings(i + 6))
            .off_time2_hours = (bytes_sending_settings(i + 7))
            .off_time2_minutes = (bytes_sending_settings(i + 8))

            ' The on level comes from bytes 401 and 400, and the off level from 403 and 402.
            .on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 10), bytes_sending_settings(i + 9))
            .off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(i + 12), bytes_sending_settings(i + 11))

            ' SOC on is at byte 404. The off SOC read at 405 is the final access, and the function
            ' ends without touching bytes 406 to 408, which would complete load 15's 18-byte
            ' block.
            .on_SOC = (bytes_sending_settings(i + 13))
            .off_SOC = (bytes_sending_settings(i + 14))

        End With


    End Function


End Module
