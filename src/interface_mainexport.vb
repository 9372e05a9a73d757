' Sends configuration, relay and clock data from the PC to a microcontroller, over USB or over a
' serial port chosen by the interface string. Each public function first probes the device with a
' single 248 byte: a zero exchange result marks it as 109, anything else as 105. All but the clock
' function then send command 4, and a two-byte answer that combines to more than 200 replaces that
' value. Only a value of 109 or more lets a function send a one-byte command (8, 10, 16 or 2)
' followed by its payload. The echo and answer timeouts and retry counts are copied into locals
' first and written back on the paths that send, and the serial port is opened and closed around
' the exchange when Comport_open_close is set.
Partial Module interface_mainexport
    'Sendet die Voreinstellungen der Gerätefunktion
    Public Function mainexport_interface_settings(ByVal Art_of_Interface As String, ByRef setting_bytes() As Byte, ByVal Comport_open_close As Boolean) As Integer

        ' Sends the 581-byte settings block after the device check. Return_wert starts at 0 and
        ' becomes 1 when the serial probe rejects the device; on the serial send path it is also
        ' handed to Message_function with each send result. VB array bounds are upper indices, so
        ' each buffer holds one element more than its constant, e.g. puffer holds 1001 bytes.
        Const Buffer_Size As Integer = 1000
        Dim puffer(Buffer_Size) As Byte, relay_buffer_ausgabe(Buffer_Size) As Byte
        Const echo_ergebnis_Size As Integer = 10
        Dim echo_ergebnis(echo_ergebnis_Size) As Byte
        Dim MCU_Serialnumber As Integer
        Const MCU_USB_Bits As Integer = 50
        ' Receives the answer to command 4; only its first two bytes are read, as a hundreds part
        ' and a remainder.
        Dim MCU_USB_Bits_Available(MCU_USB_Bits) As Byte
        Const MCU_USB_datenpacket_bits As Integer = 1
        Dim MCU_USB_datenpacket_Available(MCU_USB_datenpacket_bits) As Byte
        Const ausgabe_array_size As Integer = 10
        Dim ausgabe_array(ausgabe_array_size) As Byte
        Dim Dimension_ausgabe_array, Return_wert As Integer
        Dim Meldung_1, Meldung_2, Meldung_3 As Integer

        Dim test_echowartezeit_vorgabe_USB As Integer
        Dim test_antwortwartezeit_vorgabe_USB As Integer
        Dim test_echowartezeit_vorgabe As Integer
        Dim test_antwortwartezeit_vorgabe As Integer
        Dim test_wiederholungen_warten_auf_echo_vorgabe As Integer
        Dim test_wiederholungen_warten_auf_antwort_vorgabe As Integer

        ' Any other interface string is treated as a serial port name and passed to
        ' interface_open_comport.
        If Art_of_Interface = "USB" Then

            ' The USB timeouts are copied here and written back in the success branch; this probe
            ' leaves them unchanged, so that write keeps them as they were.
            test_echowartezeit_vorgabe_USB = echowartezeit_vorgabe_USB
            test_antwortwartezeit_vorgabe_USB = antwortwartezeit_vorgabe_USB

            ausgabe_array(0) = 248

            ' A zero result from the 248 exchange counts as an answer and gives 109; any other
            ' result gives 105, which later blocks sending.
            If interface_communication_mcu(ausgabe_array, 1, puffer, True, echo_ergebnis, 0) = 0 Then
                MCU_Serialnumber = 109
            Else
                MCU_Serialnumber = 105
            End If

            ' Both bytes are cleared so that a device that does not answer command 4 leaves a sum
            ' of 0, which keeps the value from the echo probe.
            MCU_USB_Bits_Available(0) = 0
            MCU_USB_Bits_Available(1) = 0

            ausgabe_array(0) = 4
            interface_communication_mcu(ausgabe_array, 1, puffer, True, MCU_USB_Bits_Available, 30)

            ' For example, bytes 2 and 15 give 2*100+15 = 215, which replaces 109, while sums of
            ' 200 or less are ignored. The literal 100 is an Integer, so the product is computed
            ' as Integer and the largest sum, 255*100+255 = 25755, fits.
            If (MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)) > 200 Then
                MCU_Serialnumber = MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)
            End If

            ' A probe value of 105 lands here: message 103 is shown, the port is closed when
            ' Comport_open_close is set, and nothing is sent.
            If MCU_Serialnumber < 108 Then

                Message_function(103, Meldung_1)

                If Comport_open_close Then
                    interface_close_comport(handlenumber)
                End If

            ElseIf MCU_Serialnumber < 109 Then

                ' A value of exactly 108 returns at once, without sending and without reaching the
                ' settings dump at the end.
                Message_function(103, Meldung_2)

                Return Return_wert

            Else

                echowartezeit_vorgabe_USB = test_echowartezeit_vorgabe_USB

                antwortwartezeit_vorgabe_USB = test_antwortwartezeit_vorgabe_USB

                ' Command byte 8 announces the settings block and the 581 bytes of setting_bytes
                ' follow in a second exchange. The count 581 is passed whatever the array's
                ' length, and neither send result stops the sequence.
                MCU_USB_datenpacket_Available(0) = 8
                Message_function(interface_communication_mcu(MCU_USB_datenpacket_Available, 1, puffer, True, relay_buffer_ausgabe, 0), number)
                Message_function(interface_communication_mcu(setting_bytes, 581, puffer, True, relay_buffer_ausgabe, 0), number)

            End If

        Else

            ' Without the flag, the handle already held in handlenumber is used as it stands.
            If Comport_open_close Then

                interface_open_comport(Art_of_Interface, handlenumber)

            End If

            ' Timeouts and retry counts are saved here and written back in the success branch;
            ' unlike mainexport_Relay_reset, this probe runs with them unchanged.
            test_echowartezeit_vorgabe = echowartezeit_vorgabe
            test_antwortwartezeit_vorgabe = antwortwartezeit_vorgabe
            test_wiederholungen_warten_auf_echo_vorgabe = wiederholungen_warten_auf_echo_vorgabe
            test_wiederholungen_warten_auf_antwort_vorgabe = wiederholungen_warten_auf_antwort_vorgabe

            ausgabe_array(0) = 248

            ' Same probe as on the USB path, through the serial variant; the extra last argument
            ' is True in every exchange of this function.
            If interface_communication_mcu_comport(ausgabe_array, 1, puffer, True, echo_ergebnis, 0, True) = 0 Then
                MCU_Serialnumber = 109
            Else
                MCU_Serialnumber = 105
            End If

            MCU_USB_Bits_Available(0) = 0
            MCU_USB_Bits_Available(1) = 0

            ausgabe_array(0) = 4
            interface_communication_mcu_comport(ausgabe_array, 1, puffer, True, MCU_USB_Bits_Available, 30, True)

            If (MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)) > 200 Then
                MCU_Serialnumber = MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)
            End If

            ' The serial path handles everything below 109 alike: message 103 and a return value
            ' of 1, and the port is still closed below.
            If MCU_Serialnumber < 109 Then

                Message_function(103, Meldung_3)
                Return_wert = 1

            Else

                echowartezeit_vorgabe = test_echowartezeit_vorgabe
                antwortwartezeit_vorgabe = test_antwortwartezeit_vorgabe
                wiederholungen_warten_auf_echo_vorgabe = test_wiederholungen_warten_auf_echo_vorgabe
                wiederholungen_warten_auf_antwort_vorgabe = test_wiederholungen_warten_auf_antwort_vorgabe

                MCU_USB_datenpacket_Available(0) = 8
                ' Here the send results go to Message_function together with Return_wert instead
                ' of number.
                Message_function(interface_communication_mcu_comport(MCU_USB_datenpacket_Available, 1, puffer, True, relay_buffer_ausgabe, 0, True), Return_wert)
                Message_function(interface_communication_mcu_comport(setting_bytes, 581, puffer, True, relay_buffer_ausgabe, 0, True), Return_wert)

            End If

            ' Closing follows both outcomes, so a port opened above is released even when the
            ' device was rejected.
            If Comport_open_close Then
                interface_close_comport(handlenumber)
            End If

        End If

        ' Both paths pass the block to setting_bytes_ausgeben, except when the USB branch for 108
        ' has already returned.
        setting_bytes_ausgeben("Settings_senden", setting_bytes)

        Return Return_wert

    End Function

    ''' <summary>
    ''' Sends a 10-byte relay reset after probing the device. The value found is written to the
    ''' ByRef MCU_Seriennummer, so the caller sees 105, 109 or the combined number even when nothing
    ''' is sent. Returns 1 only when the serial probe finds a value below 109, otherwise 0.
    ''' </summary>
    Public Function mainexport_Relay_reset(ByVal Art_of_Interface As String, ByRef relay_reset_bytes() As Byte, ByRef MCU_Seriennummer As Integer, ByVal Comport_open_close As Boolean) As Integer

        Dim puffer(1000) As Byte, relay_buffer_ausgabe(1000) As Byte
        Dim echo_ergebnis(10) As Byte
        Dim MCU_USB_Bits_Available(50) As Byte
        Dim MCU_USB_datenpacket_Available(1) As Byte
        Dim ausgabe_array(10) As Byte
        Dim Dimension_ausgabe_array, Return_wert As Integer
        Dim Meldung_1, Meldung_2, Meldung_3 As Integer

        Dim test_echowartezeit_vorgabe_USB As Integer
        Dim test_antwortwartezeit_vorgabe_USB As Integer
        Dim test_echowartezeit_vorgabe As Integer
        Dim test_antwortwartezeit_vorgabe As Integer
        Dim test_wiederholungen_warten_auf_echo_vorgabe As Integer
        Dim test_wiederholungen_warten_auf_antwort_vorgabe As Integer

        If Art_of_Interface = "USB" Then

            test_echowartezeit_vorgabe_USB = echowartezeit_vorgabe_USB
            test_antwortwartezeit_vorgabe_USB = antwortwartezeit_vorgabe_USB

            ' Larger echo and answer timeouts apply while the firmware is probed. The saved values
            ' are put back after it, whatever it finds.
            echowartezeit_vorgabe_USB = 1000000
            antwortwartezeit_vorgabe_USB = 200000

            ausgabe_array(0) = 248

            If interface_communication_mcu(ausgabe_array, 1, puffer, True, echo_ergebnis, 0) = 0 Then
                MCU_Seriennummer = 109
            Else
                MCU_Seriennummer = 105
            End If

            MCU_USB_Bits_Available(0) = 0
            MCU_USB_Bits_Available(1) = 0

            ausgabe_array(0) = 4
            interface_communication_mcu(ausgabe_array, 1, puffer, True, MCU_USB_Bits_Available, 30)

            If (MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)) > 200 Then
                MCU_Seriennummer = MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)
            End If

            echowartezeit_vorgabe_USB = test_echowartezeit_vorgabe_USB

            antwortwartezeit_vorgabe_USB = test_antwortwartezeit_vorgabe_USB

            If MCU_Seriennummer < 108 Then

                Message_function(103, Meldung_1)

                If Comport_open_close Then
                    interface_close_comport(handlenumber)
                End If

            ElseIf MCU_Seriennummer < 109 Then

                Message_function(103, Meldung_2)

                Return Return_wert

            Else

                MCU_USB_datenpacket_Available(0) = 10

                ' Command 10 announces the reset data; a nonzero Message_function result stops
                ' before the data go out and returns 0.
                If Message_function(interface_communication_mcu(MCU_USB_datenpacket_Available, 1, puffer, True, relay_buffer_ausgabe, 0), number) <> 0 Then

                    Return Return_wert

                End If

                'senden der Daten 
                If Message_function(interface_communication_mcu(relay_reset_bytes, 10, puffer, True, relay_buffer_ausgabe, 0), number) <> 0 Then

                    Return Return_wert

                End If

            End If

        Else

            If Comport_open_close Then

                interface_open_comport(Art_of_Interface, handlenumber)

            End If

            test_echowartezeit_vorgabe = echowartezeit_vorgabe
            test_antwortwartezeit_vorgabe = antwortwartezeit_vorgabe
            test_wiederholungen_warten_auf_echo_vorgabe = wiederholungen_warten_auf_echo_vorgabe
            test_wiederholungen_warten_auf_antwort_vorgabe = wiederholungen_warten_auf_antwort_vorgabe

            ' During the serial probe the timeouts drop to 1000 and each wait is retried twice, so
            ' a silent port fails quickly. The saved values are restored right after the probe,
            ' before any data are sent.
            echowartezeit_vorgabe = 1000
            antwortwartezeit_vorgabe = 1000

            wiederholungen_warten_auf_echo_vorgabe = 2
            wiederholungen_warten_auf_antwort_vorgabe = 2

            ausgabe_array(0) = 248

            ' Every serial exchange in this function passes False as its last argument, unlike the
            ' two settings functions.
            If interface_communication_mcu_comport(ausgabe_array, 1, puffer, True, echo_ergebnis, 0, False) = 0 Then
                MCU_Seriennummer = 109
            Else
                MCU_Seriennummer = 105
            End If

            MCU_USB_Bits_Available(0) = 0
            MCU_USB_Bits_Available(1) = 0

            ausgabe_array(0) = 4
            interface_communication_mcu_comport(ausgabe_array, 1, puffer, True, MCU_USB_Bits_Available, 30, False)

            If (MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)) > 200 Then
                MCU_Seriennummer = MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)
            End If

            echowartezeit_vorgabe = test_echowartezeit_vorgabe
            antwortwartezeit_vorgabe = test_antwortwartezeit_vorgabe
            wiederholungen_warten_auf_echo_vorgabe = test_wiederholungen_warten_auf_echo_vorgabe
            wiederholungen_warten_auf_antwort_vorgabe = test_wiederholungen_warten_auf_antwort_vorgabe

            ' On the serial path, exactly 109 (an echo but no number above 200) sends nothing and
            ' returns 0, so only a combined device number reaches the reset. The USB path already
            ' sends at 109.
            If MCU_Seriennummer < 109 Then

                Message_function(103, Meldung_3)
                Return_wert = 1

            ElseIf MCU_Seriennummer >= 200 Then

                MCU_USB_datenpacket_Available(0) = 10

                ' The 10 reset bytes follow only when the announcing command 10 gets a zero result
                ' from Message_function.
                If Message_function(interface_communication_mcu_comport(MCU_USB_datenpacket_Available, 1, puffer, True, relay_buffer_ausgabe, 0, False), number) = 0 Then

                    Message_function(interface_communication_mcu_comport(relay_reset_bytes, 10, puffer, True, relay_buffer_ausgabe, 0, False), number)

                End If

            End If

            If Comport_open_close Then

                interface_close_comport(handlenumber)

            End If

        End If

        Return Return_wert

    End Function


    'Sendet die Voreinstellungen der Gerätefunktion
    Public Function mainexport_interface_relay_settings(ByVal Art_of_Interface As String, ByRef setting_relay_bytes() As Byte, ByVal Comport_open_close As Boolean) As Integer

        ' Sends the 185-byte relay settings block, announced by command 16, after the same probe
        ' used for the relay reset. No return value is assigned anywhere, so callers receive the
        ' Integer default 0.
        Dim puffer(1000) As Byte, relay_buffer_ausgabe(1000) As Byte
        Dim echo_ergebnis(10) As Byte
        Dim MCU_Serialnumber As Integer
        Dim MCU_USB_Bits_Available(50) As Byte
        Dim MCU_USB_datenpacket_Available(1) As Byte
        Dim ausgabe_array(10) As Byte
        Dim Dimension_ausgabe_array As Integer
        Dim Meldung_1, Meldung_2, Meldung_3 As Integer

        Dim test_echowartezeit_vorgabe_USB As Integer
        Dim test_antwortwartezeit_vorgabe_USB As Integer
        Dim test_echowartezeit_vorgabe As Integer
        Dim test_antwortwartezeit_vorgabe As Integer
        Dim test_wiederholungen_warten_auf_echo_vorgabe As Integer
        Dim test_wiederholungen_warten_auf_antwort_vorgabe As Integer

        If Art_of_Interface = "USB" Then

            test_echowartezeit_vorgabe_USB = echowartezeit_vorgabe_USB
            test_antwortwartezeit_vorgabe_USB = antwortwartezeit_vorgabe_USB

            ' As in mainexport_Relay_reset, the USB probe runs with timeouts of 1000000 and
            ' 200000, which are restored before the branch.
            echowartezeit_vorgabe_USB = 1000000
            antwortwartezeit_vorgabe_USB = 200000

            ausgabe_array(0) = 248

            If interface_communication_mcu(ausgabe_array, 1, puffer, True, echo_ergebnis, 0) = 0 Then
                MCU_Serialnumber = 109
            Else
                MCU_Serialnumber = 105
            End If

            MCU_USB_Bits_Available(0) = 0
            MCU_USB_Bits_Available(1) = 0

            ausgabe_array(0) = 4
            interface_communication_mcu(ausgabe_array, 1, puffer, True, MCU_USB_Bits_Available, 30)

            If (MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)) > 200 Then
                MCU_Serialnumber = MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)
            End If

            echowartezeit_vorgabe_USB = test_echowartezeit_vorgabe_USB

            antwortwartezeit_vorgabe_USB = test_antwortwartezeit_vorgabe_USB

            ' A probe value of 105 shows message 103 and closes the port when the flag is set;
            ' nothing is sent.
            If MCU_Serialnumber < 108 Then

                Message_function(103, Meldung_1)

                If Comport_open_close Then
                    interface_close_comport(handlenumber)
                End If

            ElseIf MCU_Serialnumber < 109 Then

                Message_function(103, Meldung_2)

                ' Leaving here skips setting_bytes_ausgeben, so the block is not logged in this
                ' case.
                Exit Function

            Else

                ' Command 16 comes first, then 185 bytes of setting_relay_bytes; both send results
                ' only go to Message_function and do not stop the sequence.
                MCU_USB_datenpacket_Available(0) = 16
                Message_function(interface_communication_mcu(MCU_USB_datenpacket_Available, 1, puffer, True, relay_buffer_ausgabe, 0), number)
                Message_function(interface_communication_mcu(setting_relay_bytes, 185, puffer, True, relay_buffer_ausgabe, 0), number)

            End If

        Else

            If Comport_open_close Then

                interface_open_comport(Art_of_Interface, handlenumber)

            End If

            test_echowartezeit_vorgabe = echowartezeit_vorgabe
            test_antwortwartezeit_vorgabe = antwortwartezeit_vorgabe
            test_wiederholungen_warten_auf_echo_vorgabe = wiederholungen_warten_auf_echo_vorgabe
            test_wiederholungen_warten_auf_antwort_vorgabe = wiederholungen_warten_auf_antwort_vorgabe

            ' Short timeouts and two retries apply to the serial probe only and are restored right
            ' after it.
            echowartezeit_vorgabe = 1000
            antwortwartezeit_vorgabe = 1000

            wiederholungen_warten_auf_echo_vorgabe = 2
            wiederholungen_warten_auf_antwort_vorgabe = 2

            ausgabe_array(0) = 248

            If interface_communication_mcu_comport(ausgabe_array, 1, puffer, True, echo_ergebnis, 0, True) = 0 Then
                MCU_Serialnumber = 109
            Else
                MCU_Serialnumber = 105
            End If

            MCU_USB_Bits_Available(0) = 0
            MCU_USB_Bits_Available(1) = 0

            ausgabe_array(0) = 4
            interface_communication_mcu_comport(ausgabe_array, 1, puffer, True, MCU_USB_Bits_Available, 30, True)

            If (MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)) > 200 Then
                MCU_Serialnumber = MCU_USB_Bits_Available(0) * 100 + MCU_USB_Bits_Available(1)
            End If

            echowartezeit_vorgabe = test_echowartezeit_vorgabe
            antwortwartezeit_vorgabe = test_antwortwartezeit_vorgabe
            wiederholungen_warten_auf_echo_vorgabe = test_wiederholungen_warten_auf_echo_vorgabe
            wiederholungen_warten_auf_antwort_vorgabe = test_wiederholungen_warten_auf_antwort_vorgabe

            ' Below 109, message 103 is shown and nothing is sent; the port is still closed below.
            If MCU_Serialnumber < 109 Then

                Message_function(103, Meldung_3)

            Else

                MCU_USB_datenpacket_Available(0) = 16
                Message_function(interface_communication_mcu_comport(MCU_USB_datenpacket_Available, 1, puffer, True, relay_buffer_ausgabe, 0, True), number)
                Message_function(interface_communication_mcu_comport(setting_relay_bytes, 185, puffer, True, relay_buffer_ausgabe, 0, True), number)

            End If

            If Comport_open_close Then

                interface_close_comport(handlenumber)

            End If

        End If

        setting_bytes_ausgeben("Settings_senden", setting_relay_bytes)

    End Function

    ''' <summary>
    ''' Sets the device clock with command 2 followed by day, month, two-digit year, hours and
    ''' minutes in one 6-byte packet. No return type is declared, so the function returns Object and
    ''' yields Nothing.
    ''' </summary>
    Public Function mainexport_time_date(ByVal Art_of_Interface As String, ByVal year As Integer, ByVal months As Integer, _
                                         ByVal day As Integer, ByVal hours As Integer, ByVal minutes As Integer, _
                                         ByVal Comport_open_close As Boolean)
        Dim zeit_datum As Byte()
        Dim puffer() As Byte
        Dim ausgabe_array(10) As Byte
        Dim MCU_USB_datenpacket_Available As Byte()
        Dim Meldung_1, Meldung_2 As Integer
        Dim test_echowartezeit_vorgabe_USB As Integer
        Dim test_antwortwartezeit_vorgabe_USB As Integer
        Dim test_echowartezeit_vorgabe As Integer
        Dim test_antwortwartezeit_vorgabe As Integer
        Dim test_wiederholungen_warten_auf_echo_vorgabe As Integer
        Dim test_wiederholungen_warten_auf_antwort_vorgabe As Integer

        ' zeit_datum receives the device answer to the clock packet; puffer and the probe answer
        ' array hold 11 bytes each.
        ReDim zeit_datum(1)
        ReDim puffer(10)
        ReDim MCU_USB_datenpacket_Available(10)

        ' The year is sent as an offset from 2000, e.g. 2024 becomes 24. Each field is stored in a
        ' Byte, so any value outside 0 to 255, such as a year before 2000, raises an overflow
        ' exception in the assignments below.
        year = year - 2000

        ' Bytes 1 to 5 are filled before the probe. The probe sends only byte 0, and byte 0 is
        ' later overwritten with command 2, so the 6-byte send carries these fields behind the
        ' command.
        ausgabe_array(1) = day
        ausgabe_array(2) = months
        ausgabe_array(3) = year
        ausgabe_array(4) = hours
        ausgabe_array(5) = minutes


        If Art_of_Interface = "USB" Then

            test_echowartezeit_vorgabe_USB = echowartezeit_vorgabe_USB
            test_antwortwartezeit_vorgabe_USB = antwortwartezeit_vorgabe_USB

            ' Only the 248 echo is checked here, so the value is 109 or 105; there is no command-4
            ' query in this function.
            echowartezeit_vorgabe_USB = 1000000
            antwortwartezeit_vorgabe_USB = 200000

            ausgabe_array(0) = 248

            If interface_communication_mcu(ausgabe_array, 1, puffer, True, MCU_USB_datenpacket_Available, 0) = 0 Then
                MCU_Serialnumber = 109
            Else
                MCU_Serialnumber = 105
            End If

            echowartezeit_vorgabe_USB = test_echowartezeit_vorgabe_USB

            antwortwartezeit_vorgabe_USB = test_antwortwartezeit_vorgabe_USB

            If MCU_Serialnumber < 109 Then

                Message_function(103, Meldung_1)

            Else

                ausgabe_array(0) = 2

                ' Message 10 is shown in addition when the clock packet's result comes back from
                ' Message_function as 0.
                If Message_function(interface_communication_mcu(ausgabe_array, 6, puffer, True, zeit_datum, 0), number) = 0 Then

                    Message_function(10, number)

                End If

            End If

        Else

            ' The serial probe runs with the current timeouts and retry counts, which are written
            ' back only in the success branch, where they are unchanged.
            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            test_echowartezeit_vorgabe = echowartezeit_vorgabe
            test_antwortwartezeit_vorgabe = antwortwartezeit_vorgabe
            test_wiederholungen_warten_auf_echo_vorgabe = wiederholungen_warten_auf_echo_vorgabe
            test_wiederholungen_warten_auf_antwort_vorgabe = wiederholungen_warten_auf_antwort_vorgabe

            ausgabe_array(0) = 248

            If interface_communication_mcu_comport(ausgabe_array, 1, puffer, True, MCU_USB_datenpacket_Available, 0, False) = 0 Then
                MCU_Serialnumber = 109
            Else
                MCU_Serialnumber = 105
            End If

            ' A failed echo shows message 103 and skips the clock packet; the port is still closed
            ' below.
            If MCU_Serialnumber < 109 Then

                Message_function(103, Meldung_2)

            Else

                echowartezeit_vorgabe = test_echowartezeit_vorgabe
                antwortwartezeit_vorgabe = test_antwortwartezeit_vorgabe
                wiederholungen_warten_auf_echo_vorgabe = test_wiederholungen_warten_auf_echo_vorgabe
                wiederholungen_warten_auf_antwort_vorgabe = test_wiederholungen_warten_auf_antwort_vorgabe

                ausgabe_array(0) = 2

                If Message_function(interface_communication_mcu_comport(ausgabe_array, 6, puffer, True, zeit_datum, 0, False), number) = 0 Then

                    Message_function(10, number)

                End If

            End If

            ' The port is closed after both outcomes when this call opened it.
            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If

    End Function


End Module
