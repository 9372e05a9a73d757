''' <summary>
''' Converts settings bytes read from the controller into the settings records. Every field sits at
''' a fixed byte index, so the byte layout and the indices here must always change together. No
''' length or content check is made before reading.
''' </summary>
Module Umrechnung_bytes_in_struct_status_settings_ab206
    ''' <summary>
    ''' Fills the MCU record and the sixteen load records from one buffer. The highest index read is
    ''' 570 (load 15, offset 14), so the buffer needs at least 571 bytes. A shorter buffer throws
    ''' IndexOutOfRangeException partway through, and the records decoded before that point have
    ''' already been overwritten through ByRef. A Nothing buffer throws NullReferenceException at
    ''' the first read, before any field is written. Bytes outside the ranges named below are not
    ''' read, so their content has no effect on the result.
    ''' </summary>
    Public Function sending_bytes_in_setting_mcu_structure_ab206(ByVal bytes_sending_settings() As Byte, ByRef settings_of_the_mcu As Variablen_Strukturen.SETTINGS_MCU, ByRef settings_mps_load_00 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_01 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_02 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_03 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_04 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_05 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_06 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_07 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_08 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_09 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_10 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_11 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_12 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_13 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_14 As Variablen_Strukturen.SETTINGS_MPS_LOAD, ByRef settings_mps_load_15 As Variablen_Strukturen.SETTINGS_MPS_LOAD)
        ' Base index of the block being decoded. Every read is startet plus a fixed field offset,
        ' so moving a block only means changing its startet value, while the offsets stay the
        ' same.
        Dim startet As Integer = 0

        ' Two-byte values are always passed with the higher-indexed byte first and the
        ' lower-indexed byte second, here bytes 1 and 0. New fields must follow the same order,
        ' because swapping the two arguments changes the decoded value. Bytes 0 to 7 hold four
        ' such pairs.
        settings_of_the_mcu.intervall_short_time_datalogger = Umrechnung_bytes_in_struct_status_settings_NEU.time_calculation(bytes_sending_settings(1), bytes_sending_settings(0))
        ' Battery capacity comes from bytes 3 and 2, higher index first.
        settings_of_the_mcu.battery_amperehours = Umrechnung_bytes_in_struct_status_settings_NEU.Ah_calculation(bytes_sending_settings(3), bytes_sending_settings(2))
        ' Upper emergency level comes from bytes 5 and 4.
        settings_of_the_mcu.emergency_high_voltage_level = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(5), bytes_sending_settings(4))
        ' Lower emergency level comes from bytes 7 and 6. The fixed header ends here at byte 7.
        settings_of_the_mcu.emergency_low_voltage_level = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(7), bytes_sending_settings(6))

        startet = 8

        ' The parallel block starts at byte 83, so bytes 8 to 82 are not read by this function.
        startet = 83 '83

        ' Bytes 83 to 86 are copied as single unscaled bytes, so each value lies between 0 and
        ' 255. The count is stored as read and is not compared with the three address fields that
        ' follow.
        settings_of_the_mcu.number_of_parallel_connected_MPS = bytes_sending_settings(startet + 0)
        ' Byte 84 holds the first parallel address. It is copied as it stands, so an address of 0
        ' passes through unchanged, and it is read whatever number of parallel units byte 83
        ' reports.
        settings_of_the_mcu.adress_parallel_MPS1 = bytes_sending_settings(startet + 1)
        ' Byte 85 holds the second parallel address. Like byte 84 it is stored without any lookup
        ' or range check, so any value from 0 to 255 reaches the record.
        settings_of_the_mcu.adress_parallel_MPS2 = bytes_sending_settings(startet + 2)
        ' Bytes 87 to 116 are not read. The charge block begins at byte 117.
        settings_of_the_mcu.adress_parallel_MPS3 = bytes_sending_settings(startet + 3)
        '110

        startet = 117 '117

        ' Byte 117 carries three mode flags at positions 0, 1 and 2. Its other positions are not
        ' read. The charge block uses bytes 117 to 150.
        settings_of_the_mcu.Boostmode_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Position 1 of byte 117 is read here. Each of the three mode flags is decoded from that
        ' single byte by its own call, so one byte value sets all three together. For example, a
        ' byte with only positions 0 and 2 set activates boost and main charge but not equal mode.
        settings_of_the_mcu.Equalmode_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 0))
        ' Position 2 is the last mode flag taken from byte 117. Positions 3 to 7 of that byte have
        ' no field in the record, so setting them has no effect on this function's result.
        settings_of_the_mcu.Maincharge_mode_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))

        ' Float voltage comes from bytes 119 and 118. Every voltage and time pair in this block
        ' uses the same higher-index-first order.
        settings_of_the_mcu.Float_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 2), bytes_sending_settings(startet + 1))
        ' Float activation voltage comes from bytes 121 and 120.
        settings_of_the_mcu.Float_activation_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 4), bytes_sending_settings(startet + 3))
        ' Float period comes from bytes 123 and 122.
        settings_of_the_mcu.Float_time_periode_minutes = Umrechnung_bytes_in_struct_status_settings_NEU.time_calculation(bytes_sending_settings(startet + 6), bytes_sending_settings(startet + 5))

        ' Boost voltage comes from bytes 125 and 124.
        settings_of_the_mcu.Boost_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 8), bytes_sending_settings(startet + 7))
        ' Boost activation voltage comes from bytes 127 and 126.
        settings_of_the_mcu.Boost_activation_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Boost period comes from bytes 129 and 128.
        settings_of_the_mcu.Boost_time_periode = Umrechnung_bytes_in_struct_status_settings_NEU.time_calculation(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        ' Daily boost period comes from bytes 131 and 130.
        settings_of_the_mcu.Boost_daily_time_periode_minutes = Umrechnung_bytes_in_struct_status_settings_NEU.time_calculation(bytes_sending_settings(startet + 14), bytes_sending_settings(startet + 13))


        ' Equal voltage comes from bytes 133 and 132.
        settings_of_the_mcu.Equal_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 16), bytes_sending_settings(startet + 15))
        ' Equal activation voltage comes from bytes 135 and 134.
        settings_of_the_mcu.Equal_activation_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 18), bytes_sending_settings(startet + 17))
        ' Equal period comes from bytes 137 and 136.
        settings_of_the_mcu.Equal_time_periode_minutes = Umrechnung_bytes_in_struct_status_settings_NEU.time_calculation(bytes_sending_settings(startet + 20), bytes_sending_settings(startet + 19))

        ' Main charge voltage comes from bytes 139 and 138.
        settings_of_the_mcu.Maincharge_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 22), bytes_sending_settings(startet + 21))
        ' Byte 140 is copied unscaled, so the day interval lies between 0 and 255, and 0 is passed
        ' through as it stands.
        settings_of_the_mcu.Maincharge_day_intervall = bytes_sending_settings(startet + 23)
        ' Main charge period comes from bytes 142 and 141.
        settings_of_the_mcu.Maincharge_time_periode_minutes = Umrechnung_bytes_in_struct_status_settings_NEU.time_calculation(bytes_sending_settings(startet + 25), bytes_sending_settings(startet + 24))
        ' Byte 143 is stored as its unsigned value 0 to 255. No sign or scaling is applied here.
        settings_of_the_mcu.Temperature_compensation_mV_per_T = bytes_sending_settings(startet + 26)
        ' Byte 144 is handed whole to the helper, which chooses between PWM and bank switching.
        settings_of_the_mcu.PWM_or_Bank_Switching = Umrechnung_bytes_in_struct_status_settings_NEU.return_Bank_or_Pwm_by_settings(bytes_sending_settings(startet + 27))

        ' Bank switching upper level comes from bytes 146 and 145.
        settings_of_the_mcu.Bank_Switching_high_level = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 29), bytes_sending_settings(startet + 28))
        ' Bank switching lower level comes from bytes 148 and 147.
        settings_of_the_mcu.Bank_Switching_low_level = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 31), bytes_sending_settings(startet + 30))
        ' Byte 149 is copied unscaled, so the minimum off time lies between 0 and 255.
        settings_of_the_mcu.Bank_Switching_min_off_time = bytes_sending_settings(startet + 32)
        ' Byte 150 is decoded twice, here and for the battery type below. Both values come from
        ' the same byte, so they must move together if the layout changes.
        settings_of_the_mcu.System_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_system_voltage(bytes_sending_settings(startet + 33))
        ' The battery type is the second value taken from byte 150, after the system voltage. Each
        ' helper receives the whole byte and makes its own choice from it. Moving either field to
        ' another index without moving the other would make the two values come from different
        ' bytes.
        settings_of_the_mcu.battery_type = Umrechnung_bytes_in_struct_status_settings_NEU.return_battery_type(bytes_sending_settings(startet + 33))
        '174
        '174

        startet = 181

        ' Load blocks are 25 bytes apart and start at 181, so load n begins at 181 + 25 × n. For
        ' example, load 07 begins at 181 + 175 = 356. Only offsets 0 to 14 of each block are read,
        ' and offsets 15 to 24 are skipped. Load 00 reads bytes 181 to 195, and bytes 151 to 180
        ' are not read.
        settings_mps_load_00.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' This helper receives the whole flag byte at offset 0. The flag reads around it each pick
        ' a single position.
        settings_mps_load_00.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        ' Positions 2 and 3 of the same flag byte switch the two timer windows.
        settings_mps_load_00.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        ' Timer 2 is position 3 of byte 181, right after timer 1 at position 2. Position 1 of this
        ' byte is not picked by return_bit_true_false; the whole byte goes to
        ' return_soc_voltage_controlled instead. Positions 4 to 7 are not read by any call in a
        ' load block.
        settings_mps_load_00.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Offsets 1 to 8 hold two on/off windows, with the hour byte before the minute byte. Each
        ' is a raw byte with no range check, so values above 23 or 59 pass through unchanged.
        settings_mps_load_00.on_time1_hours = bytes_sending_settings(startet + 1)
        ' Byte 183 holds the first on-window minutes, right after its hour byte 182. For example,
        ' bytes 182 and 183 holding 6 and 30 give on_time1_hours 6 and on_time1_minutes 30, with
        ' no joining into a single time value.
        settings_mps_load_00.on_time1_minutes = bytes_sending_settings(startet + 2)
        ' Byte 184 holds the first off-window hour. The on and off windows are separate byte
        ' pairs, so nothing requires the off time to fall after the on time.
        settings_mps_load_00.off_time1_hours = bytes_sending_settings(startet + 3)
        ' Byte 185 holds the first off-window minutes, the last byte of window 1.
        settings_mps_load_00.off_time1_minutes = bytes_sending_settings(startet + 4)
        ' Byte 186 starts window 2 with its on hour. Window 2 is read whether or not timer2_active
        ' came out set, so its bytes always reach the record.
        settings_mps_load_00.on_time2_hours = bytes_sending_settings(startet + 5)
        ' Byte 187 holds the second on-window minutes.
        settings_mps_load_00.on_time2_minutes = bytes_sending_settings(startet + 6)
        ' Byte 188 holds the second off-window hour.
        settings_mps_load_00.off_time2_hours = bytes_sending_settings(startet + 7)
        ' Byte 189 holds the second off-window minutes, the last time byte of load 00. Offsets 1
        ' to 8 map to bytes 182 to 189 in this block.
        settings_mps_load_00.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' The on and off battery voltages come from offset pairs 10/9 and 12/11, higher index
        ' first as elsewhere.
        settings_mps_load_00.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' For load 00 the on voltage uses bytes 191 and 190, and the off voltage uses bytes 193
        ' and 192. Both go through the same helper as the MCU thresholds, so a change to that
        ' helper's scaling changes these fields as well.
        settings_mps_load_00.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        ' The SOC thresholds at offsets 13 and 14 are raw bytes from 0 to 255. No limit of 100 is
        ' applied here.
        settings_mps_load_00.on_SOC = bytes_sending_settings(startet + 13)
        ' The off SOC is byte 195, the last byte read for load 00, and the on SOC is byte 194. The
        ' two values are not compared, so an off level above the on level is stored as it is.
        ' Bytes 196 to 205 are skipped before load 01.
        settings_mps_load_00.off_SOC = bytes_sending_settings(startet + 14)
        '196

        startet = 206

        ' Load 01 reads bytes 206 to 220, using the same field offsets as load 00.
        settings_mps_load_01.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' For load 01 the flag byte is byte 206, which is 181 plus 25. As in load 00, the whole
        ' byte goes to return_soc_voltage_controlled, while the calls around it each pick a single
        ' position.
        settings_mps_load_01.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        ' Timer 1 of load 01 is position 2 of byte 206.
        settings_mps_load_01.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        ' Timer 2 of load 01 is position 3 of byte 206. Positions 4 to 7 of this byte are not
        ' read.
        settings_mps_load_01.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' The hour byte comes before the minute byte, as in every load block.
        settings_mps_load_01.on_time1_hours = bytes_sending_settings(startet + 1)
        ' Load 01 on-window 1 uses byte 207 for the hour and byte 208 for the minutes.
        settings_mps_load_01.on_time1_minutes = bytes_sending_settings(startet + 2)
        ' Byte 209 holds the load 01 first off hour.
        settings_mps_load_01.off_time1_hours = bytes_sending_settings(startet + 3)
        ' Byte 210 holds the load 01 first off minutes.
        settings_mps_load_01.off_time1_minutes = bytes_sending_settings(startet + 4)
        ' Byte 211 starts window 2 of load 01 with the on hour.
        settings_mps_load_01.on_time2_hours = bytes_sending_settings(startet + 5)
        ' Byte 212 holds the load 01 second on minutes.
        settings_mps_load_01.on_time2_minutes = bytes_sending_settings(startet + 6)
        ' Byte 213 holds the load 01 second off hour.
        settings_mps_load_01.off_time2_hours = bytes_sending_settings(startet + 7)
        ' Byte 214 holds the load 01 second off minutes, the last time byte of this block.
        settings_mps_load_01.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' The load 01 on voltage comes from bytes 216 and 215, passed higher index first. Swapping
        ' the two arguments would give a different value from the same pair.
        settings_mps_load_01.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' The load 01 off voltage comes from bytes 218 and 217.
        settings_mps_load_01.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        ' The load 01 on SOC is byte 219, a raw value from 0 to 255.
        settings_mps_load_01.on_SOC = bytes_sending_settings(startet + 13)
        ' The load 01 off SOC is byte 220, the block's last read byte. Bytes 221 to 230 are
        ' skipped before load 02.
        settings_mps_load_01.off_SOC = bytes_sending_settings(startet + 14)
        '221


        startet = 231

        ' Load 02 reads bytes 231 to 245.
        settings_mps_load_02.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 02's flag byte is 231, which is 181 plus 2 × 25. The three flag reads and this
        ' helper call all take the same byte.
        settings_mps_load_02.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_02.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        ' Positions 2 and 3 of byte 231 set the two timer flags of load 02.
        settings_mps_load_02.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 02 time bytes run from 232 to 239: on hour 232, on minutes 233, off hour 234, off
        ' minutes 235 for window 1.
        settings_mps_load_02.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_02.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_02.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_02.off_time1_minutes = bytes_sending_settings(startet + 4)
        ' Window 2 of load 02 uses bytes 236 to 239, in the same hour-before-minute order.
        settings_mps_load_02.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_02.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_02.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_02.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 02 on voltage comes from bytes 241 and 240.
        settings_mps_load_02.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 02 off voltage comes from bytes 243 and 242.
        settings_mps_load_02.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_02.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 02 SOC thresholds are bytes 244 (on) and 245 (off). Bytes 246 to 255 are skipped
        ' before load 03.
        settings_mps_load_02.off_SOC = bytes_sending_settings(startet + 14)
        '255

        startet = 256

        ' Load 03 reads bytes 256 to 270.
        settings_mps_load_03.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 03's flag byte is 256, which is 181 plus 3 × 25. A value of 0 in this byte clears
        ' every flag picked from it by position.
        settings_mps_load_03.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_03.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_03.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 03 window 1 is bytes 257 to 260, with each hour byte before its minute byte.
        settings_mps_load_03.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_03.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_03.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_03.off_time1_minutes = bytes_sending_settings(startet + 4)
        ' Load 03 window 2 is bytes 261 to 264. Hours above 23 or minutes above 59 are stored
        ' unchanged.
        settings_mps_load_03.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_03.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_03.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_03.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 03 on voltage comes from bytes 266 and 265.
        settings_mps_load_03.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 03 off voltage comes from bytes 268 and 267.
        settings_mps_load_03.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_03.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 03 SOC values are bytes 269 (on) and 270 (off). Bytes 271 to 280 are not read.
        settings_mps_load_03.off_SOC = bytes_sending_settings(startet + 14)
        '280

        startet = 281

        ' Load 04 reads bytes 281 to 295.
        settings_mps_load_04.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 04's flag byte is 281, which is 181 plus 4 × 25. Its positions 0, 2 and 3 set the
        ' manual and timer flags.
        settings_mps_load_04.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_04.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_04.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 04 window 1 is bytes 282 to 285.
        settings_mps_load_04.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_04.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_04.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_04.off_time1_minutes = bytes_sending_settings(startet + 4)
        ' Load 04 window 2 is bytes 286 to 289.
        settings_mps_load_04.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_04.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_04.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_04.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 04 on voltage comes from bytes 291 and 290.
        settings_mps_load_04.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 04 off voltage comes from bytes 293 and 292.
        settings_mps_load_04.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_04.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 04 SOC values are bytes 294 (on) and 295 (off). Bytes 296 to 305 are skipped.
        settings_mps_load_04.off_SOC = bytes_sending_settings(startet + 14)
        '305

        startet = 306

        ' Load 05 reads bytes 306 to 320.
        settings_mps_load_05.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 05's flag byte is 306, which is 181 plus 5 × 25.
        settings_mps_load_05.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_05.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_05.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 05 window 1 is bytes 307 to 310, and window 2 follows at 311 to 314.
        settings_mps_load_05.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_05.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_05.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_05.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_05.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_05.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_05.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_05.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 05 on voltage comes from bytes 316 and 315.
        settings_mps_load_05.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 05 off voltage comes from bytes 318 and 317.
        settings_mps_load_05.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_05.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 05 SOC values are bytes 319 (on) and 320 (off). Bytes 321 to 330 are not read.
        settings_mps_load_05.off_SOC = bytes_sending_settings(startet + 14)
        '330

        startet = 331

        ' Load 06 reads bytes 331 to 345.
        settings_mps_load_06.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 06's flag byte is 331, which is 181 plus 6 × 25.
        settings_mps_load_06.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_06.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_06.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 06 window 1 is bytes 332 to 335, and window 2 is bytes 336 to 339.
        settings_mps_load_06.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_06.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_06.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_06.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_06.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_06.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_06.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_06.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 06 on voltage comes from bytes 341 and 340.
        settings_mps_load_06.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 06 off voltage comes from bytes 343 and 342.
        settings_mps_load_06.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_06.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 06 SOC values are bytes 344 (on) and 345 (off). Bytes 346 to 355 are skipped.
        settings_mps_load_06.off_SOC = bytes_sending_settings(startet + 14)
        '355
        startet = 356

        ' Load 07 reads bytes 356 to 370.
        settings_mps_load_07.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 07's flag byte is 356, the worked example in the load-spacing comment above.
        settings_mps_load_07.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_07.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_07.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 07 window 1 is bytes 357 to 360, and window 2 is bytes 361 to 364.
        settings_mps_load_07.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_07.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_07.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_07.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_07.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_07.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_07.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_07.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 07 on voltage comes from bytes 366 and 365.
        settings_mps_load_07.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 07 off voltage comes from bytes 368 and 367.
        settings_mps_load_07.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_07.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 07 SOC values are bytes 369 (on) and 370 (off). Bytes 371 to 380 are not read.
        settings_mps_load_07.off_SOC = bytes_sending_settings(startet + 14)
        '380!

        startet = 381

        ' Load 08 reads bytes 381 to 395.
        settings_mps_load_08.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 08's flag byte is 381, which is 181 plus 8 × 25.
        settings_mps_load_08.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_08.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_08.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 08 window 1 is bytes 382 to 385, and window 2 is bytes 386 to 389.
        settings_mps_load_08.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_08.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_08.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_08.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_08.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_08.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_08.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_08.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 08 on voltage comes from bytes 391 and 390.
        settings_mps_load_08.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 08 off voltage comes from bytes 393 and 392.
        settings_mps_load_08.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_08.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 08 SOC values are bytes 394 (on) and 395 (off). Bytes 396 to 405 are skipped.
        settings_mps_load_08.off_SOC = bytes_sending_settings(startet + 14)
        '405

        startet = 406

        ' Load 09 reads bytes 406 to 420.
        settings_mps_load_09.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 09's flag byte is 406, which is 181 plus 9 × 25.
        settings_mps_load_09.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_09.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_09.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 09 window 1 is bytes 407 to 410, and window 2 is bytes 411 to 414.
        settings_mps_load_09.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_09.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_09.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_09.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_09.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_09.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_09.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_09.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 09 on voltage comes from bytes 416 and 415.
        settings_mps_load_09.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 09 off voltage comes from bytes 418 and 417.
        settings_mps_load_09.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_09.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 09 SOC values are bytes 419 (on) and 420 (off). Bytes 421 to 430 are not read.
        settings_mps_load_09.off_SOC = bytes_sending_settings(startet + 14)
        '430

        startet = 431

        ' Load 10 reads bytes 431 to 445.
        settings_mps_load_10.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 10's flag byte is 431, which is 181 plus 10 × 25.
        settings_mps_load_10.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_10.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_10.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 10 window 1 is bytes 432 to 435, and window 2 is bytes 436 to 439.
        settings_mps_load_10.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_10.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_10.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_10.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_10.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_10.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_10.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_10.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 10 on voltage comes from bytes 441 and 440.
        settings_mps_load_10.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 10 off voltage comes from bytes 443 and 442.
        settings_mps_load_10.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_10.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 10 SOC values are bytes 444 (on) and 445 (off). Bytes 446 to 455 are skipped.
        settings_mps_load_10.off_SOC = bytes_sending_settings(startet + 14)
        '455

        startet = 456

        ' Load 11 reads bytes 456 to 470.
        settings_mps_load_11.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 11's flag byte is 456, which is 181 plus 11 × 25.
        settings_mps_load_11.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_11.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_11.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 11 window 1 is bytes 457 to 460, and window 2 is bytes 461 to 464.
        settings_mps_load_11.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_11.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_11.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_11.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_11.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_11.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_11.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_11.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 11 on voltage comes from bytes 466 and 465.
        settings_mps_load_11.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 11 off voltage comes from bytes 468 and 467.
        settings_mps_load_11.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_11.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 11 SOC values are bytes 469 (on) and 470 (off). Bytes 471 to 480 are not read.
        settings_mps_load_11.off_SOC = bytes_sending_settings(startet + 14)
        '480

        startet = 481

        ' Load 12 reads bytes 481 to 495.
        settings_mps_load_12.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 12's flag byte is 481, which is 181 plus 12 × 25.
        settings_mps_load_12.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_12.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_12.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 12 window 1 is bytes 482 to 485, and window 2 is bytes 486 to 489.
        settings_mps_load_12.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_12.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_12.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_12.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_12.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_12.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_12.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_12.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 12 on voltage comes from bytes 491 and 490.
        settings_mps_load_12.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 12 off voltage comes from bytes 493 and 492.
        settings_mps_load_12.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_12.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 12 SOC values are bytes 494 (on) and 495 (off). Bytes 496 to 505 are skipped.
        settings_mps_load_12.off_SOC = bytes_sending_settings(startet + 14)
        '505

        startet = 506

        ' Load 13 reads bytes 506 to 520.
        settings_mps_load_13.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 13's flag byte is 506, which is 181 plus 13 × 25.
        settings_mps_load_13.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_13.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_13.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 13 window 1 is bytes 507 to 510, and window 2 is bytes 511 to 514.
        settings_mps_load_13.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_13.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_13.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_13.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_13.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_13.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_13.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_13.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 13 on voltage comes from bytes 516 and 515.
        settings_mps_load_13.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 13 off voltage comes from bytes 518 and 517.
        settings_mps_load_13.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_13.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 13 SOC values are bytes 519 (on) and 520 (off). Bytes 521 to 530 are not read.
        settings_mps_load_13.off_SOC = bytes_sending_settings(startet + 14)

        '530

        startet = 531

        ' Load 14 reads bytes 531 to 545.
        settings_mps_load_14.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 14's flag byte is 531, which is 181 plus 14 × 25. A buffer that ends before this
        ' byte throws here, after loads 00 to 13 and the MCU record have already been written.
        settings_mps_load_14.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_14.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_14.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 14 window 1 is bytes 532 to 535, and window 2 is bytes 536 to 539.
        settings_mps_load_14.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_14.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_14.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_14.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_14.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_14.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_14.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_14.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 14 on voltage comes from bytes 541 and 540.
        settings_mps_load_14.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 14 off voltage comes from bytes 543 and 542.
        settings_mps_load_14.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_14.on_SOC = bytes_sending_settings(startet + 13)
        ' Load 14 SOC values are bytes 544 (on) and 545 (off). Bytes 546 to 555 are skipped.
        settings_mps_load_14.off_SOC = bytes_sending_settings(startet + 14)

        '555
        startet = 556

        ' Load 15 reads bytes 556 to 570. Byte 570 is the highest index this function reads, and
        ' it sets the minimum buffer length of 571.
        settings_mps_load_15.manual_on_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 0))
        ' Load 15's flag byte is 556, which is 181 plus 15 × 25. The same byte feeds the manual
        ' flag above and the two timer flags below.
        settings_mps_load_15.soc_voltage_controlled = Umrechnung_bytes_in_struct_status_settings_NEU.return_soc_voltage_controlled(bytes_sending_settings(startet + 0))
        settings_mps_load_15.timer1_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 0))
        settings_mps_load_15.timer2_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 0))

        ' Load 15 window 1 is bytes 557 to 560, and window 2 is bytes 561 to 564.
        settings_mps_load_15.on_time1_hours = bytes_sending_settings(startet + 1)
        settings_mps_load_15.on_time1_minutes = bytes_sending_settings(startet + 2)
        settings_mps_load_15.off_time1_hours = bytes_sending_settings(startet + 3)
        settings_mps_load_15.off_time1_minutes = bytes_sending_settings(startet + 4)
        settings_mps_load_15.on_time2_hours = bytes_sending_settings(startet + 5)
        settings_mps_load_15.on_time2_minutes = bytes_sending_settings(startet + 6)
        settings_mps_load_15.off_time2_hours = bytes_sending_settings(startet + 7)
        settings_mps_load_15.off_time2_minutes = bytes_sending_settings(startet + 8)

        ' Load 15 on voltage comes from bytes 566 and 565.
        settings_mps_load_15.on_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Load 15 off voltage comes from bytes 568 and 567, the last voltage pair this function
        ' reads.
        settings_mps_load_15.off_Battery_voltage = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_mps_load_15.on_SOC = bytes_sending_settings(startet + 13)
        ' Byte 570 is the off SOC of load 15 and the final read. With a 570-byte buffer, every
        ' earlier field, including load 15's on SOC from byte 569, is already written when the
        ' exception is thrown here.
        settings_mps_load_15.off_SOC = bytes_sending_settings(startet + 14)

    End Function
    ''''''''''''''''''''''''''''''''''''''''''''''''# NEUES RELAIS ab 1.0.0.a #''''''''''''''''''''''''''''''''''''''''''''''
    Public Function sending_relay_bytes_in_setting_mcu_structure(ByVal bytes_sending_settings() As Byte, ByRef settings_relay_of_the_mcu As Variablen_Strukturen.SETTINGS_RELAY_MCU)
        ' Fills the relay record for five relays. Offsets count from index 0 of the buffer passed
        ' in. Relay blocks are 37 bytes apart, so relay n starts at 37 × (n − 1); for example,
        ' relay 4 starts at 111. The highest index read is 148 + 29 = 177, so the buffer needs at
        ' least 178 bytes. A shorter buffer throws after the earlier relays' fields have already
        ' been written into the caller's record.
        Dim startet As Integer = 0

        ' Relay 1 reads bytes 0 to 29. In every 37-byte relay block, offset 26 and offsets 30 to
        ' 36 are not read.
        startet = 0 'Relais 1

        ' Offset 0 is shared. The conditions helper receives the whole byte, while position 4 of
        ' the same byte is read separately as the exercise flag.
        settings_relay_of_the_mcu.relaise_1_conditions = Umrechnung_bytes_in_struct_status_settings_NEU.return_relay_conditions(bytes_sending_settings(startet + 0))
        ' The exercise flag is position 4 of byte 0. The same byte is also handed whole to
        ' return_relay_conditions, so both fields change when that byte changes.
        settings_relay_of_the_mcu.relaise_1_exercisemode = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 0))

        ' Relay times at offsets 1 to 8 store the minute byte before the hour byte, the reverse of
        ' the load blocks. Both layouts must be kept as they are when either one is edited. The
        ' values are raw bytes with no range check.
        settings_relay_of_the_mcu.relaise_1_time_1_on_minutes = bytes_sending_settings(startet + 1)
        ' Byte 2 holds the hour of relay 1's first on time, after the minute byte 1. For example,
        ' bytes 1 and 2 holding 15 and 7 give minutes 15 and hours 7. The load decoder would read
        ' the same pair as hour 15 and minute 7.
        settings_relay_of_the_mcu.relaise_1_time_1_on_hours = bytes_sending_settings(startet + 2)
        settings_relay_of_the_mcu.relaise_1_time_1_off_minutes = bytes_sending_settings(startet + 3)
        ' Bytes 3 and 4 are relay 1's first off time, with the minute byte before the hour byte.
        settings_relay_of_the_mcu.relaise_1_time_1_off_hours = bytes_sending_settings(startet + 4)
        settings_relay_of_the_mcu.relaise_1_time_2_on_minutes = bytes_sending_settings(startet + 5)
        ' Bytes 5 and 6 are relay 1's second on time, and bytes 7 and 8 its second off time.
        settings_relay_of_the_mcu.relaise_1_time_2_on_hours = bytes_sending_settings(startet + 6)
        settings_relay_of_the_mcu.relaise_1_time_2_off_minutes = bytes_sending_settings(startet + 7)
        settings_relay_of_the_mcu.relaise_1_time_2_off_hours = bytes_sending_settings(startet + 8)

        ' The on and off voltages come from offset pairs 10/9 and 12/11, higher index first.
        settings_relay_of_the_mcu.relaise_1_battery_voltage_on = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' The off voltage uses bytes 12 and 11, and the on voltage uses bytes 10 and 9. Both share
        ' the helper used for the MCU and load voltages.
        settings_relay_of_the_mcu.relaise_1_battery_voltage_off = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        ' The SOC on and off values at offsets 13 and 14 are raw bytes from 0 to 255.
        settings_relay_of_the_mcu.relaise_1_battery_SOC_on = bytes_sending_settings(startet + 13)
        ' Byte 14 is relay 1's SOC off value. It is not compared with the on value in byte 13.
        settings_relay_of_the_mcu.relaise_1_battery_SOC_off = bytes_sending_settings(startet + 14)

        ' The event voltage comes from offsets 16 and 15, higher index first.
        settings_relay_of_the_mcu.relaise_1_battery_voltage_event_controller = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 16), bytes_sending_settings(startet + 15))
        ' The SOC event value at offset 17 is a raw byte from 0 to 255.
        settings_relay_of_the_mcu.relaise_1_battery_SOC_event_controller = bytes_sending_settings(startet + 17)
        ' The temperature event value at offset 18 is stored as an unsigned byte from 0 to 255. No
        ' sign is applied here.
        settings_relay_of_the_mcu.relaise_1_battery_temperature_event_controller = bytes_sending_settings(startet + 18)

        ' Byte 19 contributes only positions 6 and 7. Positions 0 to 5 are not read, so they have
        ' no effect on the record.
        settings_relay_of_the_mcu.relaise_1_Reset_only_after_Resetcommand = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 19))
        ' Position 7 of byte 19 is the normally-active flag, the highest position of that byte.
        settings_relay_of_the_mcu.relaise_1_Relay_normally_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 19))

        ' Byte 20 supplies four MCU event flags at positions 0 to 3. Positions 4 to 7 of byte 20
        ' are not read.
        settings_relay_of_the_mcu.relaise_1_event_MCU_devices_lost = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_1_event_MCU_power_up = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_1_event_MCU_bus_problem = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 20))
        ' Position 3 of byte 20 is the last MCU event flag taken from this byte.
        settings_relay_of_the_mcu.relaise_1_event_MCU_battery_overvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 20))

        ' Byte 21 uses positions 0 to 5. Positions 6 and 7 are not read.
        settings_relay_of_the_mcu.relaise_1_event_MCU_intern_Temp_lower_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 21))
        ' Each flag in byte 21 is read by its own call. For example, a byte value with only
        ' positions 1 and 3 set turns on the higher-temperature and higher-voltage flags only.
        settings_relay_of_the_mcu.relaise_1_event_MCU_intern_Temp_higher_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_1_event_MCU_Bat_voltage_lower_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_1_event_MCU_Bat_voltage_higher_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_1_event_MCU_SOC_lower_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 21))
        ' Position 5 is the last flag read from byte 21.
        settings_relay_of_the_mcu.relaise_1_event_MCU_SOC_higher_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 21))

        ' Byte 22 uses positions 0 to 6 for load events. Position 7 is not read.
        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_switch_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_HVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_LVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_EVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_I_nominal_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_temperature_90_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 22))
        ' Position 6 of byte 22 is the highest load event position read.
        settings_relay_of_the_mcu.relaise_1_event_MPS_Load_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 22))

        ' Byte 23 uses positions 0 to 6 for charger events. Position 7 is not read.
        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_night = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_off_on = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_overtemperature = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_endofcharge_reached = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_bad_battery = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 23))
        ' Position 6 of byte 23 is the highest charger event position read.
        settings_relay_of_the_mcu.relaise_1_event_MPS_charger_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 23))

        ' Byte 24 contributes only position 0.
        settings_relay_of_the_mcu.relaise_1_event_MCS_Overflow = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 24))

        ' Byte 25 uses all eight positions, 0 to 7.
        settings_relay_of_the_mcu.relaise_1_event_MPPT_not_charging = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 25))
        ' Byte 25 is fully used, so any of its 256 values maps to a distinct combination of the
        ' eight MPPT flags.
        settings_relay_of_the_mcu.relaise_1_event_MPPT_not_mpp_tracking = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_1_event_MPPT_range_scanning = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_1_event_MPPT_too_high_bat_volt = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_1_event_MPPT_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_1_event_MPPT_high_solarvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_1_event_MPPT_high_intern_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 25))
        ' Position 7 of byte 25 closes the event flags. Offset 26, which is byte 26 for relay 1,
        ' comes next in the block but is skipped.
        settings_relay_of_the_mcu.relaise_1_event_MPPT_over_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 25))

        ' The exercise interval, period and start hour are raw single bytes at offsets 27 to 29.
        ' The period is therefore at most 255 minutes, and the start hour is not checked against
        ' 23.
        settings_relay_of_the_mcu.relaise_1_excerise_intervall_in_days = bytes_sending_settings(startet + 27)
        ' Byte 28 holds the exercise period as a single byte, so 255 is the largest period it can
        ' express.
        settings_relay_of_the_mcu.relaise_1_excerise_periode_in_minutes = bytes_sending_settings(startet + 28)
        ' Byte 29 holds the start hour and is the last byte of relay 1. Bytes 30 to 36 are skipped
        ' before relay 2 at 37.
        settings_relay_of_the_mcu.relaise_1_excerise_start_hour = bytes_sending_settings(startet + 29)
        '37
        startet = 37 'Relais 2

        ' Relay 2 reads bytes 37 to 66, using the same field offsets as relay 1 from base 37.
        settings_relay_of_the_mcu.relaise_2_conditions = Umrechnung_bytes_in_struct_status_settings_NEU.return_relay_conditions(bytes_sending_settings(startet + 0))
        ' Relay 2's conditions and exercise flag both come from byte 37, with the exercise flag at
        ' position 4 as in relay 1.
        settings_relay_of_the_mcu.relaise_2_exercisemode = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 0))

        ' Minute byte before hour byte, as in every relay block.
        settings_relay_of_the_mcu.relaise_2_time_1_on_minutes = bytes_sending_settings(startet + 1)
        ' Relay 2's first on time is minute byte 38 and hour byte 39. For example, bytes 38 and 39
        ' holding 0 and 12 give a first on time of minute 0, hour 12.
        settings_relay_of_the_mcu.relaise_2_time_1_on_hours = bytes_sending_settings(startet + 2)
        settings_relay_of_the_mcu.relaise_2_time_1_off_minutes = bytes_sending_settings(startet + 3)
        ' Relay 2's first off time is minute byte 40 and hour byte 41.
        settings_relay_of_the_mcu.relaise_2_time_1_off_hours = bytes_sending_settings(startet + 4)
        settings_relay_of_the_mcu.relaise_2_time_2_on_minutes = bytes_sending_settings(startet + 5)
        ' Relay 2's second on time is bytes 42 and 43, and its second off time is bytes 44 and 45.
        settings_relay_of_the_mcu.relaise_2_time_2_on_hours = bytes_sending_settings(startet + 6)
        settings_relay_of_the_mcu.relaise_2_time_2_off_minutes = bytes_sending_settings(startet + 7)
        settings_relay_of_the_mcu.relaise_2_time_2_off_hours = bytes_sending_settings(startet + 8)

        ' Voltage pairs again take the higher offset first.
        settings_relay_of_the_mcu.relaise_2_battery_voltage_on = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Relay 2's on voltage comes from bytes 47 and 46, and its off voltage from bytes 49 and
        ' 48.
        settings_relay_of_the_mcu.relaise_2_battery_voltage_off = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        ' Relay 2's SOC on and off values are raw bytes 50 and 51.
        settings_relay_of_the_mcu.relaise_2_battery_SOC_on = bytes_sending_settings(startet + 13)
        settings_relay_of_the_mcu.relaise_2_battery_SOC_off = bytes_sending_settings(startet + 14)

        ' Relay 2's event voltage comes from bytes 53 and 52, higher index first.
        settings_relay_of_the_mcu.relaise_2_battery_voltage_event_controller = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 16), bytes_sending_settings(startet + 15))
        ' Relay 2's SOC event value is raw byte 54.
        settings_relay_of_the_mcu.relaise_2_battery_SOC_event_controller = bytes_sending_settings(startet + 17)
        ' Relay 2's temperature event value is byte 55, stored unsigned like relay 1's.
        settings_relay_of_the_mcu.relaise_2_battery_temperature_event_controller = bytes_sending_settings(startet + 18)

        ' Relay 2's reset and normally-active flags are positions 6 and 7 of byte 56. Positions 0
        ' to 5 of that byte are not read.
        settings_relay_of_the_mcu.relaise_2_Reset_only_after_Resetcommand = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 19))
        settings_relay_of_the_mcu.relaise_2_Relay_normally_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 19))

        ' Relay 2's MCU event flags come from positions 0 to 3 of byte 57.
        settings_relay_of_the_mcu.relaise_2_event_MCU_devices_lost = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_2_event_MCU_power_up = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_2_event_MCU_bus_problem = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_2_event_MCU_battery_overvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 20))

        ' Relay 2's MCU threshold event flags come from positions 0 to 5 of byte 58.
        settings_relay_of_the_mcu.relaise_2_event_MCU_intern_Temp_lower_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_2_event_MCU_intern_Temp_higher_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_2_event_MCU_Bat_voltage_lower_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_2_event_MCU_Bat_voltage_higher_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_2_event_MCU_SOC_lower_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_2_event_MCU_SOC_higher_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 21))

        ' Relay 2's load event flags come from positions 0 to 6 of byte 59.
        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_switch_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_HVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_LVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_EVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_I_nominal_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_temperature_90_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_2_event_MPS_Load_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 22))

        ' Relay 2's charger event flags come from positions 0 to 6 of byte 60.
        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_night = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_off_on = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_overtemperature = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_endofcharge_reached = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_bad_battery = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_2_event_MPS_charger_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 23))

        ' Relay 2's overflow flag is position 0 of byte 61, the only position read from that byte.
        settings_relay_of_the_mcu.relaise_2_event_MCS_Overflow = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 24))

        ' Byte 25 of this block is absolute byte 62.
        settings_relay_of_the_mcu.relaise_2_event_MPPT_not_charging = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_2_event_MPPT_not_mpp_tracking = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_2_event_MPPT_range_scanning = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_2_event_MPPT_too_high_bat_volt = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_2_event_MPPT_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_2_event_MPPT_high_solarvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_2_event_MPPT_high_intern_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 25))
        ' Byte 63, which is offset 26 of relay 2, is skipped between the MPPT byte and the
        ' exercise fields.
        settings_relay_of_the_mcu.relaise_2_event_MPPT_over_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 25))

        ' Exercise fields are absolute bytes 64 to 66.
        settings_relay_of_the_mcu.relaise_2_excerise_intervall_in_days = bytes_sending_settings(startet + 27)
        settings_relay_of_the_mcu.relaise_2_excerise_periode_in_minutes = bytes_sending_settings(startet + 28)
        ' Byte 66 ends relay 2. Bytes 67 to 73 are skipped before relay 3.
        settings_relay_of_the_mcu.relaise_2_excerise_start_hour = bytes_sending_settings(startet + 29)
        '74

        startet = 74 'Relais 3

        ' Relay 3 reads bytes 74 to 103.
        settings_relay_of_the_mcu.relaise_3_conditions = Umrechnung_bytes_in_struct_status_settings_NEU.return_relay_conditions(bytes_sending_settings(startet + 0))
        ' Relay 3's conditions and exercise flag both come from byte 74, which is 2 × 37.
        settings_relay_of_the_mcu.relaise_3_exercisemode = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 0))

        ' Minute byte before hour byte, as in every relay block.
        settings_relay_of_the_mcu.relaise_3_time_1_on_minutes = bytes_sending_settings(startet + 1)
        ' Relay 3's first on time is minute byte 75 and hour byte 76.
        settings_relay_of_the_mcu.relaise_3_time_1_on_hours = bytes_sending_settings(startet + 2)
        settings_relay_of_the_mcu.relaise_3_time_1_off_minutes = bytes_sending_settings(startet + 3)
        ' Relay 3's first off time is minute byte 77 and hour byte 78.
        settings_relay_of_the_mcu.relaise_3_time_1_off_hours = bytes_sending_settings(startet + 4)
        settings_relay_of_the_mcu.relaise_3_time_2_on_minutes = bytes_sending_settings(startet + 5)
        ' Relay 3's second window uses bytes 79 to 82, with minutes before hours.
        settings_relay_of_the_mcu.relaise_3_time_2_on_hours = bytes_sending_settings(startet + 6)
        settings_relay_of_the_mcu.relaise_3_time_2_off_minutes = bytes_sending_settings(startet + 7)
        settings_relay_of_the_mcu.relaise_3_time_2_off_hours = bytes_sending_settings(startet + 8)

        ' Relay 3's on voltage comes from bytes 84 and 83.
        settings_relay_of_the_mcu.relaise_3_battery_voltage_on = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Relay 3's off voltage comes from bytes 86 and 85.
        settings_relay_of_the_mcu.relaise_3_battery_voltage_off = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_relay_of_the_mcu.relaise_3_battery_SOC_on = bytes_sending_settings(startet + 13)
        ' Relay 3's SOC on and off values are raw bytes 87 and 88.
        settings_relay_of_the_mcu.relaise_3_battery_SOC_off = bytes_sending_settings(startet + 14)

        ' Relay 3's event voltage comes from bytes 90 and 89, and its SOC and temperature event
        ' values from bytes 91 and 92.
        settings_relay_of_the_mcu.relaise_3_battery_voltage_event_controller = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 16), bytes_sending_settings(startet + 15))
        settings_relay_of_the_mcu.relaise_3_battery_SOC_event_controller = bytes_sending_settings(startet + 17)
        settings_relay_of_the_mcu.relaise_3_battery_temperature_event_controller = bytes_sending_settings(startet + 18)

        ' Relay 3's reset and normally-active flags are positions 6 and 7 of byte 93.
        settings_relay_of_the_mcu.relaise_3_Reset_only_after_Resetcommand = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 19))
        settings_relay_of_the_mcu.relaise_3_Relay_normally_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 19))

        ' Relay 3's MCU event flags come from positions 0 to 3 of byte 94.
        settings_relay_of_the_mcu.relaise_3_event_MCU_devices_lost = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_3_event_MCU_power_up = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_3_event_MCU_bus_problem = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_3_event_MCU_battery_overvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 20))

        ' Relay 3's threshold event flags come from positions 0 to 5 of byte 95.
        settings_relay_of_the_mcu.relaise_3_event_MCU_intern_Temp_lower_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_3_event_MCU_intern_Temp_higher_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_3_event_MCU_Bat_voltage_lower_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_3_event_MCU_Bat_voltage_higher_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_3_event_MCU_SOC_lower_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_3_event_MCU_SOC_higher_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 21))

        ' Relay 3's load event flags come from byte 96.
        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_switch_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_HVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_LVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_EVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_I_nominal_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_temperature_90_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_3_event_MPS_Load_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 22))

        ' Relay 3's charger event flags come from byte 97.
        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_night = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_off_on = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_overtemperature = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_endofcharge_reached = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_bad_battery = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_3_event_MPS_charger_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 23))

        ' Relay 3's overflow flag is position 0 of byte 98.
        settings_relay_of_the_mcu.relaise_3_event_MCS_Overflow = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 24))

        ' Relay 3's MPPT flags come from all eight positions of byte 99. Byte 100 is not read.
        settings_relay_of_the_mcu.relaise_3_event_MPPT_not_charging = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_3_event_MPPT_not_mpp_tracking = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_3_event_MPPT_range_scanning = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_3_event_MPPT_too_high_bat_volt = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_3_event_MPPT_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_3_event_MPPT_high_solarvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_3_event_MPPT_high_intern_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_3_event_MPPT_over_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 25))

        ' Exercise fields are absolute bytes 101 to 103.
        settings_relay_of_the_mcu.relaise_3_excerise_intervall_in_days = bytes_sending_settings(startet + 27)
        settings_relay_of_the_mcu.relaise_3_excerise_periode_in_minutes = bytes_sending_settings(startet + 28)
        ' Byte 103 ends relay 3. Bytes 104 to 110 are skipped before relay 4.
        settings_relay_of_the_mcu.relaise_3_excerise_start_hour = bytes_sending_settings(startet + 29)
        '111

        startet = 111 'Relais 4

        ' Relay 4 reads bytes 111 to 140.
        settings_relay_of_the_mcu.relaise_4_conditions = Umrechnung_bytes_in_struct_status_settings_NEU.return_relay_conditions(bytes_sending_settings(startet + 0))
        ' Relay 4's conditions and exercise flag both come from byte 111, which is 3 × 37.
        settings_relay_of_the_mcu.relaise_4_exercisemode = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 0))

        ' Minute byte before hour byte, as in every relay block.
        settings_relay_of_the_mcu.relaise_4_time_1_on_minutes = bytes_sending_settings(startet + 1)
        ' Relay 4's first on time is minute byte 112 and hour byte 113.
        settings_relay_of_the_mcu.relaise_4_time_1_on_hours = bytes_sending_settings(startet + 2)
        settings_relay_of_the_mcu.relaise_4_time_1_off_minutes = bytes_sending_settings(startet + 3)
        ' Relay 4's first off time is minute byte 114 and hour byte 115.
        settings_relay_of_the_mcu.relaise_4_time_1_off_hours = bytes_sending_settings(startet + 4)
        settings_relay_of_the_mcu.relaise_4_time_2_on_minutes = bytes_sending_settings(startet + 5)
        ' Relay 4's second window uses bytes 116 to 119.
        settings_relay_of_the_mcu.relaise_4_time_2_on_hours = bytes_sending_settings(startet + 6)
        settings_relay_of_the_mcu.relaise_4_time_2_off_minutes = bytes_sending_settings(startet + 7)
        settings_relay_of_the_mcu.relaise_4_time_2_off_hours = bytes_sending_settings(startet + 8)

        ' Relay 4's on voltage comes from bytes 121 and 120.
        settings_relay_of_the_mcu.relaise_4_battery_voltage_on = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' Relay 4's off voltage comes from bytes 123 and 122.
        settings_relay_of_the_mcu.relaise_4_battery_voltage_off = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        settings_relay_of_the_mcu.relaise_4_battery_SOC_on = bytes_sending_settings(startet + 13)
        ' Relay 4's SOC on and off values are raw bytes 124 and 125.
        settings_relay_of_the_mcu.relaise_4_battery_SOC_off = bytes_sending_settings(startet + 14)

        ' Relay 4's event voltage comes from bytes 127 and 126, and its SOC and temperature event
        ' values from bytes 128 and 129.
        settings_relay_of_the_mcu.relaise_4_battery_voltage_event_controller = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 16), bytes_sending_settings(startet + 15))
        settings_relay_of_the_mcu.relaise_4_battery_SOC_event_controller = bytes_sending_settings(startet + 17)
        settings_relay_of_the_mcu.relaise_4_battery_temperature_event_controller = bytes_sending_settings(startet + 18)

        ' Relay 4's reset and normally-active flags are positions 6 and 7 of byte 130.
        settings_relay_of_the_mcu.relaise_4_Reset_only_after_Resetcommand = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 19))
        settings_relay_of_the_mcu.relaise_4_Relay_normally_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 19))

        ' Relay 4's MCU event flags come from positions 0 to 3 of byte 131.
        settings_relay_of_the_mcu.relaise_4_event_MCU_devices_lost = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_4_event_MCU_power_up = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_4_event_MCU_bus_problem = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_4_event_MCU_battery_overvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 20))

        ' Relay 4's threshold event flags come from positions 0 to 5 of byte 132.
        settings_relay_of_the_mcu.relaise_4_event_MCU_intern_Temp_lower_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_4_event_MCU_intern_Temp_higher_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_4_event_MCU_Bat_voltage_lower_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_4_event_MCU_Bat_voltage_higher_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_4_event_MCU_SOC_lower_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_4_event_MCU_SOC_higher_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 21))

        ' Relay 4's load event flags come from byte 133.
        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_switch_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_HVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_LVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_EVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_I_nominal_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_temperature_90_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_4_event_MPS_Load_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 22))

        ' Relay 4's charger event flags come from byte 134.
        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_night = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_off_on = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_overtemperature = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_endofcharge_reached = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_bad_battery = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_4_event_MPS_charger_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 23))

        ' Relay 4's overflow flag is position 0 of byte 135.
        settings_relay_of_the_mcu.relaise_4_event_MCS_Overflow = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 24))

        ' Relay 4's MPPT flags come from byte 136. Byte 137 is not read.
        settings_relay_of_the_mcu.relaise_4_event_MPPT_not_charging = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_4_event_MPPT_not_mpp_tracking = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_4_event_MPPT_range_scanning = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_4_event_MPPT_too_high_bat_volt = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_4_event_MPPT_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_4_event_MPPT_high_solarvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_4_event_MPPT_high_intern_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_4_event_MPPT_over_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 25))

        ' Exercise fields are absolute bytes 138 to 140.
        settings_relay_of_the_mcu.relaise_4_excerise_intervall_in_days = bytes_sending_settings(startet + 27)
        settings_relay_of_the_mcu.relaise_4_excerise_periode_in_minutes = bytes_sending_settings(startet + 28)
        ' Byte 140 ends relay 4. Bytes 141 to 147 are skipped before relay 5.
        settings_relay_of_the_mcu.relaise_4_excerise_start_hour = bytes_sending_settings(startet + 29)
        '148


        startet = 148 'Relais 5

        ' Relay 5 reads bytes 148 to 177. Byte 177 is the highest index read, so the buffer must
        ' hold at least 178 bytes.
        settings_relay_of_the_mcu.relaise_5_conditions = Umrechnung_bytes_in_struct_status_settings_NEU.return_relay_conditions(bytes_sending_settings(startet + 0))
        ' Relay 5's conditions and exercise flag both come from byte 148, which is 4 × 37. A
        ' buffer shorter than 149 bytes throws here, after relays 1 to 4 are already stored.
        settings_relay_of_the_mcu.relaise_5_exercisemode = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 0))

        ' Minute byte before hour byte, as in every relay block.
        settings_relay_of_the_mcu.relaise_5_time_1_on_minutes = bytes_sending_settings(startet + 1)
        ' Relay 5's first on time is minute byte 149 and hour byte 150.
        settings_relay_of_the_mcu.relaise_5_time_1_on_hours = bytes_sending_settings(startet + 2)
        settings_relay_of_the_mcu.relaise_5_time_1_off_minutes = bytes_sending_settings(startet + 3)
        ' Relay 5's first off time is minute byte 151 and hour byte 152.
        settings_relay_of_the_mcu.relaise_5_time_1_off_hours = bytes_sending_settings(startet + 4)
        settings_relay_of_the_mcu.relaise_5_time_2_on_minutes = bytes_sending_settings(startet + 5)
        ' Relay 5's second window uses bytes 153 to 156, with minutes before hours.
        settings_relay_of_the_mcu.relaise_5_time_2_on_hours = bytes_sending_settings(startet + 6)
        settings_relay_of_the_mcu.relaise_5_time_2_off_minutes = bytes_sending_settings(startet + 7)
        settings_relay_of_the_mcu.relaise_5_time_2_off_hours = bytes_sending_settings(startet + 8)
        '179

        settings_relay_of_the_mcu.relaise_5_battery_voltage_on = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 10), bytes_sending_settings(startet + 9))
        ' The off voltage comes from absolute bytes 160 and 159.
        settings_relay_of_the_mcu.relaise_5_battery_voltage_off = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 12), bytes_sending_settings(startet + 11))
        ' Relay 5's SOC on and off values are raw bytes 161 and 162.
        settings_relay_of_the_mcu.relaise_5_battery_SOC_on = bytes_sending_settings(startet + 13)
        settings_relay_of_the_mcu.relaise_5_battery_SOC_off = bytes_sending_settings(startet + 14)

        ' The event voltage comes from absolute bytes 164 and 163.
        settings_relay_of_the_mcu.relaise_5_battery_voltage_event_controller = Umrechnung_bytes_in_struct_status_settings_NEU.voltage_calculation_settings(bytes_sending_settings(startet + 16), bytes_sending_settings(startet + 15))
        ' Relay 5's SOC event value is byte 165, and its temperature event value is byte 166.
        settings_relay_of_the_mcu.relaise_5_battery_SOC_event_controller = bytes_sending_settings(startet + 17)
        settings_relay_of_the_mcu.relaise_5_battery_temperature_event_controller = bytes_sending_settings(startet + 18)

        ' Relay 5's reset and normally-active flags are positions 6 and 7 of byte 167.
        settings_relay_of_the_mcu.relaise_5_Reset_only_after_Resetcommand = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 19))
        settings_relay_of_the_mcu.relaise_5_Relay_normally_active = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 19))

        ' Relay 5's MCU event flags come from positions 0 to 3 of byte 168.
        settings_relay_of_the_mcu.relaise_5_event_MCU_devices_lost = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_5_event_MCU_power_up = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_5_event_MCU_bus_problem = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 20))
        settings_relay_of_the_mcu.relaise_5_event_MCU_battery_overvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 20))

        ' Relay 5's threshold event flags come from positions 0 to 5 of byte 169.
        settings_relay_of_the_mcu.relaise_5_event_MCU_intern_Temp_lower_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_5_event_MCU_intern_Temp_higher_Temp_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_5_event_MCU_Bat_voltage_lower_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_5_event_MCU_Bat_voltage_higher_Bat_voltage_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_5_event_MCU_SOC_lower_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 21))
        settings_relay_of_the_mcu.relaise_5_event_MCU_SOC_higher_SOC_event_value = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 21))

        ' Relay 5's load event flags come from positions 0 to 6 of byte 170.
        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_switch_off = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_HVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_LVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_EVD_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_I_nominal_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_temperature_90_exceed = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 22))
        settings_relay_of_the_mcu.relaise_5_event_MPS_Load_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 22))

        ' Relay 5's charger event flags come from positions 0 to 6 of byte 171.
        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_night = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_off_on = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_overtemperature = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_endofcharge_reached = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_bad_battery = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 23))
        settings_relay_of_the_mcu.relaise_5_event_MPS_charger_bat_measurement_diff_to_MCU = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 23))

        ' Relay 5's overflow flag is position 0 of byte 172.
        settings_relay_of_the_mcu.relaise_5_event_MCS_Overflow = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 24))

        ' Relay 5's MPPT flags come from all eight positions of byte 173. Byte 174 is not read.
        settings_relay_of_the_mcu.relaise_5_event_MPPT_not_charging = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(0, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_5_event_MPPT_not_mpp_tracking = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(1, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_5_event_MPPT_range_scanning = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(2, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_5_event_MPPT_too_high_bat_volt = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(3, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_5_event_MPPT_overcurrent = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(4, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_5_event_MPPT_high_solarvoltage = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(5, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_5_event_MPPT_high_intern_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(6, bytes_sending_settings(startet + 25))
        settings_relay_of_the_mcu.relaise_5_event_MPPT_over_temp = Umrechnung_bytes_in_struct_status_settings_NEU.return_bit_true_false(7, bytes_sending_settings(startet + 25))

        ' Exercise fields are absolute bytes 175 to 177, the last bytes this function reads.
        settings_relay_of_the_mcu.relaise_5_excerise_intervall_in_days = bytes_sending_settings(startet + 27)
        settings_relay_of_the_mcu.relaise_5_excerise_periode_in_minutes = bytes_sending_settings(startet + 28)
        ' Byte 177 holds relay 5's exercise start hour and is the final read. Any value up to 255
        ' is stored as it is.
        settings_relay_of_the_mcu.relaise_5_excerise_start_hour = bytes_sending_settings(startet + 29)

        startet = 185

    End Function
End Module
