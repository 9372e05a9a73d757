' Appends status snapshots and writes byte dumps as text files. Statusdaten_abspeichern reads the
' shared status_mcu, status_mppt_00..03, status_mps_charger_00..03 and status_mps_load_00..03
' structures in Variablen_Strukturen_Definiert and adds one tab-separated row to
' "<filename>_final.txt" in the given directory. Before each row it rewrites the header line in
' place and counts the file's lines, and it numbers the new row from that count.
' booloader_datei_abspeichern writes the first entries of a byte array, one index and value per
' entry, to a file in a fixed directory. Both stop with a message box when their directory is
' missing, and the status writer needs the shared structures filled before it is called.
Imports System.IO
Module Save_data_in_file
    ''' <summary>
    ''' Module-level stream used only by the line-counting reads in Statusdaten_abspeichern. Each
    ''' read closes it before the next open, so between calls it holds an already closed stream.
    ''' </summary>
    Dim fileInp As FileStream

    ''' <summary>
    ''' Adds one status row to "&lt;Pfad_Protokoll&gt;\&lt;filename&gt;_final.txt" and creates the
    ''' file if needed. Pfad_Protokoll is a directory given without a trailing separator, because
    ''' the code inserts "\" itself. filename is given without extension. The function is declared
    ''' without a return type and sets no result, so callers get Nothing back, and they get it on
    ''' the early exit too.
    ''' </summary>
    Public Function Statusdaten_abspeichern(ByVal Pfad_Protokoll As String, ByVal filename As String)

        '*************** Protokolldatei von Hand anlegen ***************************
        If Directory.Exists(Pfad_Protokoll) Then
            '**** Überprüfe das Verzeichnis ****
        Else
            ' Only the directory is checked. The file itself is created later if missing. The
            ' message box is modal and blocks the caller until it is dismissed.
            MessageBox.Show("The path were you want to save the report doesn't exist. Take path which exits and repeat the test.", "information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Leaves before any file is opened, so a missing directory produces no file and no
            ' row.
            Exit Function
        End If


        ' Filled with the PC clock at write time and written into the second column of the row.
        Dim Testresult As DateTime
        Dim sw_temp, sw_final As StreamWriter
        Dim fs, fs_final As FileStream
        Dim status As String
        Dim status_final As String
        ' Counts lines of "<filename>.txt", which is separate from the "_final" file that gets the
        ' row.
        Dim linecount As Integer
        ' Line count of the "_final" file, which decides the number in the first column of the new
        ' row.
        Dim linecount_final As Integer


        status_final = "a"
        linecount = 0

        If File.Exists(Pfad_Protokoll & "\" & filename & ".txt") Then
            linecount = 1
            fileInp = New FileStream(Pfad_Protokoll & "\" & filename & ".txt", FileMode.Open, FileAccess.Read)
            Dim srTemp As New StreamReader(fileInp)
            While status_final <> ""
                status_final = srTemp.ReadLine()
                linecount = linecount + 1
            End While
            fileInp.Close()
            srTemp.Close()
            linecount = linecount - 1
        End If


        ' OpenOrCreate with write access starts at byte 0 and does not truncate, so the header
        ' below overwrites the first bytes of any existing file. Existing rows survive only
        ' because the header has exactly the same bytes on every call. If the header text changes,
        ' a longer header runs into the first data row and a shorter one leaves the tail of the
        ' old header behind.
        fs_final = New FileStream(Pfad_Protokoll & "\" & filename & "_final.txt", FileMode.OpenOrCreate, FileAccess.Write)
        sw_final = New StreamWriter(fs_final)
        ' Tab-separated header whose columns must match the row written at the end one for one,
        ' including the " " spacer columns between device groups. Adding, removing or reordering a
        ' field means editing both lists in the same way. Otherwise the columns shift under the
        ' wrong captions.
        sw_final.WriteLine("number" _
                                        & ChrW(9) & "date" _
                                        & ChrW(9) & "Battery_voltage_actual" _
                                        & ChrW(9) & "Battery_voltage_average_1_min" _
                                        & ChrW(9) & "Actual_charge_mode" _
                                        & ChrW(9) & "time relay on today" _
                                        & ChrW(9) & "End_of_charge_battery_voltage" _
                                        & ChrW(9) & "battery_temperature" _
                                        & ChrW(9) & "intern_temperature" _
                                        & ChrW(9) & "Out_current_at_all" _
                                        & ChrW(9) & "In_current_at_all" _
                                        & ChrW(9) & "Excess_current_at_all" _
                                        & ChrW(9) & "Ah_out_today" _
                                        & ChrW(9) & "Ah_in_today" _
                                        & ChrW(9) & "Ah_excess_today" _
                                        & ChrW(9) & "bus_problem" _
                                        & ChrW(9) & "day" _
                                        & ChrW(9) & "months" _
                                        & ChrW(9) & "year" _
                                        & ChrW(9) & "hours" _
                                        & ChrW(9) & "minutes" _
                                        & ChrW(9) & "seconds" _
                                        & ChrW(9) & "failure1" _
                                        & ChrW(9) & "failure2" _
                                        & ChrW(9) & "overvoltage" _
                                        & ChrW(9) & "power_up" _
                                        & ChrW(9) & "typ" _
                                        & ChrW(9) & "versionnumber" _
                                        & ChrW(9) & " " _
                                        & ChrW(9) & "mppt_00 Ah" _
                                        & ChrW(9) & "mppt_00 current" _
                                        & ChrW(9) & "mppt_00 charging" _
                                        & ChrW(9) & "mppt_00 mpp_Tracking" _
                                        & ChrW(9) & "mppt_00 not_Tracking_range_scan" _
                                        & ChrW(9) & "mppt_00 not_Tracking_overcurrent" _
                                        & ChrW(9) & "mppt_00 not_Tracking_high_battery_voltage" _
                                        & ChrW(9) & "mppt_00 not_Tracking_too_high_solar_voltage" _
                                        & ChrW(9) & "mppt_00 not_Tracking_high_intern_temp" _
                                        & ChrW(9) & "mppt_00 switch_off_over_temp" _
                                        & ChrW(9) & "mppt_00 PV_voltage" _
                                        & ChrW(9) & "mppt_00 PV_voltage_max" _
                                        & ChrW(9) & " " _
                                        & ChrW(9) & "mppt_01 Ah" _
                                        & ChrW(9) & "mppt_01 current" _
                                        & ChrW(9) & "mppt_01 charging" _
                                        & ChrW(9) & "mppt_01 mpp_Tracking" _
                                        & ChrW(9) & "mppt_01 not_Tracking_range_scan" _
                                        & ChrW(9) & "mppt_01 not_Tracking_overcurrent" _
                                        & ChrW(9) & "mppt_01 not_Tracking_high_battery_voltage" _
                                        & ChrW(9) & "mppt_01 not_Tracking_too_high_solar_voltage" _
                                        & ChrW(9) & "mppt_01 not_Tracking_high_intern_temp" _
                                        & ChrW(9) & "mppt_01 switch_off_over_temp" _
                                        & ChrW(9) & "mppt_01 PV_voltage" _
                                        & ChrW(9) & "mppt_01 PV_voltage_max" _
                                        & ChrW(9) & " " _
                                        & ChrW(9) & "mppt_02 Ah" _
                                        & ChrW(9) & "mppt_02 current" _
                                        & ChrW(9) & "mppt_02 charging" _
                                        & ChrW(9) & "mppt_02 mpp_Tracking" _
                                        & ChrW(9) & "mppt_02 not_Tracking_range_scan" _
                                        & ChrW(9) & "mppt_02 not_Tracking_overcurrent" _
                                        & ChrW(9) & "mppt_02 not_Tracking_high_battery_voltage" _
                                        & ChrW(9) & "mppt_02 not_Tracking_too_high_solar_voltage" _
                                        & ChrW(9) & "mppt_02 not_Tracking_high_intern_temp" _
                                        & ChrW(9) & "mppt_02 switch_off_over_temp" _
                                        & ChrW(9) & "mppt_02 PV_voltage" _
                                        & ChrW(9) & "mppt_02 PV_voltage_max" _
                                        & ChrW(9) & " " _
                                        & ChrW(9) & "mppt_03 Ah" _
                                        & ChrW(9) & "mppt_03 current" _
                                        & ChrW(9) & "mppt_03 charging" _
                                        & ChrW(9) & "mppt_03 mpp_Tracking" _
                                        & ChrW(9) & "mppt_03 not_Tracking_range_scan" _
                                        & ChrW(9) & "mppt_03 not_Tracking_overcurrent" _
                                        & ChrW(9) & "mppt_03 not_Tracking_high_battery_voltage" _
                                        & ChrW(9) & "mppt_03 not_Tracking_too_high_solar_voltage" _
                                        & ChrW(9) & "mppt_03 not_Tracking_high_intern_temp" _
                                        & ChrW(9) & "mppt_03 switch_off_over_temp" _
                                        & ChrW(9) & "mppt_03 PV_voltage" _
                                        & ChrW(9) & "mppt_03 PV_voltage_max" _
                                        & ChrW(9) & " " _
                                        & ChrW(9) & "mps_charger_00 Ah_excess" _
                                        & ChrW(9) & "mps_charger_00 Actual_Ah" _
                                        & ChrW(9) & "mps_charger_00 current" _
                                        & ChrW(9) & "mps_charger_00 current_reduce_because_of_over_current" _
                                        & ChrW(9) & "mps_charger_00 current_reduce_because_of_over_temperature" _
                                        & ChrW(9) & "mps_charger_00 Dump_or_Direct" _
                                        & ChrW(9) & "mps_charger_00 Excess_current" _
                                        & ChrW(9) & "mps_charger_00 grounding" _
                                        & ChrW(9) & "mps_charger_00 PWM" _
                                        & ChrW(9) & " " _
                                        & ChrW(9) & "mps_charger_01 Ah_excess" _
                                        & ChrW(9) & "mps_charger_01 Actual_Ah" _
                                        & ChrW(9) & "mps_charger_01 current" _
                                        & ChrW(9) & "mps_charger_01 current_reduce_because_of_over_current" _
                                        & ChrW(9) & "mps_charger_01 current_reduce_because_of_over_temperature" _
                                        & ChrW(9) & "mps_charger_01 Dump_or_Direct" _
                                        & ChrW(9) & "mps_charger_01 Excess_current" _
                                        & ChrW(9) & "mps_charger_01 grounding" _
                                        & ChrW(9) & "mps_charger_01 PWM" _
                                        & ChrW(9) & " " _
                                        & ChrW(9) & "mps_charger_02 Ah_excess" _
                                        & ChrW(9) & "mps_charger_02 Actual_Ah" _
                                        & ChrW(9) & "mps_charger_02 current" _
                                        & ChrW(9) & "mps_charger_02 current_reduce_because_of_over_current" _
                                        & ChrW(9) & "mps_charger_02 current_reduce_because_of_over_temperature" _
                                        & ChrW(9) & "mps_charger_02 Dump_or_Direct" _
                                        & ChrW(9) & "mps_charger_02 Excess_current" _
                                        & ChrW(9) & "mps_charger_02 grounding" _
                                        & ChrW(9) & "mps_charger_02 PWM" _
                                        & ChrW(9) & " " _
                                        & ChrW(9) & "mps_charger_03 Ah_excess" _
                                        & ChrW(9) & "mps_charger_03 Actual_Ah" _
                                        & ChrW(9) & "mps_charger_03 current" _
                                        & ChrW(9) & "mps_charger_03 current_reduce_because_of_over_current" _
                                        & ChrW(9) & "mps_charger_03 current_reduce_because_of_over_temperature" _
                                        & ChrW(9) & "mps_charger_03 Dump_or_Direct" _
                                        & ChrW(9) & "mps_charger_03 Excess_current" _
                                        & ChrW(9) & "mps_charger_03 grounding" _
                                        & ChrW(9) & "mps_charger_03 PWM" _
                                                                 & ChrW(9) & " " _
                                       & ChrW(9) & "mps_load_00 Ah" _
                                       & ChrW(9) & "mps_load_00 current" _
                                       & ChrW(9) & "mps_load_00 grounding" _
                                      & ChrW(9) & "mps_load_00 max_current_today_in_percent" _
                                        & ChrW(9) & " " _
                                       & ChrW(9) & "mps_load_01 Ah" _
                                       & ChrW(9) & "mps_load_01 current" _
                                       & ChrW(9) & "mps_load_01 grounding" _
                                      & ChrW(9) & "mps_load_01 max_current_today_in_percent" _
                                        & ChrW(9) & " " _
                                       & ChrW(9) & "mps_load_02 Ah" _
                                       & ChrW(9) & "mps_load_02 current" _
                                       & ChrW(9) & "mps_load_02 grounding" _
                                      & ChrW(9) & "mps_load_02 max_current_today_in_percent" _
                                        & ChrW(9) & " " _
                                       & ChrW(9) & "mps_load_03 Ah" _
                                       & ChrW(9) & "mps_load_03 current" _
                                       & ChrW(9) & "mps_load_03 grounding" _
                                      & ChrW(9) & "mps_load_03 max_current_today_in_percent")
        ' Closing flushes the header to disk and releases the write handle. The read below opens
        ' the same file. While this handle is open, that read fails with a sharing error, or it
        ' counts without the unflushed header.
        sw_final.Close()

        ' The "a" primes the loop condition so the first ReadLine runs. Any non-empty value works.
        status = "a"
        linecount_final = 0

        ' The header was just written, so the file exists here and this branch runs on every call
        ' that gets this far.
        If File.Exists(Pfad_Protokoll & "\" & filename & "_final.txt") Then
            ' Starting at 1 and removing 1 after the loop makes the final count one more than the
            ' file's line count, as traced below.
            linecount_final = 1
            fileInp = New FileStream(Pfad_Protokoll & "\" & filename & "_final.txt", FileMode.Open, FileAccess.Read)
            Dim srTemp As New StreamReader(fileInp)
            ' ReadLine returns Nothing at end of file, and Visual Basic string comparison treats
            ' Nothing as equal to "", so the loop ends there. An empty line in the middle of the
            ' file also ends it and stops the count early.
            While status <> ""
                status = srTemp.ReadLine()
                ' Also counts the final read that returns Nothing, so the loop adds one more than
                ' the number of lines.
                linecount_final = linecount_final + 1
            End While
            fileInp.Close()
            srTemp.Close()
        End If
        ' Worked example: a file holding only the header goes 1, 2 after the header read, 3 after
        ' the end-of-file read, then 2 after this line, and the row is numbered 1. With a header
        ' and four rows (5 lines), the count ends at 6 and the row is numbered 5. In general, n
        ' lines give a row number of n.
        linecount_final = linecount_final - 1

        ' OpenOrCreate again does not truncate. Without the seek below, writing would start at
        ' byte 0 and overwrite the header and the first rows.
        fs = New FileStream(Pfad_Protokoll & "\" & filename & "_final.txt", FileMode.OpenOrCreate, FileAccess.Write)

        sw_temp = New StreamWriter(fs)
        ' Moves to the end so the row is appended. Seeking the base stream directly works because
        ' the writer has not buffered anything yet.
        sw_temp.BaseStream.Seek(0, SeekOrigin.End)
        ' PC time of writing. It is stored next to, and independent of, the day, months, year,
        ' hours, minutes and seconds fields taken from status_mcu.
        Testresult = DateTime.Now
        ' Number and timestamp come first, then the shared structures' fields in header order,
        ' with the same " " spacers between groups. Values are read as they stand at the moment of
        ' the call, so the caller must update the structures first. Concatenation converts dates
        ' and fractional numbers with the current culture, so the date format and decimal
        ' separator follow the machine's regional settings.
        sw_temp.WriteLine(linecount_final - 1 _
                      & ChrW(9) & Testresult _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.Battery_voltage_actual _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.Battery_voltage_average_1_min _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.Actual_charge_mode _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.time_relay1_on_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.End_of_charge_battery_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.battery_temperature _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.intern_temperature _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.Out_current_at_all _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.In_current_at_all _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.Excess_current_at_all _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.Ah_out_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.Ah_in_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.Ah_excess_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.bus_problem _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.day _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.months _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.year _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.hours _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.minutes _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.seconds _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.failure1 _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.failure2 _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.overvoltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.power_up _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.typ _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mcu.versionnumber _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.Charge_Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.charge_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.charging _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.mpp_Tracking _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.not_Tracking_range_scan _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.not_Tracking_overcurrent _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.not_Tracking_high_battery_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.not_Tracking_too_high_solar_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.not_Tracking_high_intern_temp _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.switch_off_over_temp _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.PV_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_00.PV_voltage_max _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.Charge_Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.charge_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.charging _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.mpp_Tracking _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.not_Tracking_range_scan _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.not_Tracking_overcurrent _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.not_Tracking_high_battery_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.not_Tracking_too_high_solar_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.not_Tracking_high_intern_temp _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.switch_off_over_temp _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.PV_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_01.PV_voltage_max _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.Charge_Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.charge_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.charging _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.mpp_Tracking _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.not_Tracking_range_scan _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.not_Tracking_overcurrent _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.not_Tracking_high_battery_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.not_Tracking_too_high_solar_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.not_Tracking_high_intern_temp _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.switch_off_over_temp _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.PV_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_02.PV_voltage_max _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.Charge_Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.charge_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.charging _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.mpp_Tracking _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.not_Tracking_range_scan _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.not_Tracking_overcurrent _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.not_Tracking_high_battery_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.not_Tracking_too_high_solar_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.not_Tracking_high_intern_temp _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.switch_off_over_temp _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.PV_voltage _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mppt_03.PV_voltage_max _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.Actual_Ah_excess_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.Actual_Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.current_reduce_because_of_over_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.current_reduce_because_of_over_temperature _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.Dump_or_Direct _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.Excess_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.grounding _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_00.PWM_in_percent _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.Actual_Ah_excess_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.Actual_Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.current_reduce_because_of_over_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.current_reduce_because_of_over_temperature _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.Dump_or_Direct _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.Excess_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.grounding _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_01.PWM_in_percent _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.Actual_Ah_excess_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.Actual_Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.current_reduce_because_of_over_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.current_reduce_because_of_over_temperature _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.Dump_or_Direct _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.Excess_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.grounding _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_02.PWM_in_percent _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.Actual_Ah_excess_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.Actual_Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.current_reduce_because_of_over_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.current_reduce_because_of_over_temperature _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.Dump_or_Direct _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.Excess_current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.grounding _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_charger_03.PWM_in_percent _
                      & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_00.Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_00.current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_00.grounding _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_00.max_current_today_in_percent _
                        & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_01.Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_01.current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_01.grounding _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_01.max_current_today_in_percent _
                        & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_02.Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_02.current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_02.grounding _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_02.max_current_today_in_percent _
                        & ChrW(9) & " " _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_03.Ah_today _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_03.current _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_03.grounding _
                      & ChrW(9) & Variablen_Strukturen_Definiert.status_mps_load_03.max_current_today_in_percent)
        ' Closing the writer flushes the row and also closes fs under it, which releases the file
        ' for the next call.
        sw_temp.Close()

    End Function

    ''' <summary>
    ''' Writes the first number entries of bootloader_bytes to "&lt;filename&gt;_final.txt" in a
    ''' fixed directory, replacing any earlier file of that name. Like the status function, it sets
    ''' no result and callers get Nothing.
    ''' </summary>
    Public Function booloader_datei_abspeichern(ByVal bootloader_bytes As Byte(), ByVal number As Integer, ByVal filename As String)

        Dim index As Integer
        ' The directory is fixed in code rather than passed in, unlike in Statusdaten_abspeichern.
        Dim Pfad_Protokoll As String = "D:\zz\Bootloader"
        Dim sw_final As StreamWriter
        Dim fs_final As FileStream

        '*************** Protokolldatei von Hand anlegen ***************************
        If Directory.Exists(Pfad_Protokoll) Then
            '**** Überprüfe das Verzeichnis ****
        Else
            ' Shown when the fixed directory is missing. The function then leaves without creating
            ' or changing any file.
            MessageBox.Show("The path were you want to save the report doesn't exist. Take path which exits and repeat the test.", "information", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End If


        ' Create truncates an existing file before writing. If the new dump is shorter than the
        ' old one, nothing of the old content past the new end stays in the file.
        fs_final = New FileStream(Pfad_Protokoll & "\" & filename & "_final.txt", FileMode.Create, FileAccess.Write)
        ' StreamWriter on a bare stream writes UTF-8 without a byte order mark. Every character
        ' written here is an ASCII digit, colon, space or line break.
        sw_final = New StreamWriter(fs_final)

        ' Entries are numbered from 0, matching the array index.
        index = 0
        ' Stops when index reaches number, so entries 0 to number-1 are written. With number 0
        ' nothing is written and the file is left empty, because Create already truncated it. If
        ' number is larger than the array, bootloader_bytes(index) throws IndexOutOfRangeException
        ' once index reaches the array length, after the earlier entries were written. A negative
        ' number never matches, so the loop runs until that same exception.
        While index <> number
            ' ChrW(10) puts a bare line feed between the index and ": value", and WriteLine then
            ' adds its own newline, so each entry takes two lines. Example: bytes {7, 200} with
            ' number 2 give the lines "0", ": 7", "1", ": 200". Each byte is written as its
            ' decimal value.
            sw_final.WriteLine(index & ChrW(10) & ": " & bootloader_bytes(index))
            index = index + 1
        End While

        ' Flushes the buffered entries and closes fs_final under the writer. Until this runs, the
        ' file may hold only part of the dump.
        sw_final.Close()

    End Function

End Module
