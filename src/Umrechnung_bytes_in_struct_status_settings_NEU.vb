' Decodes raw byte arrays from the controller into the program's settings and status structures,
' writing every result through ByRef parameters instead of return values. The settings decoder
' reads a fixed layout: general MCU values, five relay blocks, a parallel-connection block, a
' charger block and sixteen load blocks, each at a hard-coded offset. The status decoder walks a
' variable layout instead. A running position p starts after a header and is advanced by
' block_start for each present slot, in the order MPPT, load, charger, MCS. Per-family helpers
' then read a few configuration bytes from each block that fits.
Imports System.IO.Ports 'benötigt für den Zugriff auf die RS232 Schnittstelle
Imports System.Math

Partial Module Umrechnung_bytes_in_struct_status_settings_NEU

#Region "An dieser Stelle wird die Statusmeldung nach den einzelnen PARAMETER aufgeteilt und in Strukturen überführt"

    ''' <summary>
    ''' Copies one settings frame into the MCU structure and the sixteen load structures using fixed
    ''' offsets. Every field is assigned directly on the caller's variables, in order. If the array
    ''' is shorter than 571 bytes, an IndexOutOfRangeException stops the method partway, and the
    ''' fields already assigned keep their new values. Nothing here checks ranges, so any byte value
    ''' 0 to 255 is accepted. Ranges 87 to 116, 151 to 180, and bytes 15 to 24 of every load block
    ''' are never read.
    ''' </summary>
    Public Function sending_bytes_in_setting_mcu_structure(ByVal bytes_sending_settings() As Byte, ByRef settings_of_the_mcu As SETTINGS_MCU, _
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

        ' Base offset of the block being decoded. Each block adds a fixed relative index to it, so
        ' moving a whole block in the frame only needs this one value changed. The relative layout
        ' stays the same.
        Dim byte_number_plus As Integer = 0

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable##################################################################
        settings_of_the_mcu.intervall_short_time_datalogger = time_calculation(bytes_sending_settings(1), bytes_sending_settings(0))
        ' Bytes 3 and 2, again with the higher index passed first.
        settings_of_the_mcu.battery_amperehours = Ah_calculation(bytes_sending_settings(3), bytes_sending_settings(2))
        ' Bytes 5 and 4 and then bytes 7 and 6 use the same helper as every voltage threshold in
        ' the relay, charger and load blocks. A change to its scaling therefore affects all of
        ' them.
        settings_of_the_mcu.emergency_high_voltage_level = voltage_calculation_settings(bytes_sending_settings(5), bytes_sending_settings(4))
        settings_of_the_mcu.emergency_low_voltage_level = voltage_calculation_settings(bytes_sending_settings(7), bytes_sending_settings(6))
        '###Ende SETTINGS################################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable Relais_1##################################################################
        byte_number_plus = 8
        ' Relay 1 occupies bytes 8 to 22, which is 15 bytes. The relays follow one another with no
        ' gap, so relay n starts at 8 + 15 × (n − 1). The condition byte is handed whole to
        ' return_relay_conditions rather than split into flags here.
        settings_of_the_mcu.relaise_1_conditions = return_relay_conditions(bytes_sending_settings(byte_number_plus + 0))
        ' Only relay 1 writes its decoded condition to the debug output, followed by an empty
        ' line. The other four relays do not.
        Debug.WriteLine("settings_of_the_mcu.relaise_1_conditions: " & settings_of_the_mcu.relaise_1_conditions)
        Debug.WriteLine(" ")
        ' Relay time bytes come in pairs, minutes first and hours second, at relative 1 to 8. For
        ' relay 1 these are bytes 9 to 16. The load blocks use the opposite order, hours before
        ' minutes.
        settings_of_the_mcu.relaise_1_time_1_on_minutes = bytes_sending_settings(byte_number_plus + 1)
        settings_of_the_mcu.relaise_1_time_1_on_hours = bytes_sending_settings(byte_number_plus + 2)
        settings_of_the_mcu.relaise_1_time_1_off_minutes = bytes_sending_settings(byte_number_plus + 3)
        settings_of_the_mcu.relaise_1_time_1_off_hours = bytes_sending_settings(byte_number_plus + 4)
        settings_of_the_mcu.relaise_1_time_2_on_minutes = bytes_sending_settings(byte_number_plus + 5)
        settings_of_the_mcu.relaise_1_time_2_on_hours = bytes_sending_settings(byte_number_plus + 6)
        settings_of_the_mcu.relaise_1_time_2_off_minutes = bytes_sending_settings(byte_number_plus + 7)
        settings_of_the_mcu.relaise_1_time_2_off_hours = bytes_sending_settings(byte_number_plus + 8)

        ' The voltage pairs sit at relative 9/10 and 11/12, with the higher index passed first.
        ' For relay 1 the on-threshold reads bytes 18 and 17 and the off-threshold reads bytes 20
        ' and 19.
        settings_of_the_mcu.relaise_1_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_of_the_mcu.relaise_1_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        ' The SOC thresholds are single bytes copied without scaling or clamping. For relay 1 they
        ' are at bytes 21 and 22, the last two bytes of the 15-byte block.
        settings_of_the_mcu.relaise_1_battery_SOC_on = bytes_sending_settings(byte_number_plus + 13)
        settings_of_the_mcu.relaise_1_battery_SOC_off = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS Relais_1###############################################################################################################


        '### Zuweisung der geänderten SETTINGS an die Strukturvariable Relais_2##################################################################
        byte_number_plus = 23
        ' Relay 2 starts at 8 + 15 = 23 and ends at 37. For example, its on-voltage pair is bytes
        ' 33/32 and its SOC-off byte is 37.
        settings_of_the_mcu.relaise_2_conditions = return_relay_conditions(bytes_sending_settings(byte_number_plus + 0))
        settings_of_the_mcu.relaise_2_time_1_on_minutes = bytes_sending_settings(byte_number_plus + 1)
        settings_of_the_mcu.relaise_2_time_1_on_hours = bytes_sending_settings(byte_number_plus + 2)
        settings_of_the_mcu.relaise_2_time_1_off_minutes = bytes_sending_settings(byte_number_plus + 3)
        settings_of_the_mcu.relaise_2_time_1_off_hours = bytes_sending_settings(byte_number_plus + 4)
        settings_of_the_mcu.relaise_2_time_2_on_minutes = bytes_sending_settings(byte_number_plus + 5)
        settings_of_the_mcu.relaise_2_time_2_on_hours = bytes_sending_settings(byte_number_plus + 6)
        settings_of_the_mcu.relaise_2_time_2_off_minutes = bytes_sending_settings(byte_number_plus + 7)
        settings_of_the_mcu.relaise_2_time_2_off_hours = bytes_sending_settings(byte_number_plus + 8)

        settings_of_the_mcu.relaise_2_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_of_the_mcu.relaise_2_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_of_the_mcu.relaise_2_battery_SOC_on = bytes_sending_settings(byte_number_plus + 13)
        settings_of_the_mcu.relaise_2_battery_SOC_off = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS Relais_2###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable Relais_3##################################################################
        byte_number_plus = 38
        ' Relay 3 starts at 23 + 15 = 38 and covers bytes 38 to 52. Its condition byte is 38 and
        ' its SOC-off byte is 52.
        settings_of_the_mcu.relaise_3_conditions = return_relay_conditions(bytes_sending_settings(byte_number_plus + 0))
        settings_of_the_mcu.relaise_3_time_1_on_minutes = bytes_sending_settings(byte_number_plus + 1)
        settings_of_the_mcu.relaise_3_time_1_on_hours = bytes_sending_settings(byte_number_plus + 2)
        settings_of_the_mcu.relaise_3_time_1_off_minutes = bytes_sending_settings(byte_number_plus + 3)
        settings_of_the_mcu.relaise_3_time_1_off_hours = bytes_sending_settings(byte_number_plus + 4)
        settings_of_the_mcu.relaise_3_time_2_on_minutes = bytes_sending_settings(byte_number_plus + 5)
        settings_of_the_mcu.relaise_3_time_2_on_hours = bytes_sending_settings(byte_number_plus + 6)
        settings_of_the_mcu.relaise_3_time_2_off_minutes = bytes_sending_settings(byte_number_plus + 7)
        settings_of_the_mcu.relaise_3_time_2_off_hours = bytes_sending_settings(byte_number_plus + 8)

        settings_of_the_mcu.relaise_3_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_of_the_mcu.relaise_3_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_of_the_mcu.relaise_3_battery_SOC_on = bytes_sending_settings(byte_number_plus + 13)
        settings_of_the_mcu.relaise_3_battery_SOC_off = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS Relais_3###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable Relais_4##################################################################
        byte_number_plus = 53
        ' Relay 4 starts at 38 + 15 = 53 and covers bytes 53 to 67. Its voltage pairs read bytes
        ' 63/62 and 65/64.
        settings_of_the_mcu.relaise_4_conditions = return_relay_conditions(bytes_sending_settings(byte_number_plus + 0))
        settings_of_the_mcu.relaise_4_time_1_on_minutes = bytes_sending_settings(byte_number_plus + 1)
        settings_of_the_mcu.relaise_4_time_1_on_hours = bytes_sending_settings(byte_number_plus + 2)
        settings_of_the_mcu.relaise_4_time_1_off_minutes = bytes_sending_settings(byte_number_plus + 3)
        settings_of_the_mcu.relaise_4_time_1_off_hours = bytes_sending_settings(byte_number_plus + 4)
        settings_of_the_mcu.relaise_4_time_2_on_minutes = bytes_sending_settings(byte_number_plus + 5)
        settings_of_the_mcu.relaise_4_time_2_on_hours = bytes_sending_settings(byte_number_plus + 6)
        settings_of_the_mcu.relaise_4_time_2_off_minutes = bytes_sending_settings(byte_number_plus + 7)
        settings_of_the_mcu.relaise_4_time_2_off_hours = bytes_sending_settings(byte_number_plus + 8)

        settings_of_the_mcu.relaise_4_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_of_the_mcu.relaise_4_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_of_the_mcu.relaise_4_battery_SOC_on = bytes_sending_settings(byte_number_plus + 13)
        settings_of_the_mcu.relaise_4_battery_SOC_off = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS Relais_4###############################################################################################################


        '### Zuweisung der geänderten SETTINGS an die Strukturvariable Relais_5##################################################################
        byte_number_plus = 68
        ' Relay 5 starts at 53 + 15 = 68 and covers bytes 68 to 82. The parallel block therefore
        ' begins right after it, at 83.
        settings_of_the_mcu.relaise_5_conditions = return_relay_conditions(bytes_sending_settings(byte_number_plus + 0))
        settings_of_the_mcu.relaise_5_time_1_on_minutes = bytes_sending_settings(byte_number_plus + 1)
        settings_of_the_mcu.relaise_5_time_1_on_hours = bytes_sending_settings(byte_number_plus + 2)
        settings_of_the_mcu.relaise_5_time_1_off_minutes = bytes_sending_settings(byte_number_plus + 3)
        settings_of_the_mcu.relaise_5_time_1_off_hours = bytes_sending_settings(byte_number_plus + 4)
        settings_of_the_mcu.relaise_5_time_2_on_minutes = bytes_sending_settings(byte_number_plus + 5)
        settings_of_the_mcu.relaise_5_time_2_on_hours = bytes_sending_settings(byte_number_plus + 6)
        settings_of_the_mcu.relaise_5_time_2_off_minutes = bytes_sending_settings(byte_number_plus + 7)
        settings_of_the_mcu.relaise_5_time_2_off_hours = bytes_sending_settings(byte_number_plus + 8)

        settings_of_the_mcu.relaise_5_battery_voltage_on = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_of_the_mcu.relaise_5_battery_voltage_off = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_of_the_mcu.relaise_5_battery_SOC_on = bytes_sending_settings(byte_number_plus + 13)
        settings_of_the_mcu.relaise_5_battery_SOC_off = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS Relais_5###############################################################################################################

        '###PARALLELSCHALTUNG###################################################################################################################################
        byte_number_plus = 83

        ' The parallel-connection block sits at 83. Byte 83 holds a count, which is stored as-is
        ' and not used here to limit how many of the three following address bytes are read.
        settings_of_the_mcu.number_of_parallel_connected_MPS = bytes_sending_settings(byte_number_plus + 0)
        ' The three address bytes 84, 85 and 86 are always copied, whatever the count in byte 83
        ' says.
        settings_of_the_mcu.adress_parallel_MPS1 = bytes_sending_settings(byte_number_plus + 1)
        settings_of_the_mcu.adress_parallel_MPS2 = bytes_sending_settings(byte_number_plus + 2)
        settings_of_the_mcu.adress_parallel_MPS3 = bytes_sending_settings(byte_number_plus + 3)
        '###Ende PARALLELSCHALTUNG###############################################################################################################


        '### Zuweisung der geänderten SETTINGS an die Strukturvariable CHARGER##################################################################
        byte_number_plus = 117
        ' The charger block starts at 117, so bytes 87 to 116 are skipped. Byte 117 is read three
        ' times with first arguments 0, 1 and 2, filling the three mode flags from one byte.
        settings_of_the_mcu.Boostmode_active = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_of_the_mcu.Equalmode_active = return_bit_true_false(1, bytes_sending_settings(byte_number_plus + 0))
        settings_of_the_mcu.Maincharge_mode_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        ' The charger voltages use the same pair rule as the relays. Float_voltage reads 119/118
        ' and Float_activation_voltage reads 121/120.
        settings_of_the_mcu.Float_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 2), bytes_sending_settings(byte_number_plus + 1))
        settings_of_the_mcu.Float_activation_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 4), bytes_sending_settings(byte_number_plus + 3))
        ' The time values of the charger share time_calculation with the datalogger interval.
        ' Float time reads 123/122, Boost_time_periode 129/128, and the daily boost period
        ' 131/130.
        settings_of_the_mcu.Float_time_periode_minutes = time_calculation(bytes_sending_settings(byte_number_plus + 6), bytes_sending_settings(byte_number_plus + 5))
        settings_of_the_mcu.Boost_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 8), bytes_sending_settings(byte_number_plus + 7))
        settings_of_the_mcu.Boost_activation_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_of_the_mcu.Boost_time_periode = time_calculation(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))
        settings_of_the_mcu.Boost_daily_time_periode_minutes = time_calculation(bytes_sending_settings(byte_number_plus + 14), bytes_sending_settings(byte_number_plus + 13))
        ' The Equal pairs read 133/132 and 135/134, and Equal time reads 137/136. The charger
        ' layout continues contiguously up to relative 33.
        settings_of_the_mcu.Equal_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 16), bytes_sending_settings(byte_number_plus + 15))
        settings_of_the_mcu.Equal_activation_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 18), bytes_sending_settings(byte_number_plus + 17))
        settings_of_the_mcu.Equal_time_periode_minutes = time_calculation(bytes_sending_settings(byte_number_plus + 20), bytes_sending_settings(byte_number_plus + 19))
        ' Maincharge_voltage reads 139/138. Byte 140, the next line, is a single byte stored
        ' unscaled between two pair values.
        settings_of_the_mcu.Maincharge_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 22), bytes_sending_settings(byte_number_plus + 21))
        settings_of_the_mcu.Maincharge_day_intervall = bytes_sending_settings(byte_number_plus + 23)
        ' Maincharge time reads 142/141. The pair starts one byte later than an even boundary
        ' because the single-byte day interval sits in between.
        settings_of_the_mcu.Maincharge_time_periode_minutes = time_calculation(bytes_sending_settings(byte_number_plus + 25), bytes_sending_settings(byte_number_plus + 24))
        ' Byte 143 is stored raw as a single byte, with no helper applied.
        settings_of_the_mcu.Temperature_compensation_mV_per_T = bytes_sending_settings(byte_number_plus + 26)
        ' Byte 144 goes to return_Bank_or_Pwm_by_settings. This is a different helper from
        ' return_Bank_or_Pwm, which the status decoder calls with a bit index.
        settings_of_the_mcu.PWM_or_Bank_Switching = return_Bank_or_Pwm_by_settings(bytes_sending_settings(byte_number_plus + 27))
        ' The bank-switching thresholds read the pairs 146/145 (high) and 148/147 (low). Byte 149,
        ' the minimum off time, is stored raw.
        settings_of_the_mcu.Bank_Switching_high_level = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 29), bytes_sending_settings(byte_number_plus + 28))
        settings_of_the_mcu.Bank_Switching_low_level = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 31), bytes_sending_settings(byte_number_plus + 30))
        settings_of_the_mcu.Bank_Switching_min_off_time = bytes_sending_settings(byte_number_plus + 32)

        ' Byte 150 feeds two helpers. System voltage and battery type are both derived from this
        ' one byte, so they cannot be set independently in the frame.
        settings_of_the_mcu.System_voltage = return_system_voltage(bytes_sending_settings(byte_number_plus + 33))
        settings_of_the_mcu.battery_type = return_battery_type(bytes_sending_settings(byte_number_plus + 33))
        '###Ende SETTINGS CHARGER##################################################################################################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD1 ##################################################################
        byte_number_plus = 181
        ' The first load block starts at 181, leaving 151 to 180 unread. The load blocks are 25
        ' bytes apart (181, 206 … 556), but only relative 0 to 14 are read. Byte 181 is tested
        ' with first arguments 0, 2 and 3 for the manual and timer flags.
        settings_mps_load_00.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        ' Unlike its neighbours, this call receives the whole flag byte with no index argument.
        ' How SOC or voltage control is derived from it is left to return_soc_voltage_controlled.
        settings_mps_load_00.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_00.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_00.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        ' The load time bytes run hours first, then minutes, at relative 1 to 8 (bytes 182 to 189
        ' for load 00). This is the reverse of the minutes-then-hours order in the relay blocks.
        settings_mps_load_00.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_00.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_00.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_00.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_00.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_00.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_00.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_00.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        ' The load voltage thresholds read relative 10/9 and 12/11, which for load 00 is bytes
        ' 191/190 and 193/192. The higher index is again passed first.
        settings_mps_load_00.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_00.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        ' The load SOC thresholds are raw single bytes at relative 13 and 14, which for load 00 is
        ' bytes 194 and 195. Bytes 196 to 205 are then skipped before the next load.
        settings_mps_load_00.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_00.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD 1###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_01 ##################################################################
        byte_number_plus = 206
        ' Load 01 starts at 181 + 25 = 206. Its on-SOC byte is 219 and its off-SOC byte is 220.
        settings_mps_load_01.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_01.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_01.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_01.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_01.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_01.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_01.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_01.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_01.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_01.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_01.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_01.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_01.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_01.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_01.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_01.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_01###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_02 ##################################################################
        byte_number_plus = 231
        ' Load 02 starts at 181 + 2 × 25 = 231. It reads bytes 231 to 245.
        settings_mps_load_02.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_02.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_02.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_02.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_02.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_02.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_02.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_02.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_02.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_02.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_02.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_02.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_02.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_02.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_02.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_02.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_02###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_03 ##################################################################
        byte_number_plus = 256
        ' Load 03 starts at 181 + 3 × 25 = 256. Its voltage pairs are 266/265 and 268/267.
        settings_mps_load_03.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_03.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_03.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_03.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_03.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_03.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_03.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_03.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_03.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_03.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_03.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_03.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_03.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_03.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_03.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_03.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_03###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_04 ##################################################################
        byte_number_plus = 281
        ' Load 04 starts at 181 + 4 × 25 = 281. It reads bytes 281 to 295.
        settings_mps_load_04.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_04.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_04.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_04.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_04.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_04.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_04.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_04.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_04.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_04.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_04.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_04.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_04.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_04.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_04.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_04.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_04###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_05 ##################################################################
        byte_number_plus = 306
        ' Load 05 starts at 181 + 5 × 25 = 306. Its flag byte is 306.
        settings_mps_load_05.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_05.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_05.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_05.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_05.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_05.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_05.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_05.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_05.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_05.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_05.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_05.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_05.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_05.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_05.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_05.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_05###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_06 ##################################################################
        byte_number_plus = 331
        ' Load 06 starts at 181 + 6 × 25 = 331. It reads bytes 331 to 345.
        settings_mps_load_06.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_06.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_06.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_06.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_06.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_06.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_06.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_06.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_06.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_06.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_06.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_06.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_06.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_06.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_06.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_06.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_06###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_07 ##################################################################
        byte_number_plus = 356
        ' Load 07 starts at 181 + 7 × 25 = 356. Its on-SOC byte is 356 + 13 = 369.
        settings_mps_load_07.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_07.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_07.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_07.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_07.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_07.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_07.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_07.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_07.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_07.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_07.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_07.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_07.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_07.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_07.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_07.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_07###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_08 ##################################################################
        byte_number_plus = 381
        ' Load 08 starts at 181 + 8 × 25 = 381. It reads bytes 381 to 395.
        settings_mps_load_08.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_08.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_08.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_08.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_08.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_08.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_08.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_08.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_08.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_08.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_08.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_08.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_08.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_08.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_08.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_08.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_08###############################################################################################################


        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_09 ##################################################################
        byte_number_plus = 406
        ' Load 09 starts at 181 + 9 × 25 = 406. Its voltage pairs are 416/415 and 418/417.
        settings_mps_load_09.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_09.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_09.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_09.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_09.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_09.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_09.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_09.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_09.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_09.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_09.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_09.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_09.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_09.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_09.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_09.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_09###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_10 ##################################################################
        byte_number_plus = 431
        ' Load 10 starts at 181 + 10 × 25 = 431. It reads bytes 431 to 445.
        settings_mps_load_10.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_10.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_10.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_10.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_10.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_10.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_10.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_10.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_10.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_10.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_10.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_10.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_10.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_10.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_10.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_10.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_10###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_11 ##################################################################
        byte_number_plus = 456
        ' Load 11 starts at 181 + 11 × 25 = 456. It reads bytes 456 to 470.
        settings_mps_load_11.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_11.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_11.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_11.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_11.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_11.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_11.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_11.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_11.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_11.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_11.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_11.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_11.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_11.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_11.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_11.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_11###############################################################################################################


        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_12 ##################################################################
        byte_number_plus = 481
        ' Load 12 starts at 181 + 12 × 25 = 481. It reads bytes 481 to 495.
        settings_mps_load_12.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_12.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_12.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_12.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_12.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_12.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_12.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_12.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_12.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_12.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_12.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_12.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_12.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_12.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_12.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_12.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_12###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_13 ##################################################################
        byte_number_plus = 506
        ' Load 13 starts at 181 + 13 × 25 = 506. It reads bytes 506 to 520.
        settings_mps_load_13.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_13.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_13.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_13.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_13.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_13.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_13.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_13.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_13.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_13.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_13.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_13.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_13.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_13.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_13.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_13.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_13###############################################################################################################

        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_14 ##################################################################
        byte_number_plus = 531
        ' Load 14 starts at 181 + 14 × 25 = 531. It reads bytes 531 to 545.
        settings_mps_load_14.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_14.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_14.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_14.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_14.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_14.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_14.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_14.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_14.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_14.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_14.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_14.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_14.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_14.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_14.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        settings_mps_load_14.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_14###############################################################################################################


        '### Zuweisung der geänderten SETTINGS an die Strukturvariable LOAD_15 ##################################################################
        byte_number_plus = 556
        ' Load 15 starts at 181 + 15 × 25 = 556. Its last read is at 556 + 14 = 570, which is why
        ' the frame must hold at least 571 bytes to decode fully.
        settings_mps_load_15.manual_on_off = return_bit_true_false(0, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_15.soc_voltage_controlled = return_soc_voltage_controlled(bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_15.timer1_active = return_bit_true_false(2, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_15.timer2_active = return_bit_true_false(3, bytes_sending_settings(byte_number_plus + 0))
        settings_mps_load_15.on_time1_hours = bytes_sending_settings(byte_number_plus + 1)
        settings_mps_load_15.on_time1_minutes = bytes_sending_settings(byte_number_plus + 2)
        settings_mps_load_15.off_time1_hours = bytes_sending_settings(byte_number_plus + 3)
        settings_mps_load_15.off_time1_minutes = bytes_sending_settings(byte_number_plus + 4)
        settings_mps_load_15.on_time2_hours = bytes_sending_settings(byte_number_plus + 5)
        settings_mps_load_15.on_time2_minutes = bytes_sending_settings(byte_number_plus + 6)
        settings_mps_load_15.off_time2_hours = bytes_sending_settings(byte_number_plus + 7)
        settings_mps_load_15.off_time2_minutes = bytes_sending_settings(byte_number_plus + 8)

        settings_mps_load_15.on_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 10), bytes_sending_settings(byte_number_plus + 9))
        settings_mps_load_15.off_Battery_voltage = voltage_calculation_settings(bytes_sending_settings(byte_number_plus + 12), bytes_sending_settings(byte_number_plus + 11))

        settings_mps_load_15.on_SOC = bytes_sending_settings(byte_number_plus + 13)
        ' This is the highest index the method touches. A 570-byte array fails here with every
        ' other field already written.
        settings_mps_load_15.off_SOC = bytes_sending_settings(byte_number_plus + 14)
        '###Ende SETTINGS MPS LOAD_15###############################################################################################################

    End Function

    ''' <summary>
    ''' Inverse of structure_values_in_status_mcu_only_for_create_system: walks the status block read
    ''' with command 07 in the same family order and strides (MPPT 35, load 33, charger 39, MCS 34
    ''' bytes per present slot, after a header of 68 bytes, 72 from firmware 224 on) and decodes the
    ''' configuration bits that the builder writes. A slot is present when its address is not 999.
    ''' No measured value is assigned, as their positions are not known here. Below firmware 109 it
    ''' returns False and changes nothing; it also returns False when a present block lies past the
    ''' end of data_bytes (that block and the later ones are not decoded).
    ''' </summary>
    Public Function status_mcu_values_in_structure(ByVal data_bytes() As Byte,
                                                  ByVal adresses As Variablen_Strukturen.DEVICE_ADRESSES,
                                                  ByRef mcu As Variablen_Strukturen.STATUS_VALUES_MCU,
                                                  ByRef charger_00 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_01 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_02 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_03 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_04 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_05 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_06 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_07 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_08 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_09 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_10 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_11 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_12 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_13 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_14 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef charger_15 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                  ByRef load_00 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_01 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_02 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_03 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_04 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_05 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_06 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_07 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_08 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_09 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_10 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_11 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_12 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_13 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_14 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef load_15 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                  ByRef mppt_00 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_01 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_02 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_03 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_04 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_05 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_06 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_07 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_08 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_09 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_10 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_11 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_12 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_13 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_14 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mppt_15 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                  ByRef mcs_00 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_01 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_02 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_03 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_04 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_05 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_06 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_07 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_08 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_09 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_10 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_11 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_12 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_13 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_14 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                  ByRef mcs_15 As Variablen_Strukturen.STATUS_VALUES_MCS) As Boolean

        ' The gate and the header size both come from MCU_Serialnumber, which is not a parameter.
        ' The value current at the time of the call decides whether anything is decoded and where
        ' the blocks begin.
        If MCU_Serialnumber < 109 Then Return False
        ' Starts True and only block_start can clear it. One block that does not fit makes the
        ' whole call return False, even if the other blocks decode.
        Dim walk_ok As Boolean = True
        ' The walk position begins just past the header. All block offsets are relative to
        ' wherever p has moved, never to fixed positions.
        Dim p As Integer = 68
        ' For example, a value of 230 gives p = 72, so a present first MPPT block spans bytes 72
        ' to 106. A value of 150 gives p = 68 and the span 68 to 102.
        If MCU_Serialnumber >= 224 Then p = 72

        ' MPPT blocks are only stepped over so that p advances by 35 per present slot. Nothing is
        ' read from them, but their count shifts every block after them. The family order below
        ' must therefore match the order in the data.
        block_start(adresses.adress_mppt_00, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_01, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_02, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_03, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_04, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_05, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_06, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_07, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_08, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_09, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_10, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_11, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_12, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_13, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_14, 35, data_bytes, p, walk_ok)
        block_start(adresses.adress_mppt_15, 35, data_bytes, p, walk_ok)

        ' Here block_start runs as an argument, advancing p before decode_load_status receives the
        ' returned start. For example, with header 68, one present MPPT and load_00 present,
        ' load_00 starts at 68 + 35 = 103. Its grounding bit then comes from byte 103 + 22 = 125.
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_00, 33, data_bytes, p, walk_ok), load_00)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_01, 33, data_bytes, p, walk_ok), load_01)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_02, 33, data_bytes, p, walk_ok), load_02)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_03, 33, data_bytes, p, walk_ok), load_03)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_04, 33, data_bytes, p, walk_ok), load_04)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_05, 33, data_bytes, p, walk_ok), load_05)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_06, 33, data_bytes, p, walk_ok), load_06)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_07, 33, data_bytes, p, walk_ok), load_07)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_08, 33, data_bytes, p, walk_ok), load_08)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_09, 33, data_bytes, p, walk_ok), load_09)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_10, 33, data_bytes, p, walk_ok), load_10)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_11, 33, data_bytes, p, walk_ok), load_11)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_12, 33, data_bytes, p, walk_ok), load_12)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_13, 33, data_bytes, p, walk_ok), load_13)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_14, 33, data_bytes, p, walk_ok), load_14)
        decode_load_status(data_bytes, block_start(adresses.adress_mps_load_15, 33, data_bytes, p, walk_ok), load_15)

        ' Charger blocks follow all sixteen load slots and step by 39. With the load example above
        ' and load_01 onward absent, charger_00 would start at 103 + 33 = 136.
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_00, 39, data_bytes, p, walk_ok), charger_00)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_01, 39, data_bytes, p, walk_ok), charger_01)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_02, 39, data_bytes, p, walk_ok), charger_02)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_03, 39, data_bytes, p, walk_ok), charger_03)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_04, 39, data_bytes, p, walk_ok), charger_04)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_05, 39, data_bytes, p, walk_ok), charger_05)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_06, 39, data_bytes, p, walk_ok), charger_06)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_07, 39, data_bytes, p, walk_ok), charger_07)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_08, 39, data_bytes, p, walk_ok), charger_08)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_09, 39, data_bytes, p, walk_ok), charger_09)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_10, 39, data_bytes, p, walk_ok), charger_10)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_11, 39, data_bytes, p, walk_ok), charger_11)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_12, 39, data_bytes, p, walk_ok), charger_12)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_13, 39, data_bytes, p, walk_ok), charger_13)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_14, 39, data_bytes, p, walk_ok), charger_14)
        decode_charger_status(data_bytes, block_start(adresses.adress_mps_charger_15, 39, data_bytes, p, walk_ok), charger_15)

        ' The MCS blocks come last and step by 34. Their start depends on how many slots of all
        ' three earlier families were present.
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_00, 34, data_bytes, p, walk_ok), mcs_00)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_01, 34, data_bytes, p, walk_ok), mcs_01)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_02, 34, data_bytes, p, walk_ok), mcs_02)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_03, 34, data_bytes, p, walk_ok), mcs_03)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_04, 34, data_bytes, p, walk_ok), mcs_04)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_05, 34, data_bytes, p, walk_ok), mcs_05)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_06, 34, data_bytes, p, walk_ok), mcs_06)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_07, 34, data_bytes, p, walk_ok), mcs_07)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_08, 34, data_bytes, p, walk_ok), mcs_08)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_09, 34, data_bytes, p, walk_ok), mcs_09)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_10, 34, data_bytes, p, walk_ok), mcs_10)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_11, 34, data_bytes, p, walk_ok), mcs_11)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_12, 34, data_bytes, p, walk_ok), mcs_12)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_13, 34, data_bytes, p, walk_ok), mcs_13)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_14, 34, data_bytes, p, walk_ok), mcs_14)
        decode_mcs_status(data_bytes, block_start(adresses.adress_mcs_15, 34, data_bytes, p, walk_ok), mcs_15)

        ' A True result means every present block fitted. A False result does not undo the
        ' structures already decoded earlier in the walk.
        Return walk_ok
    End Function

    ''' <summary>
    ''' Start of the block of one slot, and p moved past it; -1 when the slot is absent or its block
    ''' does not fit into data_bytes (walk_ok then turns False).
    ''' </summary>
    Private Function block_start(ByVal adress As Integer, ByVal stride As Integer, ByVal data_bytes() As Byte, ByRef p As Integer, ByRef walk_ok As Boolean) As Integer
        ' An address of 999 marks an empty slot. It returns −1 without moving p, so absent slots
        ' take no bytes in the data.
        If adress = 999 Then Return -1
        ' This keeps every index that the decoders read inside the array. For example, with p =
        ' 103, stride 33 and a 130-byte array, 136 > 130 fails. A 136-byte array passes, because
        ' the block then ends exactly at index 135.
        If p + stride > data_bytes.Length Then
            ' Here p is left unchanged. The next present slot is therefore tested from the same
            ' position with its own stride.
            walk_ok = False
            Return -1
        End If
        ' On success p moves to the first byte after the block, and the old value is returned as
        ' this block's start. For example, p = 68 with stride 35 returns 68 and leaves p at 103.
        p = p + stride
        Return p - stride
    End Function

    ''' <summary>
    ''' Reads one configuration byte from a load block whose start is q. A negative q means the slot
    ''' was absent or did not fit, and the structure then keeps its previous contents.
    ''' </summary>
    Private Sub decode_load_status(ByVal data_bytes() As Byte, ByVal q As Integer, ByRef load As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD)
        If q < 0 Then Exit Sub
        ' Relative byte 22 lies inside the 33-byte load block, so block_start's length check
        ' covers it. The first argument 3 selects which flag return_grounding reads.
        load.grounding = return_grounding(3, data_bytes(q + 22))
    End Sub

    ''' <summary>
    ''' Reads charger configuration from a block starting at q. As with loads, q &lt; 0 leaves the
    ''' structure as it was.
    ''' </summary>
    Private Sub decode_charger_status(ByVal data_bytes() As Byte, ByVal q As Integer, ByRef charger As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER)
        If q < 0 Then Exit Sub
        ' All three charger flags come from relative byte 27 of the 39-byte block, selected by
        ' first arguments 0, 1 and 2. For example, a block starting at 136 reads byte 163.
        charger.Dump_or_Direct = return_DUMP_or_Direct(0, data_bytes(q + 27))
        charger.bank_or_pwm = return_Bank_or_Pwm(1, data_bytes(q + 27))
        charger.grounding = return_grounding(2, data_bytes(q + 27))
    End Sub

    ''' <summary>
    ''' Reads MCS configuration from the block starting at q. A negative q skips it.
    ''' </summary>
    Private Sub decode_mcs_status(ByVal data_bytes() As Byte, ByVal q As Integer, ByRef mcs As Variablen_Strukturen.STATUS_VALUES_MCS)
        If q < 0 Then Exit Sub
        ' Relative byte 18 carries two flags, selected by first arguments 0 and 1. Relative byte
        ' 19 is passed whole to Current_range_calculation_MCS. Both lie inside the 34-byte block
        ' that block_start checked.
        mcs.resolution = return_resolution(0, data_bytes(q + 18))
        mcs.grounding = return_grounding(1, data_bytes(q + 18))
        mcs.current_range = Current_range_calculation_MCS(data_bytes(q + 19))
    End Sub

#End Region

End Module
