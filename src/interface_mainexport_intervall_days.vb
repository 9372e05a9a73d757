Imports System
Imports System.Drawing
Imports System.Windows.Forms
Partial Module interface_mainexport

#Region "save daylogger values special days"

    ''' <summary>
    ''' Writes one semicolon-separated line per special-day record to su. Each line holds nine
    ''' system values (time, charge mode, overvoltage, relay 1, external temperature sensor,
    ''' power-up, temperature, average battery voltage, SOC), then sixteen device groups. Each group
    ''' has voltage, current and eight status values. Every ";;" leaves an empty column between
    ''' blocks, and the line ends with a trailing ";". That gives 9 + 1 + 16 * 10 + 15 + 1 = 186
    ''' columns, so any header row must line up with that count. The writer is neither flushed nor
    ''' closed here, so the caller owns su.
    ''' </summary>
    Public Function intervall_datalogger_save_days(ByVal bytes_of_datalogger_special_day() As Byte, ByVal devices_text() As String, ByVal su As IO.StreamWriter)
        ' i is the record index passed to every read call, so all sixteen slots of one line come
        ' from the same record.
        Dim i As Integer
        ' One structure per device slot, 0 to 15, matching the second argument of each read call
        ' below. Each is filled again for every record. The first also supplies the system values
        ' that start the line.
        Dim datalogger_special_day1 As SPECIAL_DAY
        ' datalogger_special_day2 is filled by the read for slot 1 and supplies only the second
        ' device group of the line: device2_PV_voltage_discharge_current, device2_current and its
        ' own devices_status_1 to devices_status_8. Its system fields such as time or soc are
        ' never written; those come from the slot-0 structure alone.
        Dim datalogger_special_day2 As SPECIAL_DAY
        ' The third structure feeds columns 33 to 42. Group k starts at column 11 times k, because
        ' nine system columns, one empty column and 11 columns for each earlier group (ten values
        ' plus the empty separator) come before it. For k = 3 that is column 33, and its ten
        ' values end at 42.
        Dim datalogger_special_day3 As SPECIAL_DAY
        Dim datalogger_special_day4 As SPECIAL_DAY
        ' The fifth structure's voltage and current columns are read from
        ' device_PV_voltage_discharge_current and device_current. These field names carry no
        ' device number, while the other fifteen groups use deviceN fields whose N matches their
        ' structure number.
        Dim datalogger_special_day5 As SPECIAL_DAY
        Dim datalogger_special_day6 As SPECIAL_DAY
        Dim datalogger_special_day7 As SPECIAL_DAY
        Dim datalogger_special_day8 As SPECIAL_DAY
        Dim datalogger_special_day9 As SPECIAL_DAY
        ' These are plain local variables, so each call of intervall_datalogger_save_days starts
        ' with new structures. Within one call they are declared outside the loop and live across
        ' all records, so any field a read does not overwrite is carried into the next line.
        Dim datalogger_special_day10 As SPECIAL_DAY
        Dim datalogger_special_day11 As SPECIAL_DAY
        Dim datalogger_special_day12 As SPECIAL_DAY
        Dim datalogger_special_day13 As SPECIAL_DAY
        Dim datalogger_special_day14 As SPECIAL_DAY
        Dim datalogger_special_day15 As SPECIAL_DAY
        ' The sixteenth structure ends the line. Its group is followed by a single ";" instead of
        ' ";;", which leaves the final empty column 186 after its values in columns 176 to 185.
        Dim datalogger_special_day16 As SPECIAL_DAY
        ' The bound of 100 only lets the i = 100 test end the loop. The body never writes a line
        ' for i = 100.
        For i = 0 To 100
            ' Or does not short-circuit in VB, so record 100 is still read into
            ' datalogger_special_day1 before the exit. Only records 0 to 99 are ever written. Only
            ' the read for device slot 0 decides whether a record exists.
            If ((datalogger_special_day_data_in_structure(devices_text, 0, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day1) = False)) Or (i = 100) Then
                ' Leaving through the label works like Exit For. If the log is empty, the read at
                ' i = 0 fails and no line is written.
                GoTo exit_interval
            End If
            ' Results for slots 1 to 15 are ignored, so a failed read here does not stop the
            ' export. Whatever the structure holds after the call is written as it stands.
            datalogger_special_day_data_in_structure(devices_text, 1, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day2)
            ' Slot numbers run one below the structure numbers: slot 2 fills
            ' datalogger_special_day3, and so on up to slot 15, which fills
            ' datalogger_special_day16. Adding or moving a call must keep this pairing, or a
            ' group's columns will carry another slot's values under its header.
            datalogger_special_day_data_in_structure(devices_text, 2, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day3)
            ' Every call passes the same devices_text, record index i and 1000 as the slot-0 read.
            ' Only the slot number and the target structure change. The status fields written
            ' afterwards have the same names in every structure, so the slot argument alone
            ' decides which device a group describes.
            datalogger_special_day_data_in_structure(devices_text, 3, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day4)
            datalogger_special_day_data_in_structure(devices_text, 4, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day5)
            datalogger_special_day_data_in_structure(devices_text, 5, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day6)
            datalogger_special_day_data_in_structure(devices_text, 6, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day7)
            ' These reads run only after the slot-0 read has succeeded for the same i, so slots 1
            ' to 15 are never read for i = 100. Worked count with 37 readable records, assuming
            ' the read at index 37 is the first to fail: slot 0 is read 38 times (0 to 37), each
            ' other slot 37 times, and 37 lines are written.
            datalogger_special_day_data_in_structure(devices_text, 7, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day8)
            datalogger_special_day_data_in_structure(devices_text, 8, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day9)
            datalogger_special_day_data_in_structure(devices_text, 9, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day10)
            datalogger_special_day_data_in_structure(devices_text, 10, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day11)
            datalogger_special_day_data_in_structure(devices_text, 11, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day12)
            ' All fifteen reads finish before WriteLine starts, so one line never mixes records. A
            ' full run of 100 records makes 1601 reads: 101 for slot 0, including the one at i =
            ' 100, and 100 for each of the other fifteen slots.
            datalogger_special_day_data_in_structure(devices_text, 12, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day13)
            datalogger_special_day_data_in_structure(devices_text, 13, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day14)
            datalogger_special_day_data_in_structure(devices_text, 14, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day15)
            ' Slot 15 is the last read before the line is built. Any new slot would need its own
            ' structure, a read here and an eleven-column group in WriteLine, and the 186-column
            ' count given above would grow by 11.
            datalogger_special_day_data_in_structure(devices_text, 15, i, 1000, bytes_of_datalogger_special_day, datalogger_special_day16)
            'write devicelist into csv
            su.WriteLine(datalogger_special_day1.time & ";" & datalogger_special_day1.charge_mode & ";" & datalogger_special_day1.overvoltage _
                         & ";" & datalogger_special_day1.status_relay1 & ";" & datalogger_special_day1.extern_temp_connected _
                         & ";" & datalogger_special_day1.power_up & ";" & datalogger_special_day1.temperature & ";" & datalogger_special_day1.Ubat_average _
                         & ";" & datalogger_special_day1.soc & ";;" & datalogger_special_day1.device1_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day1.device1_current & ";" & datalogger_special_day1.devices_status_1 & ";" _
                         & datalogger_special_day1.devices_status_2 & ";" & datalogger_special_day1.devices_status_3 & ";" _
                         & datalogger_special_day1.devices_status_4 & ";" & datalogger_special_day1.devices_status_5 & ";" _
                         & datalogger_special_day1.devices_status_6 & ";" & datalogger_special_day1.devices_status_7 & ";" _
                         & datalogger_special_day1.devices_status_8 & ";;" & datalogger_special_day2.device2_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day2.device2_current & ";" & datalogger_special_day2.devices_status_1 & ";" _
                         & datalogger_special_day2.devices_status_2 & ";" & datalogger_special_day2.devices_status_3 & ";" _
                         & datalogger_special_day2.devices_status_4 & ";" & datalogger_special_day2.devices_status_5 & ";" _
                         & datalogger_special_day2.devices_status_6 & ";" & datalogger_special_day2.devices_status_7 & ";" _
                         & datalogger_special_day2.devices_status_8 & ";;" & datalogger_special_day3.device3_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day3.device3_current & ";" & datalogger_special_day3.devices_status_1 & ";" _
                         & datalogger_special_day3.devices_status_2 & ";" & datalogger_special_day3.devices_status_3 & ";" _
                         & datalogger_special_day3.devices_status_4 & ";" & datalogger_special_day3.devices_status_5 & ";" _
                         & datalogger_special_day3.devices_status_6 & ";" & datalogger_special_day3.devices_status_7 & ";" _
                         & datalogger_special_day3.devices_status_8 & ";;" & datalogger_special_day4.device4_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day4.device4_current & ";" & datalogger_special_day4.devices_status_1 & ";" _
                         & datalogger_special_day4.devices_status_2 & ";" & datalogger_special_day4.devices_status_3 & ";" _
                         & datalogger_special_day4.devices_status_4 & ";" & datalogger_special_day4.devices_status_5 & ";" _
                         & datalogger_special_day4.devices_status_6 & ";" & datalogger_special_day4.devices_status_7 & ";" _
                         & datalogger_special_day4.devices_status_8 & ";;" & datalogger_special_day5.device_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day5.device_current & ";" & datalogger_special_day5.devices_status_1 & ";" _
                         & datalogger_special_day5.devices_status_2 & ";" & datalogger_special_day5.devices_status_3 & ";" _
                         & datalogger_special_day5.devices_status_4 & ";" & datalogger_special_day5.devices_status_5 & ";" _
                         & datalogger_special_day5.devices_status_6 & ";" & datalogger_special_day5.devices_status_7 & ";" _
                         & datalogger_special_day5.devices_status_8 & ";;" & datalogger_special_day6.device6_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day6.device6_current & ";" & datalogger_special_day6.devices_status_1 & ";" _
                         & datalogger_special_day6.devices_status_2 & ";" & datalogger_special_day6.devices_status_3 & ";" _
                         & datalogger_special_day6.devices_status_4 & ";" & datalogger_special_day6.devices_status_5 & ";" _
                         & datalogger_special_day6.devices_status_6 & ";" & datalogger_special_day6.devices_status_7 & ";" _
                         & datalogger_special_day6.devices_status_8 & ";;" & datalogger_special_day7.device7_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day7.device7_current & ";" & datalogger_special_day7.devices_status_1 & ";" _
                         & datalogger_special_day7.devices_status_2 & ";" & datalogger_special_day7.devices_status_3 & ";" _
                         & datalogger_special_day7.devices_status_4 & ";" & datalogger_special_day7.devices_status_5 & ";" _
                         & datalogger_special_day7.devices_status_6 & ";" & datalogger_special_day7.devices_status_7 & ";" _
                         & datalogger_special_day7.devices_status_8 & ";;" & datalogger_special_day8.device8_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day8.device8_current & ";" & datalogger_special_day8.devices_status_1 & ";" _
                         & datalogger_special_day8.devices_status_2 & ";" & datalogger_special_day8.devices_status_3 & ";" _
                         & datalogger_special_day8.devices_status_4 & ";" & datalogger_special_day8.devices_status_5 & ";" _
                         & datalogger_special_day8.devices_status_6 & ";" & datalogger_special_day8.devices_status_7 & ";" _
                         & datalogger_special_day8.devices_status_8 & ";;" & datalogger_special_day9.device9_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day9.device9_current & ";" & datalogger_special_day9.devices_status_1 & ";" _
                         & datalogger_special_day9.devices_status_2 & ";" & datalogger_special_day9.devices_status_3 & ";" _
                         & datalogger_special_day9.devices_status_4 & ";" & datalogger_special_day9.devices_status_5 & ";" _
                         & datalogger_special_day9.devices_status_6 & ";" & datalogger_special_day9.devices_status_7 & ";" _
                         & datalogger_special_day9.devices_status_8 & ";;" & datalogger_special_day10.device10_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day10.device10_current & ";" & datalogger_special_day10.devices_status_1 & ";" _
                         & datalogger_special_day10.devices_status_2 & ";" & datalogger_special_day10.devices_status_3 & ";" _
                         & datalogger_special_day10.devices_status_4 & ";" & datalogger_special_day10.devices_status_5 & ";" _
                         & datalogger_special_day10.devices_status_6 & ";" & datalogger_special_day10.devices_status_7 & ";" _
                         & datalogger_special_day10.devices_status_8 & ";;" & datalogger_special_day11.device11_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day11.device11_current & ";" & datalogger_special_day11.devices_status_1 & ";" _
                         & datalogger_special_day11.devices_status_2 & ";" & datalogger_special_day11.devices_status_3 & ";" _
                         & datalogger_special_day11.devices_status_4 & ";" & datalogger_special_day11.devices_status_5 & ";" _
                         & datalogger_special_day11.devices_status_6 & ";" & datalogger_special_day11.devices_status_7 & ";" _
                         & datalogger_special_day11.devices_status_8 & ";;" & datalogger_special_day12.device12_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day12.device12_current & ";" & datalogger_special_day12.devices_status_1 & ";" _
                         & datalogger_special_day12.devices_status_2 & ";" & datalogger_special_day12.devices_status_3 & ";" _
                         & datalogger_special_day12.devices_status_4 & ";" & datalogger_special_day12.devices_status_5 & ";" _
                         & datalogger_special_day12.devices_status_6 & ";" & datalogger_special_day12.devices_status_7 & ";" _
                         & datalogger_special_day12.devices_status_8 & ";;" & datalogger_special_day13.device13_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day13.device13_current & ";" & datalogger_special_day13.devices_status_1 & ";" _
                         & datalogger_special_day13.devices_status_2 & ";" & datalogger_special_day13.devices_status_3 & ";" _
                         & datalogger_special_day13.devices_status_4 & ";" & datalogger_special_day13.devices_status_5 & ";" _
                         & datalogger_special_day13.devices_status_6 & ";" & datalogger_special_day13.devices_status_7 & ";" _
                         & datalogger_special_day13.devices_status_8 & ";;" & datalogger_special_day14.device14_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day14.device14_current & ";" & datalogger_special_day14.devices_status_1 & ";" _
                         & datalogger_special_day14.devices_status_2 & ";" & datalogger_special_day14.devices_status_3 & ";" _
                         & datalogger_special_day14.devices_status_4 & ";" & datalogger_special_day14.devices_status_5 & ";" _
                         & datalogger_special_day14.devices_status_6 & ";" & datalogger_special_day14.devices_status_7 & ";" _
                         & datalogger_special_day14.devices_status_8 & ";;" & datalogger_special_day15.device15_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day15.device15_current & ";" & datalogger_special_day15.devices_status_1 & ";" _
                         & datalogger_special_day15.devices_status_2 & ";" & datalogger_special_day15.devices_status_3 & ";" _
                         & datalogger_special_day15.devices_status_4 & ";" & datalogger_special_day15.devices_status_5 & ";" _
                         & datalogger_special_day15.devices_status_6 & ";" & datalogger_special_day15.devices_status_7 & ";" _
                         & datalogger_special_day15.devices_status_8 & ";;" & datalogger_special_day16.device16_PV_voltage_discharge_current & ";" _
                         & datalogger_special_day16.device16_current & ";" & datalogger_special_day16.devices_status_1 & ";" _
                         & datalogger_special_day16.devices_status_2 & ";" & datalogger_special_day16.devices_status_3 & ";" _
                         & datalogger_special_day16.devices_status_4 & ";" & datalogger_special_day16.devices_status_5 & ";" _
                         & datalogger_special_day16.devices_status_6 & ";" & datalogger_special_day16.devices_status_7 & ";" _
                         & datalogger_special_day16.devices_status_8 & ";")
        Next
' Reached after the first unreadable record or after record 99, whichever comes first. Lines
' already written stay in su.
exit_interval:
    End Function

#End Region

End Module
