Imports System.Threading

''' <summary>
''' The main window: the interface ("USB" or a port name), two file fields and a value field, one
''' button per job, and the log where each job writes what it called, the return code and what it
''' got. The value field holds what the job needs: a device address, a modem command or file name,
''' a dial number, a baud rate or bus addresses separated by ";".
''' </summary>
Public Class Hauptfenster

    Private WithEvents PrintDocument_system As New Printing.PrintDocument
    Private WithEvents PrintDocument_mps As New Printing.PrintDocument

    ''' <summary>
    ''' Runs three start-up steps in a fixed order and then copies the shared interface_port into
    ''' the text box. Writing TextBox_interface.Text raises TextChanged, and that handler writes the
    ''' same text back to interface_port, so the value read at start-up stays as it was.
    ''' </summary>
    Private Sub Hauptfenster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        function_initial()
        set_Datalogger_datasets_allowed_to_show_to_false()
        startwerte_einlesen()
        TextBox_interface.Text = interface_port
    End Sub

    Private Sub Hauptfenster_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Only DllNotFoundException is caught here, so closing the window still works without the
        ' USB driver DLL. Any other exception from closing the ports is not caught.
        Try
            close_ports_before_finishing_software()
        Catch ex As DllNotFoundException
            ' setup_files\FTD2XX.DLL is only there where the USB cable's driver is installed.
        End Try
    End Sub

    Private Sub TextBox_interface_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_interface.TextChanged
        ' interface_port is the shared value that every job handler reads when its button is
        ' clicked. Each keystroke in the box changes it at once, with no check, so a half-typed
        ' port name is what the next job uses.
        interface_port = TextBox_interface.Text
    End Sub

    Private Sub log(ByVal text As String)
        ' Turns bare line feeds from the called routines into CR LF so the multi-line TextBox
        ' breaks lines, and then ends the entry with its own CR LF.
        TextBox_log.AppendText(text.Replace(vbLf, vbCrLf) & vbCrLf)
    End Sub

    ''' <summary>
    ''' The bus addresses of a 0-terminated address list, separated by ";".
    ''' </summary>
    Private Function adress_text(ByVal adress_bytes() As Byte) As String
        ' Builds the text one byte at a time, and each address gets a trailing ";". For example,
        ' {3, 17, 0, 5} gives "3;17;": the 0 ends the list, so the 5 is never read. An array that
        ' starts with 0, or an empty array, gives "".
        Dim text As String = ""
        Dim i As Integer = 0
        ' The length check keeps a list with no 0 from reading past the end of the array.
        Do While i < adress_bytes.Length AndAlso adress_bytes(i) <> 0
            text = text & adress_bytes(i) & ";"
            i = i + 1
        Loop
        Return text
    End Function

    Private Sub decode_status()
        ' Passes the raw status block status_bytes_2 and the address table to the unpacker,
        ' together with the status structures of the MCU and of slots 00 to 15 for each device
        ' kind. The read, import and create jobs all call this after status_bytes_2 has been
        ' filled.
        status_mcu_values_in_structure(status_bytes_2, ALL_ACTUAL_SYSTEM_ADRESSES, status_mcu, status_mps_charger_00, status_mps_charger_01, status_mps_charger_02, status_mps_charger_03, status_mps_charger_04, status_mps_charger_05, status_mps_charger_06, status_mps_charger_07, _
                status_mps_charger_08, status_mps_charger_09, status_mps_charger_10, status_mps_charger_11, status_mps_charger_12, status_mps_charger_13, status_mps_charger_14, status_mps_charger_15, _
                status_mps_load_00, status_mps_load_01, status_mps_load_02, status_mps_load_03, status_mps_load_04, status_mps_load_05, status_mps_load_06, status_mps_load_07, _
                status_mps_load_08, status_mps_load_09, status_mps_load_10, status_mps_load_11, status_mps_load_12, status_mps_load_13, status_mps_load_14, status_mps_load_15, _
                status_mppt_00, status_mppt_01, status_mppt_02, status_mppt_03, status_mppt_04, status_mppt_05, status_mppt_06, status_mppt_07, _
                status_mppt_08, status_mppt_09, status_mppt_10, status_mppt_11, status_mppt_12, status_mppt_13, status_mppt_14, status_mppt_15, _
                status_mcs_00, status_mcs_01, status_mcs_02, status_mcs_03, status_mcs_04, status_mcs_05, status_mcs_06, status_mcs_07, _
                status_mcs_08, status_mcs_09, status_mcs_10, status_mcs_11, status_mcs_12, status_mcs_13, status_mcs_14, status_mcs_15)
        ' Only slot 00 of the charger, load and MCS structures is logged, as a quick sign that the
        ' unpack worked; the other slots stay in the shared structures for the rest of the
        ' program.
        log("charger 00: " & status_mps_charger_00.Dump_or_Direct & " " & status_mps_charger_00.bank_or_pwm & " " & status_mps_charger_00.grounding & _
            ", load 00: " & status_mps_load_00.grounding & ", MCS 00: " & status_mcs_00.resolution & " " & status_mcs_00.grounding & " " & status_mcs_00.current_range)
    End Sub

    ''' <summary>
    ''' Decodes setting_bytes_2 with the reader that fits the controller's firmware.
    ''' </summary>
    Private Sub decode_settings()
        ' The checks run from the highest threshold down, so each value falls into exactly one
        ' branch. For example, MCU_Serialnumber 150 fails ">= 206", passes ">= 109" and uses the
        ' middle reader; 100 falls through to the _alt reader. If ">= 109" were tested first,
        ' values of 206 and up would get the wrong reader.
        If MCU_Serialnumber >= 206 Then
            sending_bytes_in_setting_mcu_structure_ab206(setting_bytes_2, Settings_Actual_MCU, Settings_MPS_load_00, Settings_MPS_load_01, Settings_MPS_load_02, Settings_MPS_load_03, _
                Settings_MPS_load_04, Settings_MPS_load_05, Settings_MPS_load_06, Settings_MPS_load_07, Settings_MPS_load_08, Settings_MPS_load_09, Settings_MPS_load_10, _
                Settings_MPS_load_11, Settings_MPS_load_12, Settings_MPS_load_13, Settings_MPS_load_14, Settings_MPS_load_15)
            ' Each branch logs the name of the reader it used, so the log shows which layout
            ' produced the values that follow.
            log("sending_bytes_in_setting_mcu_structure_ab206")
        ElseIf MCU_Serialnumber >= 109 Then
            sending_bytes_in_setting_mcu_structure(setting_bytes_2, Settings_Actual_MCU, Settings_MPS_load_00, Settings_MPS_load_01, Settings_MPS_load_02, Settings_MPS_load_03, _
                Settings_MPS_load_04, Settings_MPS_load_05, Settings_MPS_load_06, Settings_MPS_load_07, Settings_MPS_load_08, Settings_MPS_load_09, Settings_MPS_load_10, _
                Settings_MPS_load_11, Settings_MPS_load_12, Settings_MPS_load_13, Settings_MPS_load_14, Settings_MPS_load_15)
            log("sending_bytes_in_setting_mcu_structure")
        Else
            sending_bytes_in_setting_mcu_structure_alt(setting_bytes_2, Settings_Actual_MCU, Settings_MPS_load_00, Settings_MPS_load_01, Settings_MPS_load_02, Settings_MPS_load_03, _
                Settings_MPS_load_04, Settings_MPS_load_05, Settings_MPS_load_06, Settings_MPS_load_07, Settings_MPS_load_08, Settings_MPS_load_09, Settings_MPS_load_10, _
                Settings_MPS_load_11, Settings_MPS_load_12, Settings_MPS_load_13, Settings_MPS_load_14, Settings_MPS_load_15)
            log("sending_bytes_in_setting_mcu_structure_alt")
        End If
        ' Logs a sample of the decoded settings: the battery, float and switching fields of the
        ' MCU, and the SOC limits of load slot 00.
        log("battery " & Settings_Actual_MCU.battery_amperehours & " Ah, " & Settings_Actual_MCU.System_voltage & " " & Settings_Actual_MCU.battery_type & _
            ", float " & Settings_Actual_MCU.Float_voltage & ", " & Settings_Actual_MCU.PWM_or_Bank_Switching & ", load 00 SOC on " & Settings_MPS_load_00.on_SOC & " off " & Settings_MPS_load_00.off_SOC)
    End Sub

    Private Sub Button_read_status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_read_status.Click
        ' devices_number has two elements, but only element 0, the count, is read. adress_bytes
        ' has 21 elements, and adress_text stops at the first 0.
        Dim devices_number(1) As Byte
        Dim adress_bytes(20) As Byte
        ' Reads the whole status from the device through interface_port. The log lines after it
        ' read devices_number, adress_bytes and MCU_Serialnumber, and decode_settings later uses
        ' MCU_Serialnumber to pick its reader.
        Dim result As Integer = maincall_interface_status(interface_port, mppt_adresses_2, mps_charger_adresses_2, mps_load_adresses_2, mcs_adresses_2, ALL_ACTUAL_SYSTEM_ADRESSES, _
                                                          devices_number, adress_bytes, status_bytes_2, MCU_Serialnumber, Port_open_close_communication)
        log("maincall_interface_status: " & result)
        ' A non-zero code stops the handler before decode_status and before the mode flags change.
        ' Buffers and flags from an earlier import or create therefore stay as they were.
        If result <> 0 Then Exit Sub
        log("firmware " & MCU_Serialnumber & ", " & devices_number(0) & " devices: " & adress_text(adress_bytes))
        decode_status()
        ' After a successful live read, the export buttons fetch data from the device again
        ' instead of exporting what was imported from a file.
        only_show_mode = False
        create_system_modus = False
    End Sub

    Private Sub Button_compare_system_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_compare_system.Click
        Dim resulttext As String = ""
        ' Runs the comparison against the current address table and logs its boolean result, then
        ' the text it wrote into resulttext on a separate line.
        Dim result As Boolean = system_comparation(resulttext, ALL_ACTUAL_SYSTEM_ADRESSES)
        log("system_comparation: " & result)
        log(resulttext)
    End Sub

    Private Sub Button_scan_bus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_scan_bus.Click
        Dim mppt_number, mps_charger_number, mps_load_number As Integer
        Dim mppt_list(), mps_charger_list(), mps_load_list() As Integer
        ' The three bus scans run in a chain: each one runs only if the one before it returned 0.
        ' result therefore holds the first non-zero code, and the log does not say which device
        ' kind failed. The lists start as Nothing and are handed to the scan to fill.
        Dim result As Integer = function_devices_on_the_bus(interface_port, "MPPT", mppt_number, mppt_list)
        If result = 0 Then result = function_devices_on_the_bus(interface_port, "MPS CHARGER", mps_charger_number, mps_charger_list)
        If result = 0 Then result = function_devices_on_the_bus(interface_port, "MPS LOAD", mps_load_number, mps_load_list)
        log("function_devices_on_the_bus: " & result)
        If result <> 0 Then Exit Sub
        Dim report As String = ""
        ' The report is appended straight after the boolean in the log, with no separator.
        Dim found As Boolean = compare_devices_found(ALL_ACTUAL_SYSTEM_ADRESSES, mppt_number, mppt_list, mps_charger_number, mps_charger_list, mps_load_number, mps_load_list, report)
        log("compare_devices_found: " & found & report)
    End Sub

    Private Sub Button_read_settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_read_settings.Click
        ' Reads the raw settings block into setting_bytes_2. It is decoded only when the read
        ' returns 0, so a failed read leaves the earlier decoded settings in place.
        Dim result As Integer = maincall_interface_settings(interface_port, setting_bytes_2, Port_open_close_communication)
        log("maincall_interface_settings: " & result)
        If result <> 0 Then Exit Sub
        decode_settings()
    End Sub

    Private Sub Button_write_settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_write_settings.Click
        ' Packs the current settings structures into setting_bytes_2 before sending. What gets
        ' written is therefore the state of the structures, not the bytes last read; the packing
        ' overwrites those bytes.
        mcu_structure_in_setting_sending_bytes(Settings_Actual_MCU, Settings_MPS_load_00, Settings_MPS_load_01, Settings_MPS_load_02, Settings_MPS_load_03, _
            Settings_MPS_load_04, Settings_MPS_load_05, Settings_MPS_load_06, Settings_MPS_load_07, Settings_MPS_load_08, Settings_MPS_load_09, Settings_MPS_load_10, _
            Settings_MPS_load_11, Settings_MPS_load_12, Settings_MPS_load_13, Settings_MPS_load_14, Settings_MPS_load_15, setting_bytes_2)
        ' Only the return code of the send is logged. Nothing is read back to confirm the write.
        log("mainexport_interface_settings: " & mainexport_interface_settings(interface_port, setting_bytes_2, Port_open_close_communication))
    End Sub

    Private Sub Button_default_settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_default_settings.Click
        ' Loads default settings from a text file into setting_bytes_2 and decodes them like a
        ' device read, with the reader chosen by the current MCU_Serialnumber. Nothing is sent;
        ' the Write settings button must be used to send them. The path in the log is built here
        ' from Current_Software_path and is not returned by the call.
        maincall_textfile_initialize_settings(setting_bytes_2)
        log("maincall_textfile_initialize_settings: " & Current_Software_path & "\setup_files\initialize.txt")
        decode_settings()
    End Sub

    Private Sub Button_read_relay_settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_read_relay_settings.Click
        Dim result As Integer = maincall_interface_relay_settings(interface_port, setting_relay_bytes_2, Port_open_close_communication)
        log("maincall_interface_relay_settings: " & result)
        If result <> 0 Then Exit Sub
        ' Relay bytes are decoded into Settings_Actual_Relay_MCU only after a read that returned
        ' 0. The log then shows the conditions and SOC on/off limits of both relays.
        sending_relay_bytes_in_setting_mcu_structure(setting_relay_bytes_2, Settings_Actual_Relay_MCU)
        log("relay 1: " & Settings_Actual_Relay_MCU.relaise_1_conditions & ", SOC on " & Settings_Actual_Relay_MCU.relaise_1_battery_SOC_on & " off " & Settings_Actual_Relay_MCU.relaise_1_battery_SOC_off & _
            ", relay 2: " & Settings_Actual_Relay_MCU.relaise_2_conditions & ", SOC on " & Settings_Actual_Relay_MCU.relaise_2_battery_SOC_on & " off " & Settings_Actual_Relay_MCU.relaise_2_battery_SOC_off)
    End Sub

    Private Sub Button_write_relay_settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_write_relay_settings.Click
        ' Same order as the settings write: the relay structure is packed into
        ' setting_relay_bytes_2 first, and the result is sent.
        mcu_structure_in_setting_relay_sending_bytes(Settings_Actual_Relay_MCU, setting_relay_bytes_2)
        log("mainexport_interface_relay_settings: " & mainexport_interface_relay_settings(interface_port, setting_relay_bytes_2, Port_open_close_communication))
    End Sub

    Private Sub Button_date_time_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_date_time.Click
        ' MCU_Serialnumber is saved before the modal dialog and restored after it, so whatever the
        ' dialog writes there does not change the reader that decode_settings picks. The log,
        ' written before the restore, shows the value the dialog left and the message code in
        ' number.
        Dim firmware As Integer = MCU_Serialnumber
        Dim dialog As New Date_Time_setting()
        dialog.ShowDialog(Me)
        log("Date_Time_setting: message " & number & ", firmware " & MCU_Serialnumber)
        MCU_Serialnumber = firmware
    End Sub

    Private Sub Button_relay_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_relay_reset.Click
        ' The reset answer goes into local buffers. The firmware number is only logged here and is
        ' not stored in MCU_Serialnumber.
        Dim reset_bytes(10) As Byte
        Dim firmware As Integer
        Dim result As Integer = mainexport_Relay_reset(interface_port, reset_bytes, firmware, Port_open_close_communication)
        log("mainexport_Relay_reset: " & result & ", firmware " & firmware)
    End Sub

    Private Sub Button_mcu_reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_mcu_reset.Click
        Dim reset_bytes(10) As Byte
        Dim firmware As Integer
        Dim result As Integer = mainexport_MCU_reset(interface_port, reset_bytes, firmware, Port_open_close_communication)
        log("mainexport_MCU_reset: " & result & ", firmware " & firmware)
    End Sub

    Private Sub Button_export_day_average_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_export_day_average.Click
        Dim result As Integer = 0
        ' After an import (only_show_mode True), no device read takes place and the day averages
        ' loaded from the file are exported. On a live read, a non-zero code ends the handler
        ' before any file is written.
        If Not only_show_mode Then
            result = maincall_interface_average_day_data(interface_port, 0, day_average_2, Port_open_close_communication)
            ' The log shows element 0 of the day average buffer as the number of days.
            log("maincall_interface_average_day_data: " & result & ", " & day_average_2(0) & " days")
        End If
        If result <> 0 Then Exit Sub
        ' Only the day average buffer is passed; every other source argument is Nothing.
        ' TextBox_file gives the output file.
        mainexport_comma_file_Day_average_Datalogger(TextBox_file.Text, Nothing, Nothing, Nothing, day_average_2, Nothing, Nothing)
        log("mainexport_comma_file_Day_average_Datalogger: " & TextBox_file.Text)
    End Sub

    Private Sub Button_export_detail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_export_detail.Click
        ' The array holds the same array objects as the shared day_special_day_00 to 89 fields.
        ' The export below reads those fields, so fetched data reaches it only through writes into
        ' these arrays.
        Dim days As Byte()() = {day_special_day_00, day_special_day_01, day_special_day_02, day_special_day_03, day_special_day_04, day_special_day_05, _
                                                day_special_day_06, day_special_day_07, day_special_day_08, day_special_day_09, day_special_day_10, day_special_day_11, _
                                                day_special_day_12, day_special_day_13, day_special_day_14, day_special_day_15, day_special_day_16, day_special_day_17, _
                                                day_special_day_18, day_special_day_19, day_special_day_20, day_special_day_21, day_special_day_22, day_special_day_23, _
                                                day_special_day_24, day_special_day_25, day_special_day_26, day_special_day_27, day_special_day_28, day_special_day_29, _
                                                day_special_day_30, day_special_day_31, day_special_day_32, day_special_day_33, day_special_day_34, day_special_day_35, _
                                                day_special_day_36, day_special_day_37, day_special_day_38, day_special_day_39, day_special_day_40, day_special_day_41, _
                                                day_special_day_42, day_special_day_43, day_special_day_44, day_special_day_45, day_special_day_46, day_special_day_47, _
                                                day_special_day_48, day_special_day_49, day_special_day_50, day_special_day_51, day_special_day_52, day_special_day_53, _
                                                day_special_day_54, day_special_day_55, day_special_day_56, day_special_day_57, day_special_day_58, day_special_day_59, _
                                                day_special_day_60, day_special_day_61, day_special_day_62, day_special_day_63, day_special_day_64, day_special_day_65, _
                                                day_special_day_66, day_special_day_67, day_special_day_68, day_special_day_69, day_special_day_70, day_special_day_71, _
                                                day_special_day_72, day_special_day_73, day_special_day_74, day_special_day_75, day_special_day_76, day_special_day_77, _
                                                day_special_day_78, day_special_day_79, day_special_day_80, day_special_day_81, day_special_day_82, day_special_day_83, _
                                                day_special_day_84, day_special_day_85, day_special_day_86, day_special_day_87, day_special_day_88, day_special_day_89}
        Dim result As Integer
        If Not only_show_mode Then
            ' Fetches days 0 to 89 in order and stops at the first non-zero code, and no export
            ' follows. For example, if day 12 fails, the log shows "maincall_interface_special_day
            ' 12: " and the code, and days 0 to 11 already hold new data.
            For day As Integer = 0 To 89
                result = maincall_interface_special_day(interface_port, day, days(day), Port_open_close_communication)
                If result <> 0 Then
                    log("maincall_interface_special_day " & day & ": " & result)
                    Exit Sub
                End If
            Next
            ' This line is reached only when all 90 fetches returned 0.
            log("maincall_interface_special_day 0-89: 0")
        End If
        ' Passes the 90 shared day buffers in order, after four Nothing arguments and before a
        ' final Nothing. In show mode these are the buffers that the import wired up.
        mainexport_comma_file_Detail_Datalogger(TextBox_file.Text, Nothing, Nothing, Nothing, Nothing, day_special_day_00, day_special_day_01, day_special_day_02, day_special_day_03, day_special_day_04, day_special_day_05, _
                                                day_special_day_06, day_special_day_07, day_special_day_08, day_special_day_09, day_special_day_10, day_special_day_11, _
                                                day_special_day_12, day_special_day_13, day_special_day_14, day_special_day_15, day_special_day_16, day_special_day_17, _
                                                day_special_day_18, day_special_day_19, day_special_day_20, day_special_day_21, day_special_day_22, day_special_day_23, _
                                                day_special_day_24, day_special_day_25, day_special_day_26, day_special_day_27, day_special_day_28, day_special_day_29, _
                                                day_special_day_30, day_special_day_31, day_special_day_32, day_special_day_33, day_special_day_34, day_special_day_35, _
                                                day_special_day_36, day_special_day_37, day_special_day_38, day_special_day_39, day_special_day_40, day_special_day_41, _
                                                day_special_day_42, day_special_day_43, day_special_day_44, day_special_day_45, day_special_day_46, day_special_day_47, _
                                                day_special_day_48, day_special_day_49, day_special_day_50, day_special_day_51, day_special_day_52, day_special_day_53, _
                                                day_special_day_54, day_special_day_55, day_special_day_56, day_special_day_57, day_special_day_58, day_special_day_59, _
                                                day_special_day_60, day_special_day_61, day_special_day_62, day_special_day_63, day_special_day_64, day_special_day_65, _
                                                day_special_day_66, day_special_day_67, day_special_day_68, day_special_day_69, day_special_day_70, day_special_day_71, _
                                                day_special_day_72, day_special_day_73, day_special_day_74, day_special_day_75, day_special_day_76, day_special_day_77, _
                                                day_special_day_78, day_special_day_79, day_special_day_80, day_special_day_81, day_special_day_82, day_special_day_83, _
                                                day_special_day_84, day_special_day_85, day_special_day_86, day_special_day_87, day_special_day_88, day_special_day_89, Nothing)
        log("mainexport_comma_file_Detail_Datalogger: " & TextBox_file.Text)
    End Sub

    Private Sub Button_export_months_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_export_months.Click
        Dim result As Integer = 0
        If Not only_show_mode Then
            ' The system data is read first, and the months data only if that read returned 0. A
            ' single code is logged for both, and any non-zero code stops the export.
            result = maincall_interface_system_data(interface_port, datalogger_average_2, Port_open_close_communication)
            If result = 0 Then result = maincall_interface_months_data(interface_port, months_data_2, Port_open_close_communication)
            log("maincall_interface_system_data, maincall_interface_months_data: " & result)
        End If
        If result <> 0 Then Exit Sub
        ' Unpacks the system data into system_data. Here it is used only for the day and power-up
        ' counts in the log; the file itself is written from months_data_2.
        system_data_mcu_values_in_structure(datalogger_average_2, system_data)
        mainexport_comma_file_Months_Datalogger(TextBox_file.Text, Nothing, Nothing, Nothing, Nothing, Nothing, months_data_2)
        log("mainexport_comma_file_Months_Datalogger: " & TextBox_file.Text & ", " & system_data.Number_of_days & " days, " & system_data.number_of_power_ups & " power-ups")
    End Sub

    Private Sub Button_save_status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_save_status.Click
        ' TextBox_file is used as the folder and TextBox_value as the base name. The path in the
        ' log is built here with "_final.txt" and is not returned by the call.
        Statusdaten_abspeichern(TextBox_file.Text, TextBox_value.Text)
        log("Statusdaten_abspeichern: " & TextBox_file.Text & "\" & TextBox_value.Text & "_final.txt")
    End Sub

    Private Sub Button_import_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_import_file.Click
        Dim devices_number(1) As Byte
        ' This address buffer has 61 elements, larger than the 21-element buffer of the live
        ' status read.
        Dim adress_bytes(60) As Byte
        ' The import fills the special days through these references, so the exports find them in
        ' day_special_day_00 to 91.
        special_day_bytes_all.day_special_day_00 = day_special_day_00
        special_day_bytes_all.day_special_day_01 = day_special_day_01
        special_day_bytes_all.day_special_day_02 = day_special_day_02
        special_day_bytes_all.day_special_day_03 = day_special_day_03
        special_day_bytes_all.day_special_day_04 = day_special_day_04
        special_day_bytes_all.day_special_day_05 = day_special_day_05
        special_day_bytes_all.day_special_day_06 = day_special_day_06
        special_day_bytes_all.day_special_day_07 = day_special_day_07
        special_day_bytes_all.day_special_day_08 = day_special_day_08
        special_day_bytes_all.day_special_day_09 = day_special_day_09
        special_day_bytes_all.day_special_day_10 = day_special_day_10
        special_day_bytes_all.day_special_day_11 = day_special_day_11
        special_day_bytes_all.day_special_day_12 = day_special_day_12
        special_day_bytes_all.day_special_day_13 = day_special_day_13
        special_day_bytes_all.day_special_day_14 = day_special_day_14
        special_day_bytes_all.day_special_day_15 = day_special_day_15
        special_day_bytes_all.day_special_day_16 = day_special_day_16
        special_day_bytes_all.day_special_day_17 = day_special_day_17
        special_day_bytes_all.day_special_day_18 = day_special_day_18
        special_day_bytes_all.day_special_day_19 = day_special_day_19
        special_day_bytes_all.day_special_day_20 = day_special_day_20
        special_day_bytes_all.day_special_day_21 = day_special_day_21
        special_day_bytes_all.day_special_day_22 = day_special_day_22
        special_day_bytes_all.day_special_day_23 = day_special_day_23
        special_day_bytes_all.day_special_day_24 = day_special_day_24
        special_day_bytes_all.day_special_day_25 = day_special_day_25
        special_day_bytes_all.day_special_day_26 = day_special_day_26
        special_day_bytes_all.day_special_day_27 = day_special_day_27
        special_day_bytes_all.day_special_day_28 = day_special_day_28
        special_day_bytes_all.day_special_day_29 = day_special_day_29
        special_day_bytes_all.day_special_day_30 = day_special_day_30
        special_day_bytes_all.day_special_day_31 = day_special_day_31
        special_day_bytes_all.day_special_day_32 = day_special_day_32
        special_day_bytes_all.day_special_day_33 = day_special_day_33
        special_day_bytes_all.day_special_day_34 = day_special_day_34
        special_day_bytes_all.day_special_day_35 = day_special_day_35
        special_day_bytes_all.day_special_day_36 = day_special_day_36
        special_day_bytes_all.day_special_day_37 = day_special_day_37
        special_day_bytes_all.day_special_day_38 = day_special_day_38
        special_day_bytes_all.day_special_day_39 = day_special_day_39
        special_day_bytes_all.day_special_day_40 = day_special_day_40
        special_day_bytes_all.day_special_day_41 = day_special_day_41
        special_day_bytes_all.day_special_day_42 = day_special_day_42
        special_day_bytes_all.day_special_day_43 = day_special_day_43
        special_day_bytes_all.day_special_day_44 = day_special_day_44
        special_day_bytes_all.day_special_day_45 = day_special_day_45
        special_day_bytes_all.day_special_day_46 = day_special_day_46
        special_day_bytes_all.day_special_day_47 = day_special_day_47
        special_day_bytes_all.day_special_day_48 = day_special_day_48
        special_day_bytes_all.day_special_day_49 = day_special_day_49
        special_day_bytes_all.day_special_day_50 = day_special_day_50
        special_day_bytes_all.day_special_day_51 = day_special_day_51
        special_day_bytes_all.day_special_day_52 = day_special_day_52
        special_day_bytes_all.day_special_day_53 = day_special_day_53
        special_day_bytes_all.day_special_day_54 = day_special_day_54
        special_day_bytes_all.day_special_day_55 = day_special_day_55
        special_day_bytes_all.day_special_day_56 = day_special_day_56
        special_day_bytes_all.day_special_day_57 = day_special_day_57
        special_day_bytes_all.day_special_day_58 = day_special_day_58
        special_day_bytes_all.day_special_day_59 = day_special_day_59
        special_day_bytes_all.day_special_day_60 = day_special_day_60
        special_day_bytes_all.day_special_day_61 = day_special_day_61
        special_day_bytes_all.day_special_day_62 = day_special_day_62
        special_day_bytes_all.day_special_day_63 = day_special_day_63
        special_day_bytes_all.day_special_day_64 = day_special_day_64
        special_day_bytes_all.day_special_day_65 = day_special_day_65
        special_day_bytes_all.day_special_day_66 = day_special_day_66
        special_day_bytes_all.day_special_day_67 = day_special_day_67
        special_day_bytes_all.day_special_day_68 = day_special_day_68
        special_day_bytes_all.day_special_day_69 = day_special_day_69
        special_day_bytes_all.day_special_day_70 = day_special_day_70
        special_day_bytes_all.day_special_day_71 = day_special_day_71
        special_day_bytes_all.day_special_day_72 = day_special_day_72
        special_day_bytes_all.day_special_day_73 = day_special_day_73
        special_day_bytes_all.day_special_day_74 = day_special_day_74
        special_day_bytes_all.day_special_day_75 = day_special_day_75
        special_day_bytes_all.day_special_day_76 = day_special_day_76
        special_day_bytes_all.day_special_day_77 = day_special_day_77
        special_day_bytes_all.day_special_day_78 = day_special_day_78
        special_day_bytes_all.day_special_day_79 = day_special_day_79
        special_day_bytes_all.day_special_day_80 = day_special_day_80
        special_day_bytes_all.day_special_day_81 = day_special_day_81
        special_day_bytes_all.day_special_day_82 = day_special_day_82
        special_day_bytes_all.day_special_day_83 = day_special_day_83
        special_day_bytes_all.day_special_day_84 = day_special_day_84
        special_day_bytes_all.day_special_day_85 = day_special_day_85
        special_day_bytes_all.day_special_day_86 = day_special_day_86
        special_day_bytes_all.day_special_day_87 = day_special_day_87
        special_day_bytes_all.day_special_day_88 = day_special_day_88
        special_day_bytes_all.day_special_day_89 = day_special_day_89
        ' Slots 90 and 91 are wired as well, though the device fetch and the detail export cover
        ' only days 0 to 89.
        special_day_bytes_all.day_special_day_90 = day_special_day_90
        special_day_bytes_all.day_special_day_91 = day_special_day_91
        ' Loads one text file into the raw buffers: status, settings, relay settings, system data,
        ' day averages, special days, months, the address table and MCU_Serialnumber. The handler
        ' then logs and decodes from those buffers.
        maincall_textfile(TextBox_file.Text, devices_number, adress_bytes, status_bytes_2, setting_bytes_2, setting_relay_bytes_2, datalogger_average_2, day_average_2, _
                          special_day_bytes_all, months_data_2, ALL_ACTUAL_SYSTEM_ADRESSES, MCU_Serialnumber)
        log("maincall_textfile: " & TextBox_file.Text & ", firmware " & MCU_Serialnumber & ", " & devices_number(0) & " devices: " & adress_text(adress_bytes))
        ' Status and settings are decoded from the imported bytes. decode_settings runs after the
        ' import, so it picks its reader by the MCU_Serialnumber from the file. The relay bytes
        ' are not decoded here.
        decode_status()
        decode_settings()
        ' From now on, the export buttons write the imported data and skip the device until a
        ' successful live status read clears this flag.
        only_show_mode = True
    End Sub

    Private Sub Button_create_system_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_create_system.Click
        ' Up to 16 addresses are parsed into a 21-byte buffer, and the unused bytes stay 0 so the
        ' list is 0-terminated. For example, "3;17;40" gives {3, 17, 40, 0, ...}. A piece that is
        ' not a number from 0 to 255, including the empty piece after a trailing ";", makes CByte
        ' throw. An address of 0 ends the list early for adress_text.
        Dim adress_bytes(20) As Byte
        Dim adresses() As String = TextBox_value.Text.Split(";"c)
        For i As Integer = 0 To Math.Min(adresses.Length, 16) - 1
            adress_bytes(i) = CByte(adresses(i))
        Next
        ' Splits the typed addresses into the per-kind address lists and the shared
        ' ALL_ACTUAL_SYSTEM_ADRESSES, which the status builder, the decoder and the system print
        ' then use.
        Adress_seperatation_3(adress_bytes, mppt_adresses_2, mps_charger_adresses_2, mps_load_adresses_2, mcs_adresses_2, ALL_ACTUAL_SYSTEM_ADRESSES)
        ' The builder lays the block out as firmware 224 and later send it (first block at 72).
        MCU_Serialnumber = 224
        ' Builds status_bytes_2 from the status structures and the new address table.
        ' decode_status below then reads the block back, which fills the structures again and logs
        ' slot 00.
        structure_values_in_status_mcu_only_for_create_system(status_bytes_2, ALL_ACTUAL_SYSTEM_ADRESSES, status_mcu, status_mps_charger_00, status_mps_charger_01, status_mps_charger_02, status_mps_charger_03, status_mps_charger_04, status_mps_charger_05, status_mps_charger_06, status_mps_charger_07, _
                status_mps_charger_08, status_mps_charger_09, status_mps_charger_10, status_mps_charger_11, status_mps_charger_12, status_mps_charger_13, status_mps_charger_14, status_mps_charger_15, _
                status_mps_load_00, status_mps_load_01, status_mps_load_02, status_mps_load_03, status_mps_load_04, status_mps_load_05, status_mps_load_06, status_mps_load_07, _
                status_mps_load_08, status_mps_load_09, status_mps_load_10, status_mps_load_11, status_mps_load_12, status_mps_load_13, status_mps_load_14, status_mps_load_15, _
                status_mppt_00, status_mppt_01, status_mppt_02, status_mppt_03, status_mppt_04, status_mppt_05, status_mppt_06, status_mppt_07, _
                status_mppt_08, status_mppt_09, status_mppt_10, status_mppt_11, status_mppt_12, status_mppt_13, status_mppt_14, status_mppt_15, _
                status_mcs_00, status_mcs_01, status_mcs_02, status_mcs_03, status_mcs_04, status_mcs_05, status_mcs_06, status_mcs_07, _
                status_mcs_08, status_mcs_09, status_mcs_10, status_mcs_11, status_mcs_12, status_mcs_13, status_mcs_14, status_mcs_15)
        log("structure_values_in_status_mcu_only_for_create_system: " & adress_text(adress_bytes))
        decode_status()
        ' only_show_mode is left unchanged here, so the export buttons behave as they did before.
        create_system_modus = True
    End Sub

    Private Sub Button_print_system_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_print_system.Click
        ' Print raises PrintPage on this document, and the handler below draws the page. The
        ' printer name is logged after Print returns.
        PrintDocument_system.Print()
        log("System_installation_print: printed on " & PrintDocument_system.PrinterSettings.PrinterName)
    End Sub

    Private Sub PrintDocument_system_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles PrintDocument_system.PrintPage
        ' The system installation sheet is drawn inside the page margins, from the current address
        ' table. HasMorePages is never set, so each print is a single page.
        System_installation_print(e.Graphics, e.MarginBounds, ALL_ACTUAL_SYSTEM_ADRESSES)
    End Sub

    Private Sub Button_print_mps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_print_mps.Click
        PrintDocument_mps.Print()
        log("MPS_installation_print: printed on " & PrintDocument_mps.PrinterSettings.PrinterName)
    End Sub

    Private Sub PrintDocument_mps_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles PrintDocument_mps.PrintPage
        ' The MPS sheet gets only the graphics and the margin box, with no address table.
        MPS_installation_print(e.Graphics, e.MarginBounds)
    End Sub

    ''' <summary>
    ''' Runs a boot loader on a worker thread, as it takes minutes, and logs its result and
    ''' bootload_status_of_all_text when it is done.
    ''' </summary>
    Private Sub run_bootloader(ByVal name As String, ByVal loader As Func(Of Object))
        ' result is captured by the lambda and written on the worker thread. It is read only after
        ' Join has returned True, so the write is complete by then.
        Dim result As Object = Nothing
        ' Clearing the shared status text first means the final log shows only what this run
        ' wrote.
        bootload_status_of_all_text = ""
        Dim worker As New Thread(Sub() result = loader())
        ' Disabling the form keeps the user from starting another job on the same interface while
        ' the loader runs, yet the loop below keeps the window painting.
        Me.Enabled = False
        worker.Start()
        ' Join(50) waits at most 50 ms at a time, and DoEvents in between processes pending window
        ' messages. The loop ends only when the thread has finished.
        Do While Not worker.Join(50)
            Application.DoEvents()
        Loop
        Me.Enabled = True
        ' CStr of a result that is Nothing gives "", so the log still shows the name and the
        ' status text.
        log(name & ": " & CStr(result) & ", " & bootload_status_of_all_text)
    End Sub

    Private Sub Button_update_mcu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_update_mcu.Click
        ' The lambda reads the interface and both file fields when the worker thread runs it, not
        ' when the button is clicked.
        run_bootloader("MCU_Bootloading_send_correct_enc_file", Function() MCU_Bootloading_send_correct_enc_file(interface_port, TextBox_file.Text, TextBox_file_2.Text))
    End Sub

    Private Sub Button_update_mcu_bootmode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_update_mcu_bootmode.Click
        run_bootloader("MCU_Bootloading_send_correct_enc_file_when_MCU_already_in_bootmodus", Function() MCU_Bootloading_send_correct_enc_file_when_MCU_already_in_bootmodus(interface_port, TextBox_file.Text, TextBox_file_2.Text))
    End Sub

    Private Sub Button_update_mppt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_update_mppt.Click
        ' The address is parsed on the UI thread before run_bootloader disables the form. Text
        ' that is not a number from 0 to 255 throws here, and no loader starts.
        Dim adress As Byte = CByte(TextBox_value.Text)
        run_bootloader("MPPT_Bootloading_send_correct_enc_file", Function() MPPT_Bootloading_send_correct_enc_file(interface_port, adress, TextBox_file.Text, TextBox_file_2.Text))
    End Sub

    Private Sub Button_update_mps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_update_mps.Click
        Dim adress As Byte = CByte(TextBox_value.Text)
        ' Unlike the MCU and MPPT jobs, the MPS loader gets only the first file field.
        run_bootloader("MPS_Bootloading", Function() MPS_Bootloading(interface_port, adress, TextBox_file.Text))
    End Sub

    Private Sub Button_modem_command_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_modem_command.Click
        Dim answer_text As String = ""
        Dim received(100) As Byte
        ' Sends the value field's text as one modem command and logs the code and the answer text.
        Dim result As Integer = maincall_modem_settings(interface_port, TextBox_value.Text, answer_text, received, Port_open_close_communication)
        log("maincall_modem_settings " & TextBox_value.Text & ": " & result & " " & answer_text)
    End Sub

    Private Sub Button_modem_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_modem_file.Click
        Dim commands As MODEM_AT_COMMANDS_STRUCTURE
        Dim answer_text As String = ""
        Dim received(100) As Byte
        ' Reads the command set from a text file named by the value field. The path in the log is
        ' built here and is not returned by the call.
        maincall_textfile_read_Ascii_gib_byte(TextBox_value.Text, commands)
        log("maincall_textfile_read_Ascii_gib_byte: " & Current_Software_path & "\setup_files\modem_setup\" & TextBox_value.Text & ".txt")
        Dim command_list As Byte()() = {commands.Modem_AT_command_01, commands.Modem_AT_command_02, commands.Modem_AT_command_03, commands.Modem_AT_command_04, commands.Modem_AT_command_05, _
                                    commands.Modem_AT_command_06, commands.Modem_AT_command_07, commands.Modem_AT_command_08, commands.Modem_AT_command_09, commands.Modem_AT_command_10, _
                                    commands.Modem_AT_command_11, commands.Modem_AT_command_12, commands.Modem_AT_command_13, commands.Modem_AT_command_14, commands.Modem_AT_command_15, _
                                    commands.Modem_AT_command_16, commands.Modem_AT_command_17, commands.Modem_AT_command_18, commands.Modem_AT_command_19, commands.Modem_AT_command_20}
        ' Sends up to 20 commands in slot order. A slot is skipped if it is Nothing or its first
        ' byte is 0, so empty slots in the file cost no round trip. The same answer_text variable
        ' is passed each time, and each log line shows its value right after that command's call.
        For Each command As Byte() In command_list
            If command IsNot Nothing AndAlso command(0) > 0 Then
                Dim result As Integer = maincall_modem_settings_AT_by_byte(interface_port, command, answer_text, received, Port_open_close_communication)
                log("maincall_modem_settings_AT_by_byte: " & result & " " & answer_text)
            End If
        Next
    End Sub

    Private Sub Button_modem_dial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_modem_dial.Click
        ' Each character becomes its UTF-16 code, and at most 42 characters are taken. For
        ' example, "0123" gives 48, 49, 50, 51 with length 4; characters after the 42nd are
        ' ignored.
        Dim dialnumber(41) As Integer
        Dim length As Integer = Math.Min(TextBox_value.Text.Length, 42)
        Dim received(100) As Byte
        For i As Integer = 0 To length - 1
            dialnumber(i) = AscW(TextBox_value.Text(i))
        Next
        ' The port stays open for the whole call, until the hang-up.
        If Message_function(interface_open_comport(interface_port, handlenumber), number) <> 0 Then
            log("interface_open_comport " & interface_port & ": " & number)
            Exit Sub
        End If
        ' The flag stays False until the hang-up handler closes the port and sets it back to True.
        ' Every other job passes this flag too.
        Port_open_close_communication = False
        Dim result As Integer = maincall_modem_interface(interface_port, dialnumber, length, received, Port_open_close_communication)
        ' Besides the return code, the modem's answer to dialing is logged from a shared field.
        log("maincall_modem_interface: " & result & " " & Modem_antwort_anwählen)
    End Sub

    Private Sub Button_modem_command_mode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_modem_command_mode.Click
        Dim received(100) As Byte
        ' Takes no port name and no flag, so it works on the port left open by the dial handler.
        log("maincall_modem_change_to_command_mode: " & maincall_modem_change_to_command_mode(received))
    End Sub

    Private Sub Button_modem_hang_up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_modem_hang_up.Click
        Dim received(100) As Byte
        Dim result As Integer = maincall_modem_hang_up(interface_port, received)
        ' The logged answers come from three shared fields: the escape sequence, ATH0 and the
        ' hang-up.
        log("maincall_modem_hang_up: " & result & " " & Modem_antwort_plus_plus_Befehl & " / " & Modem_antwort_auf_ATH0_Befehl & " " & Modem_antwort_auflegen_antwort)
        ' The port opened by the dial handler is closed after the hang-up, and only then is the
        ' flag restored, so later jobs run as they did before the call.
        interface_close_comport(handlenumber)
        Port_open_close_communication = True
    End Sub

    Private Sub Button_mcu_info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_mcu_info.Click
        Dim info(30) As Byte
        ' Same save-and-restore of MCU_Serialnumber as the date and time job. The log shows the
        ' value as it was after the info call.
        Dim firmware As Integer = MCU_Serialnumber
        Dim result As Integer = maincall_interface_MCU_info(interface_port, info, Port_open_close_communication)
        log("maincall_interface_MCU_info: " & result & ", info " & info(0) & " " & info(1) & ", firmware " & MCU_Serialnumber)
        MCU_Serialnumber = firmware
    End Sub

    Private Sub Button_mcu_baudrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_mcu_baudrate.Click
        Dim answer(1) As Byte
        ' The command is "baudrate " followed by the value field; for example, 19200 sends
        ' "baudrate 19200". Only the first answer byte is logged.
        Dim result As Integer = maincall_interface_change_MCU_baudrate(interface_port, "baudrate " & TextBox_value.Text, answer, Port_open_close_communication)
        log("maincall_interface_change_MCU_baudrate " & TextBox_value.Text & ": " & result & ", answer " & answer(0))
    End Sub

    Private Sub Button_link_check_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_link_check.Click
        ' The three link checks run in a fixed order, and each one is logged. A failing step does
        ' not stop the next one.
        log("maincall_set_baudrate: " & maincall_set_baudrate(interface_port, Port_open_close_communication))
        log("maincall_interface_mcu_baudrate_setting: " & maincall_interface_mcu_baudrate_setting(interface_port, Port_open_close_communication))
        log("maincall_interface_send_byte_until_answer: " & maincall_interface_send_byte_until_answer(interface_port, Port_open_close_communication))
    End Sub

    Private Sub Button_version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_version.Click
        ' A form shown with ShowDialog is not disposed when it closes, so its labels can still be
        ' read after ShowDialog returns.
        Dim dialog As New Versionsinfo()
        dialog.ShowDialog(Me)
        log("Versionsinfo: " & dialog.Label1.Text & ", " & dialog.Label2.Text)
    End Sub

End Class
