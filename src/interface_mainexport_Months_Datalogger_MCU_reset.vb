' Reads out and exports monthly datalogger records, and sends a relay reset to the connected MCU.
' The export writes a semicolon-separated text file with a unit note, totals from the module-level
' system_data, and one row per monthly record taken from the months byte image. The serial number
' in MCU_Serialnumber chooses the record parser and whether kWh columns are included. The reset
' probes the device with command 248 and then command 4 to set the caller's serial number, then
' sends the reset bytes over USB or a COM port. Both routines change shared timing globals or port
' state, so the save/restore and open/close pairs must stay balanced.
Partial Module interface_mainexport

    'Kommentar Daten werden in zwei funktionen geschrieben.
    'export_comma_file_data_from_EEPROM_of_DATALOGGER_Months
    'und
    'mainexport_comma_file_Months_Datalogger

    Function mainexport_comma_file_Months_Datalogger(ByVal Pfad_filename As String, ByVal bytes_of_status() As Byte, ByVal bytes_of_setting() As Byte, ByVal bytes_of_dataloggger_average() As Byte, _
                                                ByVal bytes_of_datalogger_days() As Byte, ByVal bytes_of_datalogger_special_day() As Byte, ByVal bytes_of_months() As Byte)
        ' Passed to the parsing call on each pass and then read field by field for the row, so
        ' each row shows whatever that call left in it.
        Dim months_dataset As MONTHS_DATALOGGER_ONE_DATASET
        ' FileMode.Create replaces any existing file of that name, so an earlier export at the
        ' same path is lost.
        Dim fs_graphics As New System.IO.FileStream(Pfad_filename, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Dim sw_graphics As New System.IO.StreamWriter(fs_graphics)
        ' Record index handed to the parser; it also counts the rows written.
        Dim telegrammcounter As Integer = 0

        ' Label and column texts; the column header order must match the field order of the row
        ' writes below, or values land under the wrong heading.
        Dim number_of_operation_days_string As String = "System Operating Days:"
        Dim number_of_power_ups_string As String = "Number of Power Up:"
        Dim number_of_LVD_string As String = "Number of Low Voltage Disconnect:"
        Dim weeks_without_complete_boost_string As String = "Number of Weeks Without Completed Boost Cycle:"
        Dim months_without_complete_boost_string As String = "Number of Months Without Completed Boost Cycle:"
        Dim Ah_in_string As String = "In Energy (Ah):"
        Dim Ah_out_string As String = "Out(Energy(Ah):"
        Dim datum As String = "Date"
        Dim Ah_in As String = "In Energy (Ah)"
        Dim ah_out As String = "Out Energy(Ah)"

        Dim kWh_in As String = "In Energy (kWh)"
        Dim kwh_out As String = "Out Energy(kWh)"

        Dim UBATmin As String = "min.U battery(V)"
        Dim UBATmax As String = "max.U battery(V)"
        Dim SOC_min As String = "min.         Soc          (%)"
        Dim SOC_max As String = "max.       Soc       (%)"
        Dim TEMP_min As String = "min.        Temp        (°C)"
        Dim TEMP_max As String = "max.        Temp       (°C)"
        Dim Number_of_LVD_pro_month As String = "number(LVD)"

        telegrammcounter = 0

        ' The two blocks test complementary conditions, so exactly one runs; serial 225 and above
        ' uses the parser with the trailing underscore and adds two kWh columns.
        If MCU_Serialnumber >= 225 Then
            sw_graphics.WriteLine(" ")
            sw_graphics.WriteLine("Datalogger Monthly ")
            sw_graphics.WriteLine(" ")
            sw_graphics.WriteLine("All Voltages in 10mV steps")
            sw_graphics.WriteLine("All Currents in 10mA steps ")
            sw_graphics.WriteLine("All Energy in 1Ah steps ")

            sw_graphics.WriteLine(" ")

            ' Totals are read from system_data at this point, so it must hold the current device's
            ' values before the export is called.
            sw_graphics.WriteLine(number_of_operation_days_string & ";" & system_data.Number_of_days)
            sw_graphics.WriteLine(number_of_power_ups_string & ";" & system_data.number_of_power_ups)
            sw_graphics.WriteLine(number_of_LVD_string & ";" & system_data.number_of_LVD)
            sw_graphics.WriteLine(weeks_without_complete_boost_string & ";" & system_data.weeks_without_complete_boost)
            sw_graphics.WriteLine(months_without_complete_boost_string & ";" & system_data.months_without_complete_boost)
            sw_graphics.WriteLine(Ah_in_string & ";" & system_data.Ah_in)
            sw_graphics.WriteLine(Ah_out_string & ";" & system_data.Ah_out)
            sw_graphics.WriteLine(" ")

            ' Twelve columns with a trailing semicolon, matching the twelve fields written per row
            ' below.
            sw_graphics.WriteLine(datum & ";" & Ah_in & ";" & ah_out & ";" & kWh_in & ";" & kwh_out & ";" & UBATmin & ";" & UBATmax & ";" & SOC_min & ";" & SOC_max & ";" & TEMP_min & ";" & TEMP_max & ";" & Number_of_LVD_pro_month & ";")
            'write datareihe
            telegrammcounter = 0
            ' The integer 1 converts to True, so the loop ends only through Exit While.
            While 1
                ' VB's Or evaluates both sides, so the parser is still called once with index 200
                ' before the loop stops; at most 200 rows (indexes 0 to 199) are written. Example:
                ' if the parser returns False at index 12, rows 0 to 11 appear.
                If datalogger_months_dataset_in_structure_(telegrammcounter, 1000, bytes_of_months, months_dataset) = False Or telegrammcounter = 200 Then
                    Exit While
                End If
                sw_graphics.WriteLine(months_dataset.datum & ";" & months_dataset.Ah_in & ";" & months_dataset.Ah_out & ";" & months_dataset.kWh_in & ";" & months_dataset.kWh_out & ";" & months_dataset.ubatmin & ";" & months_dataset.ubatmax & ";" & months_dataset.soc_min & ";" & months_dataset.soc_max & ";" & months_dataset.temp_min & ";" & months_dataset.temp_max & ";" & months_dataset.number_of_LVD & ";")
                telegrammcounter = telegrammcounter + 1
            End While
            ' Closing the writer flushes its buffer and closes the underlying FileStream; without
            ' it, trailing rows can stay unwritten and the file stays locked.
            sw_graphics.Close()
        End If

        ' Serials below 225 use the parser without the underscore and have no kWh fields.
        If MCU_Serialnumber < 225 Then
            sw_graphics.WriteLine(" ")
            sw_graphics.WriteLine("Datalogger Monthly ")
            sw_graphics.WriteLine(" ")
            sw_graphics.WriteLine("All Voltages in 10mV steps")
            sw_graphics.WriteLine("All Currents in 10mA steps ")
            sw_graphics.WriteLine("All Energy in 1Ah steps ")

            sw_graphics.WriteLine(" ")

            sw_graphics.WriteLine(number_of_operation_days_string & ";" & system_data.Number_of_days)
            sw_graphics.WriteLine(number_of_power_ups_string & ";" & system_data.number_of_power_ups)
            sw_graphics.WriteLine(number_of_LVD_string & ";" & system_data.number_of_LVD)
            sw_graphics.WriteLine(weeks_without_complete_boost_string & ";" & system_data.weeks_without_complete_boost)
            sw_graphics.WriteLine(months_without_complete_boost_string & ";" & system_data.months_without_complete_boost)
            sw_graphics.WriteLine(Ah_in_string & ";" & system_data.Ah_in)
            sw_graphics.WriteLine(Ah_out_string & ";" & system_data.Ah_out)
            sw_graphics.WriteLine(" ")

            ' Ten columns here, matching the ten fields written per row below.
            sw_graphics.WriteLine(datum & ";" & Ah_in & ";" & ah_out & ";" & UBATmin & ";" & UBATmax & ";" & SOC_min & ";" & SOC_max & ";" & TEMP_min & ";" & TEMP_max & ";" & Number_of_LVD_pro_month & ";")
            'write datareihe
            telegrammcounter = 0
            While 1
                ' Same stop rule: the parser returning False, or index 200.
                If datalogger_months_dataset_in_structure(telegrammcounter, 1000, bytes_of_months, months_dataset) = False Or telegrammcounter = 200 Then
                    Exit While
                End If
                sw_graphics.WriteLine(months_dataset.datum & ";" & months_dataset.Ah_in & ";" & months_dataset.Ah_out & ";" & months_dataset.ubatmin & ";" & months_dataset.ubatmax & ";" & months_dataset.soc_min & ";" & months_dataset.soc_max & ";" & months_dataset.temp_min & ";" & months_dataset.temp_max & ";" & months_dataset.number_of_LVD & ";")
                telegrammcounter = telegrammcounter + 1
            End While
            sw_graphics.Close()
        End If

    End Function
    ''' <summary>
    ''' Sets MCU_Seriennummer from the probe replies and sends relay_reset_bytes if the serial
    ''' qualifies. The USB path never opens or closes a COM port; the COM path opens it and closes
    ''' it again only when Comport_open_close is True.
    ''' </summary>
    Function mainexport_MCU_reset(ByVal Art_of_Interface As String, ByRef relay_reset_bytes() As Byte, ByRef MCU_Seriennummer As Integer, ByVal Comport_open_close As Boolean) As Integer

        ' Reply buffers for the commands; their contents are not examined afterwards.
        Dim Answer_bytes(1000) As Byte
        Dim answer_bytes2(1000) As Byte
        Dim answer As Integer
        Dim Device3(10) As Byte
        Dim Device(10) As Byte
        Dim Device1(50) As Byte
        Dim Device2(1) As Byte

        Dim Echartewzeit As Integer
        Dim Antwortwartezeit As Integer

        Dim echowartezeit_vorgabe_holding_variable As Integer
        Dim antwortwartezeit_vorgabe_holding_variable As Integer

        Dim echowartezeit_vorgabe_holding_variable_wiederholungen As Integer
        Dim antwortwartezeit_vorgabe_holding_variable_wiederholungen As Integer

        ' The USB path uses interface_communication_mcu and its own USB wait settings, and it
        ' leaves the function before the COM port handling.
        If Art_of_Interface = "USB" Then
            'Voreinstellungen vom D2xx laden.
            Echartewzeit = echowartezeit_vorgabe_USB
            ' The current USB waits are saved before being raised for probing, and are put back
            ' after the serial query.
            Antwortwartezeit = antwortwartezeit_vorgabe_USB
            echowartezeit_vorgabe_USB = 1000000
            antwortwartezeit_vorgabe_USB = 200000

            '-------------------------------------------------------------------------------------------------------------------
            Device3(0) = 248
            'suchen ob Finger Box oder Evaluation Box angeschlossen ist.
            If interface_communication_mcu(Device3, 1, Answer_bytes, True, Device, 0) = False Then
                ' A failed reply to command 248 sets 109. A success sets 105 as a placeholder that
                ' the serial query below can replace.
                MCU_Seriennummer = 109 'Kompatibilitätsbereich bis -108-.
            Else
                MCU_Seriennummer = 105 'Dies ist ein voreingestellter wert, wird von MCU überschrieben.
            End If
            '-------------------------------------------------------------------------------------------------------------------
            'Suchen jetzt wirklich die Seriennummer des internen MCUs.
            'Befehl Seriennummer.
            Device1(0) = 0
            ' Both reply bytes are zeroed first, so a missing reply gives 0, which stays under the
            ' 200 threshold and keeps the probe value.
            Device1(1) = 0
            Device3(0) = 4
            interface_communication_mcu(Device3, 1, Answer_bytes, True, Device1, 30)
            ' The two reply bytes form hundreds and units: bytes 2 and 31 give 231, which replaces
            ' the probe value. Bytes 1 and 50 give 150, which is ignored.
            If Device1(0) * 100 + Device1(1) > 200 Then
                MCU_Seriennummer = Device1(0) * 100 + Device1(1)
            End If

            'Voreinstellungen wieder auf den Anfangswert.
            echowartezeit_vorgabe_USB = Echartewzeit
            ' The waits are restored before any early jump, so no path leaves the USB globals at
            ' the probe values.
            antwortwartezeit_vorgabe_USB = Antwortwartezeit

            ' The placeholder 105 lands here: message 103 is shown and control goes to X1.
            If MCU_Seriennummer < 108 Then
                Message_function(103, answer)
                GoTo X1
            End If

            ' After the check above, only exactly 108 is caught here. It ends at X2, which skips
            ' the port close.
            If MCU_Seriennummer < 109 Then
                Message_function(103, answer)
                GoTo X2
            End If
            '-------------------------------------------------------------------------------------------------------------------
            Device2(0) = 10
            ' Command 10 is sent before the reset bytes. Any non-zero value from Message_function
            ' stops the sequence before the reset is sent.
            If Message_function(interface_communication_mcu(Device2, 1, Answer_bytes, True, answer_bytes2, 0), number) <> 0 Then
                GoTo X2
            End If

            ' The reset is sent with length 10 on USB, against 4 on the COM path.
            If Message_function(interface_communication_mcu(relay_reset_bytes, 10, Answer_bytes, True, answer_bytes2, 0), number) <> 0 Then
                GoTo X2
            End If
            '-------------------------------------------------------------------------------------------------------------------
            Exit Function
        End If

        '--------------------------------------------------------------------------------------------------------------------------------------------------


        '--------------------------------------------------------------------
        'Erst wird der Comport aktiviert.
        If Comport_open_close = True Then
            ' Opening stores the port in the shared handlenumber, which X1 later passes to
            ' interface_close_comport.
            interface_open_comport(Art_of_Interface, handlenumber)
        End If
        '--------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------------------------
        'Wartezeiten verändern zum suchen.
        'Wichtiger Hinweis: Wenn die Wartezeit zu groß ist , dann greift das Programm nicht auf, sondern schließt.
        echowartezeit_vorgabe_holding_variable = echowartezeit_vorgabe
        ' All four COM timing globals are saved so they can be restored after probing; other code
        ' reads them as shared settings.
        antwortwartezeit_vorgabe_holding_variable = antwortwartezeit_vorgabe
        echowartezeit_vorgabe_holding_variable_wiederholungen = wiederholungen_warten_auf_echo_vorgabe
        antwortwartezeit_vorgabe_holding_variable_wiederholungen = wiederholungen_warten_auf_antwort_vorgabe
        'Befehl Seriennummer.
        echowartezeit_vorgabe = 1000
        ' Short waits with two retries are set here so that probing a device that does not answer
        ' ends quickly.
        antwortwartezeit_vorgabe = 1000
        wiederholungen_warten_auf_echo_vorgabe = 2
        wiederholungen_warten_auf_antwort_vorgabe = 2
        '-------------------------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------------------------
        Device3(0) = 248
        'suchen ob Finger Box oder Evaluation Box angeschlossen ist.
        If interface_communication_mcu_comport(Device3, 1, Answer_bytes, True, Device, 0, False) = False Then
            ' Same probe as the USB path, but through the COM variant with its extra False
            ' argument.
            MCU_Seriennummer = 109 'Kompatibilitätsbereich bis -108-.
        Else
            MCU_Seriennummer = 105 'Dies ist ein voreingestellter wert, wird von MCU überschrieben.
        End If
        '-------------------------------------------------------------------------------------------------------------------
        'Suchen jetzt wirklich die Seriennummer des internen MCUs.
        '-------------------------------------------------------------------------------------------------------------------
        'Befehl Seriennummer.
        Device1(0) = 0
        ' The reply bytes are zeroed again, so a silent device leaves the probe value of 105 or
        ' 109 in place.
        Device1(1) = 0
        Device3(0) = 4
        interface_communication_mcu_comport(Device3, 1, Answer_bytes, True, Device1, 30, False)
        '-------------------------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------------------------

        If Device1(0) * 100 + Device1(1) > 200 Then
            ' Same hundreds-and-units rule as the USB path, for example bytes 2 and 5 giving 205.
            MCU_Seriennummer = Device1(0) * 100 + Device1(1)
        End If

        'Voreinstellungen wieder auf den Anfangswert.
        echowartezeit_vorgabe = echowartezeit_vorgabe_holding_variable
        ' The original timings are restored before the serial checks, so the early jumps cannot
        ' leave the short probe waits in effect.
        antwortwartezeit_vorgabe = antwortwartezeit_vorgabe_holding_variable
        wiederholungen_warten_auf_echo_vorgabe = echowartezeit_vorgabe_holding_variable_wiederholungen
        wiederholungen_warten_auf_antwort_vorgabe = antwortwartezeit_vorgabe_holding_variable_wiederholungen

        'Reset gibt es erst ab MCU Seriennummer 200
        If MCU_Seriennummer < 109 Then
            ' The placeholder 105 ends here, with message 103 and the port close.
            Message_function(103, answer)
            GoTo X1
        End If

        ' Serials 109 to 199 end without a message. Example: a failed 248 probe with no serial
        ' reply leaves 109, and the port is just closed.
        If MCU_Seriennummer < 200 Then
            GoTo X1
        End If
        '-------------------------------------------------------------------------------------------------------------------

        '-------------------------------------------------------------------------------------------------------------------


        If Message_function(interface_communication_mcu_comport(relay_reset_bytes, 4, Answer_bytes, True, answer_bytes2, 0, False), number) <> 0 Then
            ' Only serials of 200 or more reach the reset, which sends four bytes of
            ' relay_reset_bytes. Success and failure both continue to X1.
            GoTo X1
        End If
        '-------------------------------------------------------------------------------------------------------------------

        '---------------------------------------------------------------------
        'Schließen.
X1:
        ' The port is closed only when this call was told to manage it, matching the open at the
        ' start of the COM path.
        If Comport_open_close = True Then
            interface_close_comport(handlenumber)
        End If

' X2 ends the function without closing any port.
X2:
    End Function
End Module
