' Exchanges single-byte commands with a controller over USB or a serial port to read its status,
' settings, relay, logger and month blocks. It also imports the same blocks from a saved text
' file, and dials or hangs up a modem byte by byte. Each device call tests Art_of_Interface =
' "USB"; for any other value it uses the serial port in handlenumber, which it opens and closes
' only when Comport_open_close is True. Read lengths follow the global MCU_Serialnumber, so an
' identification call such as maincall_interface_MCU_info must run before the sized reads. Shared
' wait and retry presets are swapped around probes and restored afterwards.
Imports System.IO
Imports System.Math
Imports System.Threading

Module Interface_maincalls

    ''' <summary>
    ''' Sends command byte 233 and waits for an answer, with a different rule on each link. On USB
    ''' one exchange is made, reading a block whose length follows MCU_Serialnumber, and the result
    ''' is 0 on success and 1 on failure. On the serial port the byte is resent up to 3000 times
    ''' until the first received byte equals &amp;H2E. There the result is 1 only when that byte was
    ''' seen, and 0 after 3000 fruitless tries.
    ''' </summary>
    Public Function maincall_interface_send_byte_until_answer(ByVal Art_of_Interface As String, ByVal Comport_open_close As Boolean) As Integer
        maincall_interface_send_byte_until_answer = 0
        Dim number_of_bytes_to_send As Integer
        Dim send_bytes(2) As Byte
        Dim answer_byte(2) As Byte
        ' Sized 41665 bytes (indices 0 to 41664) to hold the largest read chosen below. Being
        ' freshly allocated, element 0 starts at 0, so the serial loop cannot end on a leftover
        ' &H2E before anything has been sent.
        Dim bytes_received(41664) As Byte
        Dim number_of_bytes_to_receiv As Integer
        Dim Count As Integer

        ' Read length by serial number: below 109 gives 4601, 109 to 205 gives 16193, and 206 and
        ' above gives 41665. For example, MCU_Serialnumber 150 selects 16193. The three ranges
        ' cover every integer, so the length is always set.
        If MCU_Serialnumber < 109 Then number_of_bytes_to_receiv = 4601
        If MCU_Serialnumber >= 109 And MCU_Serialnumber < 206 Then number_of_bytes_to_receiv = 16193
        If MCU_Serialnumber >= 206 Then number_of_bytes_to_receiv = 41665

        If Art_of_Interface = "USB" Then
            number_of_bytes_to_send = 1
            send_bytes(0) = 233
            ' The answer block goes into bytes_received with echo checking on. A nonzero
            ' Message_function result marks a failed exchange, and the jump to Ende also skips the
            ' port close further down.
            If Message_function(interface_communication_mcu(send_bytes, number_of_bytes_to_send, answer_byte, True, bytes_received, number_of_bytes_to_receiv), number) = 0 Then
            Else
                maincall_interface_send_byte_until_answer = 1
                GoTo Ende
            End If
        Else


            ' Opens the port only when this call owns it. With Comport_open_close False the caller
            ' must already have opened handlenumber, and the port stays open after the call.
            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If
            number_of_bytes_to_send = 1
            send_bytes(0) = 233
            Count = 0
            ' Each pass first sends the byte without waiting for an echo, then makes a second call
            ' that sends nothing and reads one byte into bytes_received(0). The loop stops on &H2E
            ' or after 3000 passes. The results of both calls are ignored, so a port error only
            ' uses up passes.
            Do Until Count = 3000 Or bytes_received(0) = &H2E
                interface_communication_mcu_comport(send_bytes, number_of_bytes_to_send, answer_byte, False, bytes_received, 0, False)
                interface_communication_mcu_comport(send_bytes, 0, answer_byte, False, bytes_received, 1, False)
                Count = Count + 1
                Debug.WriteLine("xxss: " & Count)
                Debug.WriteLine("answer_byte(0): " & bytes_received(0))

            Loop

            ' Tells the two loop exits apart: a hit on &H2E returns 1, and running out of passes
            ' leaves the initial 0.
            If bytes_received(0) = &H2E Then
                maincall_interface_send_byte_until_answer = 1
            End If

        End If

        ' Reached by the serial path and by a successful USB exchange; the USB failure jump skips
        ' it.
        If Comport_open_close = True Then
            interface_close_comport(handlenumber)
        End If

Ende:
    End Function

    ''' <summary>
    ''' Reads the full device picture in four steps that must run in this order. It identifies the
    ''' controller and its serial number, reads the device count (command 13), reads the address
    ''' list (command 1) and splits it by device type. Last it reads the status block (command 7),
    ''' whose length is computed from the split. The serial number found is returned through
    ''' MCU_Seriennummer and decides how many address bytes are requested and which status formula
    ''' applies. The result is 0 on success and 1 if any required exchange fails.
    ''' </summary>
    Public Function maincall_interface_status _
       (ByVal Art_of_Interface As String,
        ByRef mppt_adresses() As Integer,
        ByRef mps_charger_adresses() As Integer,
        ByRef mps_load_adresses() As Integer,
        ByRef mcs_adresses() As Integer,
        ByRef anzeige_adresses As Variablen_Strukturen.DEVICE_ADRESSES,
        ByRef devices_number_byte_() As Byte,
        ByRef adress_bytes_() As Byte,
        ByRef status() As Byte,
        ByRef MCU_Seriennummer As Integer,
        ByVal Comport_open_close As Boolean) As Integer

        maincall_interface_status = 0
        Lastcommand = "maincall_interface_status (07)"

        Dim devices_number As Integer
        Dim number_of_bytes_to_read As Integer
        Dim Count As Integer
        Dim answer_bytes(1000) As Byte
        Dim number_of_bytes_to_send As Integer
        Dim send_bytes(11) As Byte
        Dim Set_byte(50) As Byte
        Dim answer_byte(10) As Byte

        clearbyte_function(adress_bytes_, adress_bytes_)

        If Art_of_Interface = "USB" Then
            Dim echowartezeit_vorgabe_bk As Integer
            Dim antwortwartezeit_vorgabe_bk As Integer

            ' The USB wait presets are saved before being shortened and are put back right after
            ' the identification reads, so only the probe and the info read run with 1000000 and
            ' 200000.
            echowartezeit_vorgabe_bk = echowartezeit_vorgabe_USB
            antwortwartezeit_vorgabe_bk = antwortwartezeit_vorgabe_USB
            'reduzieren für usb-Gerät, da Kommunikation recht zuverlässig ist
            echowartezeit_vorgabe_USB = 1000000
            antwortwartezeit_vorgabe_USB = 200000

            ' Probe with command 248: a successful exchange marks the controller as 109, a failed
            ' one as 105. Unlike the later reads, this result is not passed through
            ' Message_function and does not end the call, so a failed probe only changes the
            ' serial number.
            send_bytes(0) = 248
            If interface_communication_mcu(send_bytes, 1, answer_bytes, True, answer_byte, 0) = 0 Then
                MCU_Seriennummer = 109
            Else
                MCU_Seriennummer = 105
            End If

            ' Command 4 reads 30 info bytes into Set_byte, and its result is ignored. Bytes 0 and
            ' 1 are zeroed first, so if nothing is written the sum below is 0 and the probe's
            ' number stays.
            Set_byte(0) = &H0
            Set_byte(1) = &H0
            send_bytes(0) = 4
            interface_communication_mcu(send_bytes, 1, answer_bytes, True, Set_byte, 30)
            ' Bytes 0 and 1 are combined as hundreds and units, and only a value above 200
            ' replaces the probe's 109 or 105. Example: bytes 2 and 24 give 224, which becomes the
            ' serial number; bytes 1 and 9 give 109, which is below the limit and ignored.
            If (Set_byte(0) * 100) + Set_byte(1) > 200 Then
                MCU_Seriennummer = (Set_byte(0) * 100) + Set_byte(1)
            End If


            ' Restoring here, before the count read, means the device count, address and status
            ' reads run with the normal USB presets.
            echowartezeit_vorgabe_USB = echowartezeit_vorgabe_bk
            antwortwartezeit_vorgabe_USB = antwortwartezeit_vorgabe_bk

            ' Command 13 returns one byte, used as the device count, into the caller's
            ' devices_number_byte_ array, whose element 0 is then copied into devices_number.
            send_bytes(0) = 13
            If Message_function(interface_communication_mcu(send_bytes, 1, answer_bytes, True, devices_number_byte_, 1), number) = 0 Then
                devices_number = devices_number_byte_(0)
            Else
                ' A failed read among count, addresses and status ends the call with 1 through
                ' Ende. Arrays already filled by earlier successful reads keep their new contents.
                maincall_interface_status = 1
                GoTo Ende
            End If

            'bei USB gebe 16 adressen ab, damit alle gerade exestierenden Geräte abgearbeitet werden
            Dim Adresse_counter As Integer
            ' From serial number 206 on, a fixed 16 address bytes are requested whatever the count
            ' says. Below 206 exactly devices_number bytes are requested, so a count of 0 asks for
            ' none.
            If MCU_Seriennummer >= 206 Then Adresse_counter = 16
            If MCU_Seriennummer < 206 Then Adresse_counter = devices_number


            send_bytes(0) = 1
            If Message_function(interface_communication_mcu(send_bytes, 1, answer_bytes, True, adress_bytes_, Adresse_counter), number) = 0 Then
                ' Adress_seperatation_3 fills the four per-type arrays and anzeige_adresses from
                ' the raw address bytes. Element 0 of each array then feeds the length formulas
                ' below.
                Call Adress_seperatation_3(adress_bytes_, mppt_adresses, mps_charger_adresses, mps_load_adresses, mcs_adresses, anzeige_adresses)

                Dim Zahl1 As Integer
                Dim Zahl2 As Integer

                ' The status length formulas weight element 0 of each per-type array. Example with
                ' 2, 1, 1 and 1 in the MPPT, charger, load and MCS arrays: Zahl1 = 48 + 50 + 26 +
                ' 23 = 147 and Zahl2 = 68 + 70 + 39 + 33 + 34 = 244. Zahl1 leaves the MCS array
                ' out.
                Zahl1 = 48 + (mppt_adresses(0) * 25) + (mps_charger_adresses(0) * 26) + (mps_load_adresses(0) * 23)
                Zahl2 = 68 + (mppt_adresses(0) * 35) + (mps_charger_adresses(0) * 39) + (mps_load_adresses(0) * 33) + (mcs_adresses(0) * 34)

                ' The USB path always uses base 68 for Zahl2, while the serial path switches to 72
                ' from serial number 224. Below 109 the shorter Zahl1 formula is chosen instead.
                If MCU_Seriennummer >= 109 Then number_of_bytes_to_read = Zahl2
                If MCU_Seriennummer < 109 Then number_of_bytes_to_read = Zahl1
                send_bytes(0) = 7
                ' Command 7 reads the status block into the caller's status array, with the length
                ' just chosen. With the example values above, 244 bytes are requested.
                If Message_function(interface_communication_mcu(send_bytes, 1, answer_bytes, True, status, number_of_bytes_to_read), number) = 0 Then

                Else

                    maincall_interface_status = 1
                    GoTo Ende

                End If
            Else
                maincall_interface_status = 1
                GoTo Ende

            End If

        Else 'Comport:


            ' From here the port belongs to this call only when Comport_open_close is True. Every
            ' exit of the serial branch goes through Comport_schliessen, so the port is closed
            ' again in that case.
            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            Dim echowartezeit_vorgabe_bk As Integer
            Dim antwortwartezeit_vorgabe_bk As Integer
            Dim wdh_echo_vorgabe_bk As Integer
            Dim wdh_antwort_vorgabe_bk As Integer

            ' The four serial wait settings are swapped for the baud-rate dependent values during
            ' the probe and info read, and restored after them and at Comport_schliessen.
            echowartezeit_vorgabe_bk = echowartezeit_vorgabe
            antwortwartezeit_vorgabe_bk = antwortwartezeit_vorgabe
            wdh_echo_vorgabe_bk = wiederholungen_warten_auf_echo_vorgabe
            wdh_antwort_vorgabe_bk = wiederholungen_warten_auf_antwort_vorgabe
            'reduzieren für comport-Geräte, da Kommunikation recht zuverlässig ist
            echowartezeit_vorgabe = echowartezeit_vorgabe_baudrate
            antwortwartezeit_vorgabe = antwortwartezeit_vorgabe_baudrate
            wiederholungen_warten_auf_echo_vorgabe = wiederholungen_warten_auf_echo_vorgabe_baudrate
            wiederholungen_warten_auf_antwort_vorgabe = wiederholungen_warten_auf_antwort_vorgabe_baudrate

            send_bytes(0) = 248
            ' Unlike the USB path, a failed probe ends the call with 1 here. A successful probe
            ' always yields 109 rather than a choice between 109 and 105.
            If Message_function(interface_communication_mcu_comport(send_bytes, 1, answer_bytes, True, answer_byte, 0, False), number) = 0 Then
            Else
                maincall_interface_status = 1
                GoTo Comport_schliessen
            End If
            MCU_Seriennummer = 109
            '--------------


            Set_byte(0) = &H0
            Set_byte(1) = &H0
            send_bytes(0) = 4
            ' MCU_Seriennummer was set to 109 just above, so this condition always holds and the
            ' info read always runs. If that read fails, the call ends with 1.
            If MCU_Seriennummer >= 109 Then
                If Message_function(interface_communication_mcu_comport(send_bytes, 1, answer_bytes, True, Set_byte, 30, False), number) = 0 Then
                Else
                    maincall_interface_status = 1
                    GoTo Comport_schliessen
                End If


            End If

            ' Here the two info bytes go through
            ' Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an rather than the plain
            ' hundreds-and-units sum used on USB. As there, only a result above 200 replaces 109.
            ' The function is evaluated twice, once for the test and once for the assignment.
            If Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an(Set_byte(0), Set_byte(1)) > 200 Then
                MCU_Seriennummer = Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an(Set_byte(0), Set_byte(1))
            End If


            echowartezeit_vorgabe = echowartezeit_vorgabe_bk
            antwortwartezeit_vorgabe = antwortwartezeit_vorgabe_bk
            wiederholungen_warten_auf_echo_vorgabe = wdh_echo_vorgabe_bk
            wiederholungen_warten_auf_antwort_vorgabe = wdh_antwort_vorgabe_bk


            send_bytes(0) = 13
            If Message_function(interface_communication_mcu_comport(send_bytes, 1, answer_bytes, True, devices_number_byte_, 1, False), number) = 0 Then
                devices_number = devices_number_byte_(0)
            Else
                maincall_interface_status = 1
                GoTo Comport_schliessen
            End If

            Dim Adresse_counter As Integer
            send_bytes(0) = 1

            'bei USB gebe 16 adressen ab, damit alle gerade exestierenden Geräte abgearbeitet werden
            If MCU_Seriennummer >= 206 Then Adresse_counter = 16
            If MCU_Seriennummer < 206 Then Adresse_counter = devices_number

            If Message_function(interface_communication_mcu_comport(send_bytes, 1, answer_bytes, True, adress_bytes_, Adresse_counter, False), number) = 0 Then
                Call Adress_seperatation_3(adress_bytes_, mppt_adresses, mps_charger_adresses, mps_load_adresses, mcs_adresses, anzeige_adresses)

                Dim Zahl1 As Integer
                Dim Zahl2 As Integer

                Zahl1 = 48 + (mppt_adresses(0) * 25) + (mps_charger_adresses(0) * 26) + (mps_load_adresses(0) * 23)

                Debug.WriteLine("MCU_Seriennummer:" & MCU_Seriennummer)

                ' From serial number 224, Zahl2 starts at 72 instead of 68. With the example
                ' values 2, 1, 1 and 1 it becomes 72 + 70 + 39 + 33 + 34 = 248 instead of 244. The
                ' two tests cover every value, so Zahl2 is always set.
                If MCU_Seriennummer < 224 Then
                    Zahl2 = 68 + (mppt_adresses(0) * 35) + (mps_charger_adresses(0) * 39) + (mps_load_adresses(0) * 33) + (mcs_adresses(0) * 34)
                End If
                If MCU_Seriennummer >= 224 Then
                    Zahl2 = 72 + (mppt_adresses(0) * 35) + (mps_charger_adresses(0) * 39) + (mps_load_adresses(0) * 33) + (mcs_adresses(0) * 34)
                End If
                ' This path only reaches here with 109 or a value above 200, so Zahl2 is the
                ' length in effect and Zahl1 is computed but never chosen.
                If MCU_Seriennummer >= 109 Then number_of_bytes_to_read = Zahl2
                If MCU_Seriennummer < 109 Then number_of_bytes_to_read = Zahl1
                send_bytes(0) = 7
                If Message_function(interface_communication_mcu_comport(send_bytes, 1, answer_bytes, True, status, number_of_bytes_to_read, False), number) = 0 Then

                Else
                    Debug.WriteLine("number_of_bytes_receiving: " & number_of_bytes_to_read)
                    maincall_interface_status = 1
                    GoTo Comport_schliessen

                End If

            Else
                maincall_interface_status = 1
                GoTo Comport_schliessen

            End If

' Every serial exit, success or failure, passes here, so the port is closed if this call opened
' it, and a failed probe or info read leaves no baud-rate waits behind.
Comport_schliessen:
            echowartezeit_vorgabe = echowartezeit_vorgabe_bk
            antwortwartezeit_vorgabe = antwortwartezeit_vorgabe_bk
            wiederholungen_warten_auf_echo_vorgabe = wdh_echo_vorgabe_bk
            wiederholungen_warten_auf_antwort_vorgabe = wdh_antwort_vorgabe_bk
            If Comport_open_close = True Then interface_close_comport(handlenumber)

        End If 'USB / Comport

Ende:
    End Function

    ''' <summary>
    ''' Reads the settings block with command 9 into the caller's settings array: 409 bytes below
    ''' serial number 109, and 581 from 109 on. The result is 1 on a failed exchange and otherwise
    ''' keeps its default 0. On the serial path a failure does not jump away, so the port is still
    ''' closed when this call opened it.
    ''' </summary>
    Public Function maincall_interface_settings(ByVal Art_of_Interface As String, ByRef settings() As Byte, ByVal Comport_open_close As Boolean) As Integer
        Dim number_of_bytes_to_send As Integer
        Dim number_of_bytes_to_read As Integer
        Dim Count As Integer
        Dim send_bytes(2) As Byte
        Dim answer_bytes(2) As Byte

        Lastcommand = "maincall_interface_settings (09)"

        If Art_of_Interface = "USB" Then
            number_of_bytes_to_send = 1
            send_bytes(0) = 9


            ' The length comes from the global MCU_Serialnumber, not from a parameter, so it
            ' reflects whatever the last identification call stored there.
            If MCU_Serialnumber < 109 Then number_of_bytes_to_read = 409
            If MCU_Serialnumber >= 109 Then number_of_bytes_to_read = 581

            If Message_function(interface_communication_mcu(send_bytes, number_of_bytes_to_send, answer_bytes, True, settings, number_of_bytes_to_read), number) = 0 Then


            Else

                maincall_interface_settings = 1
                GoTo Ende

            End If

        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            number_of_bytes_to_send = 1
            send_bytes(0) = 9

            If MCU_Serialnumber < 109 Then number_of_bytes_to_read = 409
            If MCU_Serialnumber >= 109 Then number_of_bytes_to_read = 581

            ' Same command and length as on USB, sent through the port function with its trailing
            ' argument False, as every serial exchange in this module does.
            If Message_function(interface_communication_mcu_comport(send_bytes, number_of_bytes_to_send, answer_bytes, True, settings, number_of_bytes_to_read, False), number) = 0 Then
            Else

                maincall_interface_settings = 1

            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If


Ende:
    End Function
    ''' <summary>
    ''' Reads the fixed 185-byte relay settings block with command 17 into relay_settings. Unlike
    ''' the other block reads, its length does not depend on the serial number. A result of 1 means
    ''' the exchange failed.
    ''' </summary>
    Public Function maincall_interface_relay_settings(ByVal Art_of_Interface As String, ByRef relay_settings() As Byte, ByVal Comport_open_close As Boolean) As Integer
        'maincall für die einstellung der Relaiseinstellungen
        Dim number_of_bytes_to_send As Integer
        Dim number_of_bytes_to_read As Integer
        Dim Count As Integer
        Dim send_bytes(2) As Byte
        Dim answer_bytes(2) As Byte

        Lastcommand = "maincall_interface_relay_settings"

        If Art_of_Interface = "USB" Then
            number_of_bytes_to_send = 1
            send_bytes(0) = 17
            If Message_function(interface_communication_mcu(send_bytes, number_of_bytes_to_send, answer_bytes, True, relay_settings, 185), number) = 0 Then

            Else

                maincall_interface_relay_settings = 1
                GoTo Ende

            End If

        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            number_of_bytes_to_send = 1
            send_bytes(0) = 17
            If Message_function(interface_communication_mcu_comport(send_bytes, number_of_bytes_to_send, answer_bytes, True, relay_settings, 185, False), number) = 0 Then
            Else

                maincall_interface_relay_settings = 1

            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If


Ende:
    End Function
    ''' <summary>
    ''' Reads the logger data for one day, addressed by daynumber, into Day_average. The read
    ''' length, the send count and the command byte all follow MCU_Serialnumber. Both cancel flags
    ''' are cleared at the end of every attempt.
    ''' </summary>
    Public Function maincall_interface_average_day_data(ByVal Art_of_Interface As String, ByVal daynumber As Integer, ByRef Day_average() As Byte, ByVal Comport_open_close As Boolean) As Integer
        Dim number_of_bytes_to_send As Integer
        Dim number_of_bytes_to_read As Integer
        Dim Count As Integer
        Dim send_bytes(2) As Byte
        Dim answer_bytes(2) As Byte
        Dim Byteanzahl_1_datenblock As Integer

        Lastcommand = "maincall_interface_average_day_data"

        ' The tests run in order and later ones override earlier ones, so the effective length is
        ' 4601 below 109, 16193 from 109 to 205, 41665 from 206 to 223, 53569 for 224 and 225, and
        ' 701 from 226 on. Example: 225 passes the 206 and 224 tests and ends at 53569, while 226
        ' is overridden once more to 701.
        If MCU_Serialnumber < 109 Then number_of_bytes_to_read = 4601
        If MCU_Serialnumber >= 109 And MCU_Serialnumber < 206 Then number_of_bytes_to_read = 16193
        If MCU_Serialnumber >= 206 Then number_of_bytes_to_read = 41665
        If MCU_Serialnumber >= 224 Then number_of_bytes_to_read = 53569
        If MCU_Serialnumber >= 226 Then number_of_bytes_to_read = 701

        ' Byteanzahl_1_datenblock, not number_of_bytes_to_send, is what both paths pass as the
        ' send length. Below 226 only send_bytes(0), the command, goes out; from 226 the daynumber
        ' byte in send_bytes(1) is sent as well.
        If MCU_Serialnumber < 226 Then Byteanzahl_1_datenblock = 1
        If MCU_Serialnumber >= 226 Then Byteanzahl_1_datenblock = 2

        If Art_of_Interface = "USB" Then
            number_of_bytes_to_send = 2
            ' Command 12 is used up to serial number 227 and 76 above it. So 226 and 227 use
            ' command 12 with the two-byte send, while 228 uses 76.
            If MCU_Serialnumber <= 227 Then send_bytes(0) = 12
            If MCU_Serialnumber > 227 Then send_bytes(0) = 76
            ' daynumber is stored into a Byte, so it must lie between 0 and 255. A larger or
            ' negative value makes the conversion throw before anything is sent.
            send_bytes(1) = daynumber

            If Message_function(interface_communication_mcu(send_bytes, Byteanzahl_1_datenblock, answer_bytes, True, Day_average, number_of_bytes_to_read), number) = 0 Then
            Else
                maincall_interface_average_day_data = 1
            End If

        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            number_of_bytes_to_send = 2
            If MCU_Serialnumber <= 227 Then send_bytes(0) = 12
            If MCU_Serialnumber > 227 Then send_bytes(0) = 76
            send_bytes(1) = daynumber


            If Message_function(interface_communication_mcu_comport(send_bytes, Byteanzahl_1_datenblock, answer_bytes, True, Day_average, number_of_bytes_to_read, False), number) = 0 Then
            Else
                maincall_interface_average_day_data = 1
            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If
        ' Runs after both paths and after a failure too, since neither branch jumps out. Both
        ' cancel flags therefore always leave this call cleared.
        communication_cancel_ = False
        communication_cancel = False

    End Function

    ''' <summary>
    ''' Reads one special-day block, selected by daynumber, with command 6: 4097 bytes below serial
    ''' number 109 and 12289 from 109 on. The two-byte request is built once, before the link is
    ''' chosen, and both bytes are always sent. In that it differs from
    ''' maincall_interface_average_day_data.
    ''' </summary>
    Public Function maincall_interface_special_day(ByVal Art_of_Interface As String, ByVal daynumber As Integer, ByRef Day_special() As Byte, ByVal Comport_open_close As Boolean) As Integer
        Dim number_of_bytes_to_send As Integer
        Dim number_of_bytes_to_read As Integer
        Dim Count As Integer
        Dim send_bytes(2) As Byte
        Dim answer_bytes(2) As Byte

        Lastcommand = "maincall_interface_special_day"

        number_of_bytes_to_send = 2
        send_bytes(0) = 6
        send_bytes(1) = daynumber
        If MCU_Serialnumber < 109 Then number_of_bytes_to_read = 4097
        If MCU_Serialnumber >= 109 Then number_of_bytes_to_read = 12289

        If Art_of_Interface = "USB" Then

            If Message_function(interface_communication_mcu(send_bytes, number_of_bytes_to_send, answer_bytes, True, Day_special, number_of_bytes_to_read), number) = 0 Then

            Else

                maincall_interface_special_day = 1
                GoTo Ende

            End If

        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            ' A failure sets 1 but falls through, so the close below still runs when this call
            ' opened the port.
            If Message_function(interface_communication_mcu_comport(send_bytes, number_of_bytes_to_send, answer_bytes, True, Day_special, number_of_bytes_to_read, False), number) = 0 Then


            Else

                maincall_interface_special_day = 1

            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)

            End If

        End If

Ende:
    End Function
    ''' <summary>
    ''' Reads the months block with command 15 into the caller's array, named settings here. The
    ''' length overrides cascade: 9132 below 109, 4082 from 109 to 216, 3266 from 217 to 223, and
    ''' 4034 from 224 on. Example: 220 gives 3266 and 230 gives 4034.
    ''' </summary>
    Public Function maincall_interface_months_data(ByVal Art_of_Interface As String, ByRef settings() As Byte, ByVal Comport_open_close As Boolean) As Integer
        Dim number_of_bytes_to_send As Integer
        Dim number_of_bytes_to_read As Integer
        Dim Count As Integer
        Dim send_bytes(2) As Byte
        Dim answer_bytes(2) As Byte

        Lastcommand = "maincall_interface_months_data"

        If MCU_Serialnumber < 109 Then number_of_bytes_to_read = 9132
        If MCU_Serialnumber >= 109 Then number_of_bytes_to_read = 4082
        If MCU_Serialnumber >= 217 Then number_of_bytes_to_read = 3266
        If MCU_Serialnumber >= 224 Then number_of_bytes_to_read = 4034

        If Art_of_Interface = "USB" Then

            number_of_bytes_to_send = 1
            send_bytes(0) = 15
            If Message_function(interface_communication_mcu(send_bytes, number_of_bytes_to_send, answer_bytes, True, settings, number_of_bytes_to_read), number) = 0 Then


            Else

                maincall_interface_months_data = 1
                GoTo Ende

            End If


        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            number_of_bytes_to_send = 1
            send_bytes(0) = 15

            If Message_function(interface_communication_mcu_comport(send_bytes, number_of_bytes_to_send, answer_bytes, True, settings, number_of_bytes_to_read, False), number) = 0 Then
            Else

                maincall_interface_months_data = 1

            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If
        End If


Ende:
    End Function
    ''' <summary>
    ''' Reads the system data block with command 5. Both serial-number branches set the same 21
    ''' bytes, so the length is fixed whatever MCU_Serialnumber holds.
    ''' </summary>
    Public Function maincall_interface_system_data(ByVal Art_of_Interface As String, ByRef system_data() As Byte, ByVal Comport_open_close As Boolean) As Integer
        Dim number_of_bytes_to_send As Integer
        Dim number_of_bytes_to_read As Integer
        Dim Count As Integer
        Dim send_bytes(2) As Byte
        Dim answer_bytes(2) As Byte

        Lastcommand = "maincall_interface_system_data"

        If MCU_Serialnumber >= 109 Then number_of_bytes_to_read = 21
        If MCU_Serialnumber < 109 Then number_of_bytes_to_read = 21 'kein System 8 bei micro_mcu's !!

        If Art_of_Interface = "USB" Then

            number_of_bytes_to_send = 1
            send_bytes(0) = 5
            If Message_function(interface_communication_mcu(send_bytes, number_of_bytes_to_send, answer_bytes, True, system_data, number_of_bytes_to_read), number) = 0 Then


            Else

                maincall_interface_system_data = 1
                GoTo Ende

            End If


        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            number_of_bytes_to_send = 1
            send_bytes(0) = 5

            If Message_function(interface_communication_mcu_comport(send_bytes, number_of_bytes_to_send, answer_bytes, True, system_data, number_of_bytes_to_read, False), number) = 0 Then
            Else

                maincall_interface_system_data = 1

            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If

Ende:
    End Function


    ''' <summary>
    ''' Loads a saved text dump into the same buffers the device reads fill, one fixed section after
    ''' another. The file is read strictly line by line, so every section must have exactly the
    ''' expected number of lines or all later sections shift. The first line gives the serial number
    ''' and the second shows whether a format header is present. The format number then decides
    ''' whether relay settings are present, how long the logger-days section is, and whether a 92nd
    ''' special day follows. If the file is missing nothing is read, but the address split at the
    ''' end still runs.
    ''' </summary>
    Public Function maincall_textfile _
        (ByVal Pfad_filename As String,
        ByRef bytes_of_devices() As Byte,
        ByRef bytes_of_adresses() As Byte,
        ByRef bytes_of_status() As Byte,
        ByRef bytes_of_setting() As Byte,
        ByRef bytes_of_relay_setting() As Byte,
        ByRef bytes_of_datalogger_average() As Byte,
        ByRef bytes_of_datalogger_days() As Byte,
        ByVal special_day_bytes_all_import_textfile As Variablen_Strukturen.SPECIAL_DAY_DATALOGGER,
        ByRef bytes_of_months() As Byte,
        ByRef anzeige_adresses As Variablen_Strukturen.DEVICE_ADRESSES,
        ByRef MCU_Serialnumber_ As Integer)

        If System.IO.File.Exists(Pfad_filename) Then
            Dim file As FileStream
            file = New FileStream(Pfad_filename, FileMode.Open, FileAccess.Read)
            Dim streamReader As New StreamReader(file)
            Dim liste As String
            Dim Count As Integer

            Dim MCU_Serialnumber_von_file As String
            ' The first line maps the literals True and False to 109 and 105. Any other text is
            ' assigned to the Integer directly, so it must be a whole number or the implicit
            ' conversion throws.
            MCU_Serialnumber_von_file = streamReader.ReadLine

            If MCU_Serialnumber_von_file = "True" Then MCU_Serialnumber_ = 109
            If MCU_Serialnumber_von_file = "False" Then MCU_Serialnumber_ = 105
            If MCU_Serialnumber_von_file <> "True" And MCU_Serialnumber_von_file <> "False" Then MCU_Serialnumber_ = MCU_Serialnumber_von_file


            ' The second line holds the exact, case-sensitive text Save Format Version: in a
            ' headed file. It is followed by a version line and nine further lines, which are
            ' skipped, so the entries start on the thirteenth line. Without the header, this line
            ' is already entry 00 and entry 01 is on line three.
            Dim saveformat As String = streamReader.ReadLine
            Dim saveformat_number As String


            If saveformat = "Save Format Version:" Then
                saveformat_number = streamReader.ReadLine 'Versionsnummer einlesen
                'Leerzeile einlesen
                streamReader.ReadLine
                'nächsten Leerzeilen ignorieren
                streamReader.ReadLine
                streamReader.ReadLine
                streamReader.ReadLine
                streamReader.ReadLine
                streamReader.ReadLine
                streamReader.ReadLine
                streamReader.ReadLine
                streamReader.ReadLine
            Else
                mps_charger_00_Dump_or_Direct_create_system = saveformat
            End If
            ' In a file without header, saveformat_number was never assigned and is Nothing, which
            ' Convert.ToInt32 turns into 0, so such files are read as format 0. A version line
            ' that is not a whole number makes this conversion throw.
            Dim saveformat_number_int As Integer = Convert.ToInt32(saveformat_number)

            ' Entries 01 to 15 follow one per line in both layouts. In a headed file entry 00 is
            ' not read at all and keeps its earlier value.
            mps_charger_01_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_02_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_03_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_04_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_05_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_06_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_07_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_08_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_09_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_10_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_11_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_12_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_13_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_14_Dump_or_Direct_create_system = streamReader.ReadLine
            mps_charger_15_Dump_or_Direct_create_system = streamReader.ReadLine
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine

            'devices_number_byte_
            liste = streamReader.ReadLine
            ' The device count is one value from a single line, stored at offset 0 of
            ' bytes_of_devices. Each semmikolon_separiert_bytes call is given the number of
            ' values, the line text and the start offset in the target array.
            semmikolon_separiert_bytes(1, liste, 0, bytes_of_devices)
            ' Lines read into liste and then dropped act as section separators. Each one must be
            ' present, or every later section is read one line off.
            liste = streamReader.ReadLine

            'bytes_of_adresses
            Count = 0
            ' Addresses take three lines of 20 values, filling offsets 0 to 59. The loop ends
            ' exactly at 60 because 60 is a multiple of 20; a step or limit that no longer divides
            ' would stop the equality test from ever holding.
            Do Until Count = 60
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(20, liste, Count, bytes_of_adresses)
                Count = Count + 20
            Loop

            liste = streamReader.ReadLine

            'bytes_of_status
            Count = 0
            ' Status takes 125 lines of 20 values, filling offsets 0 to 2499. The exact-equality
            ' stop again relies on 2500 being a multiple of 20.
            Do Until Count = 2500
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(20, liste, Count, bytes_of_status)
                Count = Count + 20
            Loop
            liste = streamReader.ReadLine

            'bytes_of_setting
            Count = 0
            ' Settings take 30 lines of 20 values, filling offsets 0 to 599.
            Do Until Count = 600
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(20, liste, Count, bytes_of_setting)
                Count = Count + 20
            Loop

            ' Relay settings exist only from format 4: one separator line, then 30 lines of 20
            ' values. Older files go straight to the next separator and leave
            ' bytes_of_relay_setting as it was.
            If saveformat_number_int >= 4 Then
                liste = streamReader.ReadLine

                'bytes_of_relay_setting
                Count = 0
                Do Until Count = 600
                    liste = streamReader.ReadLine
                    semmikolon_separiert_bytes(20, liste, Count, bytes_of_relay_setting)
                    Count = Count + 20
                Loop

            End If

            liste = streamReader.ReadLine


            'bytes_of_datalogger mittelwerte
            Count = 0
            ' The logger averages take one line only. The call reads 21 values at offset 0, after
            ' which Count becomes 20 and the loop ends without a second pass.
            Do Until Count = 20
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(21, liste, Count, bytes_of_datalogger_average)
                Count = Count + 20
            Loop

            liste = streamReader.ReadLine

            'bytes_of_months
            liste = streamReader.ReadLine
            ' The months section starts with a line of 2 values at offsets 0 and 1, followed by
            ' lines of 22 values from offset 2. The loop ends once Count reaches 5000 or more.
            ' After 228 lines Count is 2 + 228 × 22 = 5018, so offsets up to 5017 are addressed.
            semmikolon_separiert_bytes(2, liste, 0, bytes_of_months)
            Count = 2
            Do Until Count >= 5000
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(22, liste, Count, bytes_of_months)
                Count = Count + 22
            Loop

            Debug.WriteLine("saveformat_number: " & saveformat_number_int)
            Debug.WriteLine(" ")
            liste = streamReader.ReadLine


            'bytes_of_datalogger_days, !!!! merker unterscheidung: saveformat 0,1 und 2 beinhaltet 17000 Bytes, ab Saveformat 3 beinhaltet 45000 Bytes
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, bytes_of_datalogger_days)
            Count = 1
            ' Logger days take one value at offset 0, then lines of 51 values from offset 1, and
            ' the limit follows the format. Formats 0 to 2 stop at 17000 after 334 lines, with
            ' Count ending at 17035. Formats 3 and 4 stop at 45000 after 883 lines (Count 45034),
            ' and format 5 and above at 60000 after 1177 lines (Count 60028). A negative format
            ' reads only the first line.
            If saveformat_number_int >= 0 And saveformat_number_int <= 2 Then
                Do Until Count >= 17000
                    liste = streamReader.ReadLine
                    semmikolon_separiert_bytes(51, liste, Count, bytes_of_datalogger_days)
                    Count = Count + 51
                Loop
            End If
            If saveformat_number_int >= 3 And saveformat_number_int <= 4 Then
                Do Until Count >= 45000
                    liste = streamReader.ReadLine
                    semmikolon_separiert_bytes(51, liste, Count, bytes_of_datalogger_days)
                    Count = Count + 51
                Loop
            End If

            If saveformat_number_int >= 5 Then
                Do Until Count >= 60000
                    liste = streamReader.ReadLine
                    semmikolon_separiert_bytes(51, liste, Count, bytes_of_datalogger_days)
                    Count = Count + 51
                Loop
            End If

            ' Special days 00 to 90 all follow one layout: a separator, one line with a single
            ' value at offset 0, then lines of 32 values from offset 1. Those lines continue until
            ' Count reaches 12291 or more, which takes 385 lines and ends at Count 12321. Each day
            ' thus uses 387 lines of the file, in strict order of the day fields.
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_00)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_00)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_01)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_01)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_02)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_02)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_03)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_03)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_04)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_04)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_05)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_05)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_06)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_06)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_07)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_07)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_08)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_08)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_09)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_09)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_10)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_10)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_11)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_11)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_12)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_12)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_13)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_13)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_14)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_14)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_15)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_15)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_16)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_16)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_17)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_17)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_18)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_18)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_19)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_19)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_20)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_20)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_21)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_21)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_22)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_22)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_23)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_23)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_24)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_24)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_25)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_25)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_26)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_26)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_27)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_27)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_28)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_28)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_29)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_29)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_30)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_30)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_31)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_31)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_32)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_32)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_33)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_33)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_34)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_34)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_35)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_35)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_36)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_36)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_37)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_37)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_38)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_38)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_39)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_39)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_40)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_40)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_41)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_41)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_42)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_42)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_43)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_43)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_44)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_44)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_45)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_45)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_46)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_46)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_47)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_47)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_48)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_48)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_49)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_49)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_50)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_50)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_51)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_51)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_52)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_52)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_53)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_53)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_54)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_54)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_55)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_55)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_56)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_56)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_57)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_57)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_58)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_58)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_59)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_59)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_60)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_60)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_61)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_61)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_62)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_62)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_63)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_63)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_64)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_64)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_65)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_65)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_66)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_66)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_67)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_67)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_68)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_68)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_69)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_69)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_70)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_70)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_71)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_71)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_72)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_72)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_73)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_73)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_74)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_74)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_75)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_75)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_76)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_76)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_77)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_77)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_78)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_78)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_79)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_79)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_80)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_80)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_81)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_81)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_82)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_82)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_83)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_83)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_84)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_84)
                Count = Count + 32
            Loop
            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_85)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_85)
                Count = Count + 32
            Loop

            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_86)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_86)
                Count = Count + 32
            Loop

            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_87)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_87)
                Count = Count + 32
            Loop

            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_88)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_88)
                Count = Count + 32
            Loop

            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_89)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_89)
                Count = Count + 32
            Loop

            liste = streamReader.ReadLine
            liste = streamReader.ReadLine
            semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_90)
            Count = 1
            Do Until Count >= 12291
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_90)
                Count = Count + 32
            Loop

            ' A 92nd special day, index 91, is present only from format 5; older files stop after
            ' day 90.
            If saveformat_number_int >= 5 Then
                liste = streamReader.ReadLine
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(1, liste, 0, special_day_bytes_all_import_textfile.day_special_day_91)
                Count = 1
                Do Until Count >= 12291
                    liste = streamReader.ReadLine
                    semmikolon_separiert_bytes(32, liste, Count, special_day_bytes_all_import_textfile.day_special_day_91)
                    Count = Count + 32
                Loop
            End If


            ' Closing the reader also closes the FileStream it wraps, releasing the file.
            streamReader.Close()
        End If 'textdatei exestiert

        ' Runs whether or not the file existed, so anzeige_adresses is always rebuilt from
        ' whatever bytes_of_adresses holds. The four per-type arrays are local and discarded; only
        ' the display addresses reach the caller.
        Dim mppt_numbers(20) As Integer
        Dim mps_charger_numbers(20) As Integer
        Dim mps_load_numbers(20) As Integer
        Dim mcs_numbers(20) As Integer
        Call Adress_seperatation_3(bytes_of_adresses, mppt_numbers, mps_charger_numbers, mps_load_numbers, mcs_numbers, anzeige_adresses)


    End Function

    ''' <summary>
    ''' Fills bytes_of_setting from initialize.txt in the setup_files folder under
    ''' Current_Software_path, if that file exists. One leading line is skipped, then 21 lines of 20
    ''' values fill offsets 0 to 419. A missing file leaves the array unchanged.
    ''' </summary>
    Public Function maincall_textfile_initialize_settings(ByRef bytes_of_setting() As Byte)

        If System.IO.File.Exists(Current_Software_path & "\setup_files\" & "initialize.txt") Then
            Dim file As FileStream
            file = New FileStream(Current_Software_path & "\setup_files\" & "initialize.txt", FileMode.Open, FileAccess.Read)
            Dim streamReader As New StreamReader(file)
            Dim liste As String
            Dim Count As Integer
            'leerzeile, da bei normalem speichern von settingen die textfile keine leerzeile enthält
            streamReader.ReadLine
            'bytes_of_setting
            Count = 0
            Do Until Count = 420
                liste = streamReader.ReadLine
                semmikolon_separiert_bytes(20, liste, Count, bytes_of_setting)
                Count = Count + 20
            Loop
            streamReader.Close()
        End If
        'textdatei exestiert


    End Function

    ''' <summary>
    ''' Dials through a modem on a serial port that must already be open, since this call neither
    ''' opens nor closes it. The three command letters are sent one at a time with echo checking,
    ''' followed by the dial digits and a terminating byte. Up to 15 single reply bytes are then
    ''' collected in Modem_antwort_anwählen. The result is 0 when the reply contains CONNECT or all
    ''' reads succeed without a known word, 5 for a failure word, and 2 for a failed exchange with
    ''' no word seen.
    ''' </summary>
    Public Function maincall_modem_interface(ByVal ComPort As String, ByVal dialnumber() As Integer, ByVal Länge_dialnumber As Integer, ByRef bytes_received() As Byte, ByVal Comport_open_close As Boolean) As Integer
        maincall_modem_interface = 0
        Modem_antwort_anwählen = ""
        Modem_antwort_auf_ATD_Befehl = ""
        Lastcommand = " maincall_modem_interface"

        Dim echozeit_copy, antwortzeit_copy As Integer
        echozeit_copy = 10
        antwortzeit_copy = 10
        ' The global echo and answer waits are saved, so shortening them on CONNECT lasts only for
        ' the rest of this call. Both are restored at the very end, which every exit path reaches.
        echozeit_copy = echozeit
        antwortzeit_copy = antwortzeit

        Dim answer(40) As Byte
        Dim send(100) As Byte
        Dim answer_(100) As Byte
        Dim dialnumber_(100) As Byte

        send(0) = 65
        send(1) = 84
        send(2) = 68


        ' The dial digits are copied element by element from Integer to Byte. dialnumber therefore
        ' needs indices 0 to 41, each value must fit in 0 to 255 or the conversion throws, and
        ' only the first Länge_dialnumber bytes are sent.
        dialnumber_(0) = dialnumber(0)
        dialnumber_(1) = dialnumber(1)
        dialnumber_(2) = dialnumber(2)
        dialnumber_(3) = dialnumber(3)
        dialnumber_(4) = dialnumber(4)
        dialnumber_(5) = dialnumber(5)
        dialnumber_(6) = dialnumber(6)
        dialnumber_(7) = dialnumber(7)
        dialnumber_(8) = dialnumber(8)
        dialnumber_(9) = dialnumber(9)
        dialnumber_(10) = dialnumber(10)
        dialnumber_(11) = dialnumber(11)
        dialnumber_(12) = dialnumber(12)
        dialnumber_(13) = dialnumber(13)
        dialnumber_(14) = dialnumber(14)
        dialnumber_(15) = dialnumber(15)
        dialnumber_(16) = dialnumber(16)
        dialnumber_(17) = dialnumber(17)
        dialnumber_(18) = dialnumber(18)
        dialnumber_(19) = dialnumber(19)
        dialnumber_(20) = dialnumber(20)
        dialnumber_(21) = dialnumber(21)
        dialnumber_(22) = dialnumber(22)
        dialnumber_(23) = dialnumber(23)
        dialnumber_(24) = dialnumber(24)
        dialnumber_(25) = dialnumber(25)
        dialnumber_(26) = dialnumber(26)
        dialnumber_(27) = dialnumber(27)
        dialnumber_(28) = dialnumber(28)
        dialnumber_(29) = dialnumber(29)
        dialnumber_(30) = dialnumber(30)
        dialnumber_(31) = dialnumber(31)
        dialnumber_(32) = dialnumber(32)
        dialnumber_(33) = dialnumber(33)
        dialnumber_(34) = dialnumber(34)
        dialnumber_(35) = dialnumber(35)
        dialnumber_(36) = dialnumber(36)
        dialnumber_(37) = dialnumber(37)
        dialnumber_(38) = dialnumber(38)
        dialnumber_(39) = dialnumber(39)
        dialnumber_(40) = dialnumber(40)
        dialnumber_(41) = dialnumber(41)

        send(3 + Länge_dialnumber) = 13

        Modem_antwort_auf_ATD_Befehl = ""
        Modem_antwort_anwählen = ""


        Debug.WriteLine(" ")
        send(0) = 65
        ' Each letter is sent as its own one-byte exchange with echo checking, and the echoed byte
        ' in answer(0) is appended to Modem_antwort_auf_ATD_Befehl. A failed exchange at any of
        ' these steps returns 2 through ende_.
        If interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False) = 0 Then
            Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(0))
            send(0) = 84
            If interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False) = 0 Then
                Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(0))
                send(0) = 68
                If interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False) = 0 Then
                    Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(0))
                    ' The digits go out in a single exchange. Afterwards 16 bytes of answer are
                    ' appended to the log text, regardless of Länge_dialnumber.
                    If interface_communication_mcu_comport(dialnumber_, Länge_dialnumber, answer, True, answer_, 0, False) = 0 Then
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(0))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(1))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(2))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(3))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(4))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(5))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(6))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(7))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(8))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(9))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(10))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(11))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(12))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(13))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(14))
                        Modem_antwort_auf_ATD_Befehl += dec_ascii_wandler(answer(15))

                        ' The terminating byte is sent on its own in send(0). A success timestamps
                        ' the echo text in text_anwahl_stempel_1. The reads that follow pass the
                        ' same send array with length 0, so they transmit nothing.
                        send(0) = 13
                        If interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False) = 0 Then
                            text_anwahl_stempel_1 = DateTime.Now & "  " & Modem_antwort_auf_ATD_Befehl
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende_
                        End If
                        Modem_antwort_anwählen = ""
                        ' This is the first of 15 identical reads. Each takes one reply byte with
                        ' echo off and appends it, then searches the whole text so far. A failure
                        ' word ends the dialing at ende_ at once. CONNECT only shortens echozeit
                        ' and antwortzeit to 1 for the remaining reads, which continue. A failed
                        ' read returns 2 through ende, which skips the second timestamp.
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If
                        ' Last of the 15 reads. Afterwards control falls into ende_, so a reply is
                        ' judged on at most its first 15 bytes.
                        If interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False) = 0 Then
                            Modem_antwort_anwählen += dec_ascii_wandler(answer_(0))
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then GoTo ende_
                            If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
                                echozeit = 1
                                antwortzeit = 1
                            End If
                        Else
                            maincall_modem_interface = 2 'comporterror
                            GoTo ende
                        End If

                    Else
                        maincall_modem_interface = 2 'comporterror
                        GoTo ende_
                    End If
                Else
                    maincall_modem_interface = 2 'comporterror
                    GoTo ende_
                End If
            Else
                maincall_modem_interface = 2 'comporterror
                GoTo ende_
            End If
        Else
            maincall_modem_interface = 2 'comporterror
            GoTo ende_
        End If
ende_:

        ' Timestamp with the collected reply. It is set on every path through ende_, including the
        ' failure-word exits and the early port errors, where the reply is still empty.
        text_anwahl_stempel_2 = DateTime.Now & "  " & Modem_antwort_anwählen
ende:

        ' Failure words set 5 and CONNECT sets 0, and these override the 2 of a failed read when
        ' the text gathered so far contains them. Example: BUSY read before a port error returns
        ' 5, not 2. CONNECT is tested last, so it wins over any failure word in the same text. If
        ' nothing matches, the earlier value stays.
        If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO CARRIER") = True Then maincall_modem_interface = 5
        If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "BUSY") = True Then maincall_modem_interface = 5
        If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO ANSWER") = True Then maincall_modem_interface = 5
        If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "NO DIALTONE") = True Then maincall_modem_interface = 5
        If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "ERROR") = True Then maincall_modem_interface = 5
        If Prüfe_ob_übereinstimmung(Modem_antwort_anwählen, "CONNECT") = True Then
            maincall_modem_interface = 0
        End If

        echozeit = echozeit_copy
        antwortzeit = antwortzeit_copy


    End Function

    ''' <summary>
    ''' Sends in one exchange the three bytes that maincall_modem_hang_up logs as +++, without echo
    ''' checking and without reading a reply. The exchange result is not acted on, so the function
    ''' returns 0 in every case. Unlike the hang-up call, it makes no pause before or after sending.
    ''' </summary>
    Public Function maincall_modem_change_to_command_mode(ByRef bytes_received() As Byte) As Integer
        maincall_modem_change_to_command_mode = 0
        'ist auch maincall_modem_change_to_data_mode
        Lastcommand = " maincall_modem_change_to_command_mode"

        'change from DURING call to command mode

        Dim Count As Integer

        Dim answer(30) As Byte
        Dim send(100) As Byte
        Dim answer_(100) As Byte

        send(0) = 43
        send(1) = 43
        send(2) = 43

        If Message_function(interface_communication_mcu_comport(send, 3, answer, False, answer_, 0, False), number) = 0 Then



        Else

        End If

    End Function

    ''' <summary>
    ''' Returns the modem to command mode and hangs up. After a pause,
    ''' interface_sende_schnell_für_modem and another pause, up to five reply bytes are collected
    ''' until the text contains OK. The hang-up letters then go out one by one with echo checking,
    ''' followed by the terminating byte, and up to six reply bytes are read until they equal OK
    ''' exactly. The result is 1 when five bytes arrive without OK. Log strings and timestamps are
    ''' left in the text_auflegen_stempel globals.
    ''' </summary>
    Public Function maincall_modem_hang_up(ByVal ComPort As String, ByRef bytes_received() As Byte) As Integer
        'change from DURING call to command mode

        Dim Count As Integer
        Modem_antwort_auflegen_antwort = ""
        Modem_antwort_plus_plus_Befehl = ""
        Lastcommand = " maincall_modem_hang_up"

        Dim answer(30) As Byte
        Dim send(100) As Byte
        Dim answer_(100) As Byte
        Modem_antwort_auf_ATH0_Befehl = ""

        send(0) = 43
        send(1) = 43
        send(2) = 43
        ' The two-second pauses surround interface_sende_schnell_für_modem, which receives no
        ' arguments. The reads that follow pass length 0, so they transmit nothing from send.
        Thread.Sleep(2000)
        interface_sende_schnell_für_modem()
        Thread.Sleep(2000)

        text_auflegen_stempel_1_command = DateTime.Now & "  " & "+++      : "

        Debug.WriteLine("Antwort: nach +++:  ---------------------")

        ' Two bytes are read before the first OK test because a shorter text cannot contain it;
        ' each later read adds one byte and tests again. The test is a substring search, so extra
        ' bytes before or after OK do not prevent a match.
        If Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number) = 0 Then


        Else
            GoTo ende_fehler
        End If
        Modem_antwort_plus_plus_Befehl += dec_ascii_wandler(answer_(0))


        If Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number) = 0 Then

        Else
            GoTo ende_fehler
        End If
        Modem_antwort_plus_plus_Befehl += dec_ascii_wandler(answer_(0))
        If Prüfe_ob_übereinstimmung(Modem_antwort_plus_plus_Befehl, "OK") = True Then GoTo ende_


        If Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number) = 0 Then

        Else
            GoTo ende_fehler
        End If
        Modem_antwort_plus_plus_Befehl += dec_ascii_wandler(answer_(0))
        If Prüfe_ob_übereinstimmung(Modem_antwort_plus_plus_Befehl, "OK") = True Then GoTo ende_

        If Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number) = 0 Then

        Else
            GoTo ende_fehler
        End If
        Modem_antwort_plus_plus_Befehl += dec_ascii_wandler(answer_(0))
        If Prüfe_ob_übereinstimmung(Modem_antwort_plus_plus_Befehl, "OK") = True Then GoTo ende_

        If Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number) = 0 Then

        Else
            GoTo ende_fehler
        End If
        Modem_antwort_plus_plus_Befehl += dec_ascii_wandler(answer_(0))
        If Prüfe_ob_übereinstimmung(Modem_antwort_plus_plus_Befehl, "OK") = True Then GoTo ende_

        If Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number) = 0 Then

        Else
            GoTo ende_fehler
        End If
        Modem_antwort_plus_plus_Befehl += dec_ascii_wandler(answer_(0))
        ' The fifth byte is the last chance: if the five bytes still do not contain OK, the result
        ' is 1 and everything after, including the hang-up itself, is skipped.
        If Prüfe_ob_übereinstimmung(Modem_antwort_plus_plus_Befehl, "OK") = False Then
            maincall_modem_hang_up = 1 'nicht in command mode gekommen
            GoTo ende_fehler

        End If
ende_:

        text_auflegen_stempel_1_answer = Modem_antwort_plus_plus_Befehl

        send(0) = 65
        ' Each hang-up letter is sent with echo checking and its echo appended to
        ' Modem_antwort_auf_ATH0_Befehl. The exchange results are not acted on, so a failed letter
        ' does not stop the sequence.
        If Message_function(interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False), number) = 0 Then


        Else

        End If
        Modem_antwort_auf_ATH0_Befehl += dec_ascii_wandler(answer(0))

        send(0) = 84
        If Message_function(interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False), number) = 0 Then


        Else

        End If
        Modem_antwort_auf_ATH0_Befehl += dec_ascii_wandler(answer(0))

        send(0) = 72
        If Message_function(interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False), number) = 0 Then


        Else

        End If
        Modem_antwort_auf_ATH0_Befehl += dec_ascii_wandler(answer(0))

        send(0) = 48
        If Message_function(interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False), number) = 0 Then


        Else

        End If
        Modem_antwort_auf_ATH0_Befehl += dec_ascii_wandler(answer(0))

        send(0) = 13
        ' The terminating byte is sent last, and its echo is not added to the log text.
        If Message_function(interface_communication_mcu_comport(send, 1, answer, True, answer_, 0, False), number) = 0 Then


        Else

        End If

        text_auflegen_stempel_2_command = DateTime.Now & "  " & "ATH0   : "
        ' Up to six reply bytes are read one by one. Here the test is exact string equality with
        ' OK rather than the substring search, so the text must consist of exactly those two
        ' characters when tested. After the sixth byte the answer is stored anyway.
        Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number)
        Modem_antwort_auflegen_antwort += dec_ascii_wandler(answer_(0))

        If Modem_antwort_auflegen_antwort = "OK" Then GoTo Ende

        Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number)
        Modem_antwort_auflegen_antwort += dec_ascii_wandler(answer_(0))
        If Modem_antwort_auflegen_antwort = "OK" Then GoTo Ende

        Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number)
        Modem_antwort_auflegen_antwort += dec_ascii_wandler(answer_(0))
        If Modem_antwort_auflegen_antwort = "OK" Then GoTo Ende

        Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number)
        Modem_antwort_auflegen_antwort += dec_ascii_wandler(answer_(0))
        If Modem_antwort_auflegen_antwort = "OK" Then GoTo Ende

        Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number)
        Modem_antwort_auflegen_antwort += dec_ascii_wandler(answer_(0))
        If Modem_antwort_auflegen_antwort = "OK" Then GoTo Ende

        Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 1, False), number)
        Modem_antwort_auflegen_antwort += dec_ascii_wandler(answer_(0))
        If Modem_antwort_auflegen_antwort = "OK" Then GoTo Ende

Ende:
        ' Reached on OK or after the sixth byte. The ende_fehler exit skips this store, so a
        ' failed escape leaves text_auflegen_stempel_2_answer with its previous value.
        text_auflegen_stempel_2_answer = Modem_antwort_auflegen_antwort

ende_fehler:
    End Function

    ''' <summary>
    ''' Returns True when suchtext occurs as a contiguous, case-sensitive run inside text. At each
    ''' position whose character equals the first of suchtext, the inner loop compares up to
    ''' suchtext.Length characters and counts the equal ones. Only a count equal to the full length
    ''' gives True. Example: text NO CARRIER and suchtext OK count 1 of 2 at the O, so the result is
    ''' False.
    ''' </summary>
    Public Function Prüfe_ob_übereinstimmung(ByVal text As String, ByVal suchtext As String)
        'Prüft ob suchtext in text vorkommt, ganz genau. wenn true dann in allen anderen functions/calls verwenden
        Dim Count As Integer = 0
        Dim Count_inner As Integer
        Dim laenge_array As Integer
        Dim laenge_string_b As Integer
        Dim Count_gefunden As Integer

        Prüfe_ob_übereinstimmung = False

        ' An empty text returns False before any indexing, and so does Nothing, because VB
        ' compares Nothing equal to an empty string. An empty suchtext is never indexed: its
        ' length 0 equals the initial match count, so the loop is skipped and the result is True.
        If text = "" Then
            Prüfe_ob_übereinstimmung = False
            GoTo ende_
        End If


        laenge_array = text.Length
        laenge_string_b = suchtext.Length

        Count = 0

        Do Until Count = laenge_array Or Count_gefunden = laenge_string_b
            If text(Count) = suchtext(0) Then
                Count_inner = 0
                Count_gefunden = 0
                ' The inner loop stops at the end of text, at the end of suchtext, or once every
                ' character has matched. A mismatch simply adds nothing, so a full count is
                ' possible only when every position matched. A match cut off by the end of text,
                ' such as BUS at the end against BUSY, leaves the count below the length.
                Do Until Count + Count_inner = laenge_array Or laenge_string_b = Count_inner Or Count_gefunden = laenge_string_b
                    If text(Count + Count_inner) = suchtext(Count_inner) Then Count_gefunden = Count_gefunden + 1
                    Count_inner = Count_inner + 1
                Loop
            End If
            Count = Count + 1
        Loop

        ' The outer loop also stops as soon as Count_gefunden reaches the full length, so a
        ' successful alignment is still held here when tested.
        If Count_gefunden = laenge_string_b Then Prüfe_ob_übereinstimmung = True

ende_:
    End Function

    ''' <summary>
    ''' Sends the single command 248 on the chosen link, with echo checking and no reply bytes. The
    ''' result is 1 when Message_function reports a failure. Port ownership follows
    ''' Comport_open_close as in the other calls.
    ''' </summary>
    Public Function maincall_set_baudrate(ByVal Art_of_Interface As String, ByVal Comport_open_close As Boolean) As Integer
        maincall_set_baudrate = 0
        Dim number_of_bytes_to_send As Integer
        Dim number_of_bytes_to_read As Integer
        Dim Count As Integer
        Lastcommand = "maincall_set_baudrate"

        Dim answer_bytes(3) As Byte
        Dim answer_byte(3) As Byte
        Dim send_bytes(11) As Byte

        If Art_of_Interface = "USB" Then

            send_bytes(0) = 248
            If Message_function(interface_communication_mcu(send_bytes, 1, answer_bytes, True, answer_byte, 0), number) = 0 Then
            Else

                maincall_set_baudrate = 1
            End If
        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If
            send_bytes(0) = 248
            If Message_function(interface_communication_mcu_comport(send_bytes, 1, answer_bytes, True, answer_byte, 0, False), number) = 0 Then
            Else

                maincall_set_baudrate = 1

            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If

    End Function

    ''' <summary>
    ''' Sends a length-prefixed command, where sending_bytes(0) is the count and the following bytes
    ''' are the payload. They are copied to the front of send with the terminating byte 13 placed
    ''' right after them, and laenge + 1 bytes go out with echo checking. Six reply bytes are read
    ''' in the same exchange and returned as text in Modemantwort_reintext. The result is 1 when
    ''' opening the port or the exchange fails.
    ''' </summary>
    Public Function maincall_modem_settings_AT_by_byte _
            (ByVal ComPort As String,
            ByRef sending_bytes() As Byte,
            ByRef Modemantwort_reintext As String,
            ByRef bytes_received() As Byte,
            ByVal Comport_open_close As Boolean) As Integer


        maincall_modem_settings_AT_by_byte = 0
        Lastcommand = " maincall_modem_settings_AT_by_byte"

        Dim Count As Integer
        Dim send(100) As Byte
        Count = 0
        Dim answer(40) As Byte
        Dim answer_(40) As Byte
        Dim laenge As Integer

        laenge = sending_bytes(0)
        ' Copies at most 99 bytes. Example: sending_bytes = {3, a, b, c} gives send = {a, b, c,
        ' 13} and a send length of 4. A count above 100 puts send(laenge) outside the 101-element
        ' array and throws, and sending_bytes must hold laenge + 1 elements.
        Do Until Count = laenge Or Count >= 99
            send(Count) = sending_bytes(Count + 1)
            Count = Count + 1
        Loop

        send(laenge) = 13

        ' The port is opened here only when Comport_open_close is True, and the close at ende runs
        ' on every path under the same condition.
        If Comport_open_close = True Then
            If Message_function(interface_open_comport(ComPort, handlenumber), number) = 0 Then
            Else

                maincall_modem_settings_AT_by_byte = 1
                GoTo ende
            End If
        End If
        If Message_function(interface_communication_mcu_comport(send, laenge + 1, answer, True, answer_, 6, False), number) = 0 Then


        Else

            maincall_modem_settings_AT_by_byte = 1
            GoTo ende

        End If
ende:
        If Comport_open_close = True Then
            interface_close_comport(handlenumber)
        End If
        ' Built after the port handling and on the failure paths as well, so on failure it shows
        ' whatever answer_ holds at that point.
        Modemantwort_reintext = dec_ascii_wandler(answer_(0)) & dec_ascii_wandler(answer_(1)) & dec_ascii_wandler(answer_(2)) & dec_ascii_wandler(answer_(3)) & dec_ascii_wandler(answer_(4)) & dec_ascii_wandler(answer_(5))

    End Function

    ''' <summary>
    ''' Sends one of nine fixed modem commands chosen by the exact Commando string and returns the
    ''' first six reply bytes as text. A result of 1 means the port could not be opened, and 2 that
    ''' an exchange failed. An unknown Commando sends nothing, closes the port if this call opened
    ''' it, and returns 0.
    ''' </summary>
    Public Function maincall_modem_settings _
        (ByVal ComPort As String,
        ByVal Commando As String,
        ByRef Modemantwort_reintext As String,
        ByRef bytes_received() As Byte,
        ByVal Comport_open_close As Boolean) As Integer

        maincall_modem_settings = 0
        Lastcommand = " maincall_modem_settings"

        Dim Count As Integer
        Dim answer(40) As Byte
        Dim send(100) As Byte
        Dim answer_(100) As Byte


        If Comport_open_close = True Then
            If Message_function(interface_open_comport(ComPort, handlenumber), number) = 0 Then
            Else

                maincall_modem_settings = 1
                GoTo ende_
            End If
        End If
        Select Case Commando
            Case "Command_Echo"

                send(0) = 65
                send(1) = 84
                send(2) = 69
                send(3) = 49
                send(4) = 13

                ' The echo command is handled apart from the others. It is sent without echo
                ' checking, and the reply is read in a separate six-byte call. If those six bytes
                ' do not read as OK, four more bytes are read and that read's result is ignored.
                If Message_function(interface_communication_mcu_comport(send, 5, answer, False, answer_, 0, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If

                If Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If

                Modemantwort_reintext = dec_ascii_wandler(answer_(0)) & dec_ascii_wandler(answer_(1)) & dec_ascii_wandler(answer_(2)) & dec_ascii_wandler(answer_(3)) & dec_ascii_wandler(answer_(4)) & dec_ascii_wandler(answer_(5))
                If Modemantwort_reintext <> "OK" Then
                    If Message_function(interface_communication_mcu_comport(send, 0, answer, False, answer_, 4, False), number) = 0 Then


                    Else


                    End If
                End If

            Case "Command_Default_setting"


                send(0) = 65
                send(1) = 84
                send(2) = 38
                send(3) = 70
                send(4) = 13

                ' The remaining commands share one pattern: the bytes set just above, ending in
                ' 13, are sent with echo checking, and six reply bytes are read in the same
                ' exchange. The send length equals the number of bytes set, so changing a
                ' command's bytes means changing that count too.
                If Message_function(interface_communication_mcu_comport(send, 5, answer, True, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If

            Case "Command_each_datacall"


                send(0) = 65
                send(1) = 84
                send(2) = 43
                send(3) = 67
                send(4) = 83
                send(5) = 78
                send(6) = 83
                send(7) = 61
                send(8) = 52
                send(9) = 13

                If Message_function(interface_communication_mcu_comport(send, 10, answer, True, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If

            Case "Command_ingnore DTR"


                send(0) = 65
                send(1) = 84
                send(2) = 38
                send(3) = 68
                send(4) = 48
                send(5) = 13

                If Message_function(interface_communication_mcu_comport(send, 6, answer, True, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If

            Case "Command_deact_flow_controll"


                send(0) = 65
                send(1) = 84
                send(2) = 38
                send(3) = 75
                send(4) = 48
                send(5) = 13

                If Message_function(interface_communication_mcu_comport(send, 6, answer, True, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If

            Case "Command_wait_2_before_call"


                send(0) = 65
                send(1) = 84
                send(2) = 83
                send(3) = 48
                send(4) = 61
                send(5) = 50
                send(6) = 13
                If Message_function(interface_communication_mcu_comport(send, 7, answer, True, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If


            Case "Command_baudrate_9600"


                send(0) = 65
                send(1) = 84
                send(2) = 43
                send(3) = 73
                send(4) = 80
                send(5) = 82
                send(6) = 61
                send(7) = 57
                send(8) = 54
                send(9) = 48
                send(10) = 48
                send(11) = 13

                ' The two baud-rate commands differ only in their digits; the 19200 variant is one
                ' byte longer, hence length 13 against 12.
                If Message_function(interface_communication_mcu_comport(send, 12, answer, True, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If

            Case "Command_baudrate_19200"
                send(0) = 65
                send(1) = 84
                send(2) = 43
                send(3) = 73
                send(4) = 80
                send(5) = 82
                send(6) = 61
                send(7) = 49
                send(8) = 57
                send(9) = 50
                send(10) = 48
                send(11) = 48
                send(12) = 13

                If Message_function(interface_communication_mcu_comport(send, 13, answer, True, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If


            Case "Command_save"


                send(0) = 65
                send(1) = 84
                send(2) = 38
                send(3) = 87
                send(4) = 13

                If Message_function(interface_communication_mcu_comport(send, 5, answer, True, answer_, 6, False), number) = 0 Then


                Else

                    maincall_modem_settings = 2
                    GoTo ende_

                End If


            Case Else

        End Select

ende_:
        If Comport_open_close = True Then
            interface_close_comport(handlenumber)
        End If
        ' Runs on every exit, including a failed open, so Modemantwort_reintext is always
        ' replaced. After an unknown Commando or a failed open it is built from the untouched
        ' answer_ array.
        Modemantwort_reintext = dec_ascii_wandler(answer_(0)) & dec_ascii_wandler(answer_(1)) & dec_ascii_wandler(answer_(2)) & dec_ascii_wandler(answer_(3)) & dec_ascii_wandler(answer_(4)) & dec_ascii_wandler(answer_(5))

    End Function

    ''' <summary>
    ''' Loads up to 20 modem commands from the file named modem_file plus .txt in
    ''' setup_files\modem_setup under Current_Software_path. After one skipped line, each of the
    ''' next 20 lines goes to Ascii_bytes_wandler together with the matching byte field of
    ''' Modem_AT_commands. The text it returns is stored in the matching text field. A missing file
    ''' leaves the structure unchanged.
    ''' </summary>
    Public Function maincall_textfile_read_Ascii_gib_byte(ByVal modem_file As String, ByRef Modem_AT_commands As Variablen_Strukturen_sonstige.MODEM_AT_COMMANDS_STRUCTURE)

        If System.IO.File.Exists(Current_Software_path & "\setup_files\modem_setup\" & modem_file & ".txt") Then
            Dim file As FileStream
            file = New FileStream(Current_Software_path & "\setup_files\modem_setup\" & modem_file & ".txt", FileMode.Open, FileAccess.Read)
            Dim streamReader As New StreamReader(file)
            Dim liste As String
            Dim Lange As String
            Dim Command_Ascii_Lange As Integer
            Dim byte_laenge As Integer
            Dim Count As Integer

            'leerzeile, da bei normalem speichern von settingen die textfile keine leerzeile enthält
            liste = streamReader.ReadLine
            Dim send(100) As Byte
            Dim number_of_bytes_to_send As Integer


            ' Lines are consumed strictly in order, so the nth line after the skipped one becomes
            ' command n. If the file has fewer lines, ReadLine returns Nothing for the rest, and
            ' that is what Ascii_bytes_wandler receives.
            Modem_AT_commands.Modem_AT_command_text_01 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_01)
            Modem_AT_commands.Modem_AT_command_text_02 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_02)
            Modem_AT_commands.Modem_AT_command_text_03 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_03)
            Modem_AT_commands.Modem_AT_command_text_04 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_04)
            Modem_AT_commands.Modem_AT_command_text_05 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_05)
            Modem_AT_commands.Modem_AT_command_text_06 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_06)
            Modem_AT_commands.Modem_AT_command_text_07 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_07)
            Modem_AT_commands.Modem_AT_command_text_08 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_08)
            Modem_AT_commands.Modem_AT_command_text_09 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_09)
            Modem_AT_commands.Modem_AT_command_text_10 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_10)
            Modem_AT_commands.Modem_AT_command_text_11 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_11)
            Modem_AT_commands.Modem_AT_command_text_12 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_12)
            Modem_AT_commands.Modem_AT_command_text_13 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_13)
            Modem_AT_commands.Modem_AT_command_text_14 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_14)
            Modem_AT_commands.Modem_AT_command_text_15 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_15)
            Modem_AT_commands.Modem_AT_command_text_16 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_16)
            Modem_AT_commands.Modem_AT_command_text_17 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_17)
            Modem_AT_commands.Modem_AT_command_text_18 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_18)
            Modem_AT_commands.Modem_AT_command_text_19 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_19)
            Modem_AT_commands.Modem_AT_command_text_20 = Ascii_bytes_wandler(streamReader.ReadLine, Modem_AT_commands.Modem_AT_command_20)

            streamReader.Close()
        End If


    End Function

    ''' <summary>
    ''' Both the USB and the serial wait presets are shortened for a single probe with command 248,
    ''' sent with echo off and reading one reply byte. The probe result is ignored and no result is
    ''' assigned, so the function returns 0 in every case. The parameters are untyped, so
    ''' Art_of_Interface is compared as an Object.
    ''' </summary>
    Public Function maincall_interface_mcu_baudrate_setting(ByVal Art_of_Interface, ByVal Comport_open_close) As Integer

        'bei comport mit datalogger-usb-kabel wird mit start eine niedrigere baudrate 2400 gestartet, um unzwecksmäßige kommunikation mit dem device im system zu vermeiden,
        'modem-mcu oder interface-modul mit 19200 oder 9600 baud...., danach mit schreiben baudrate auf 19200 stellen.... usw..
        'deshalb bei bestimmten anfragen die anfragen so durchführen:
        'erst mit 2400, danach
        'bei beendigung 2400 kommando senden, um mcu und device zu normalisieren,auf 19200 stellen...

        Lastcommand = "maincall_interface_mcu_baudrate_setting"

        Dim echowartezeit_vorgabe_bk As Integer
        Dim antwortwartezeit_vorgabe_bk As Integer

        Dim answer(10) As Byte
        Dim send(10) As Byte
        Dim answer_(10) As Byte
        Dim wds_echo_bk As Integer
        Dim wds_warten_auf_Antwort_bk_ As Integer
        Dim echowartezeit_bk_ As Integer
        Dim antwortwartezeit_bk_ As Integer

        echowartezeit_vorgabe_bk = echowartezeit_vorgabe_USB
        antwortwartezeit_vorgabe_bk = antwortwartezeit_vorgabe_USB
        'reduzieren für usb-Gerät, da Kommunikation recht zuverlässig ist
        echowartezeit_vorgabe_USB = 1000000
        antwortwartezeit_vorgabe_USB = 200000

        echowartezeit_bk_ = echowartezeit_vorgabe
        antwortwartezeit_bk_ = antwortwartezeit_vorgabe
        wds_echo_bk = wiederholungen_warten_auf_echo_vorgabe
        wds_warten_auf_Antwort_bk_ = wiederholungen_warten_auf_antwort_vorgabe
        ' The serial waits become 1000 with two retries each for the probe. Both sets of presets
        ' are changed whichever link is used, and all six saved values are restored at the end.
        echowartezeit_vorgabe = 1000
        antwortwartezeit_vorgabe = 1000

        wiederholungen_warten_auf_echo_vorgabe = 2
        wiederholungen_warten_auf_antwort_vorgabe = 2

        If Art_of_Interface = "USB" Then


            send(0) = 248
            interface_communication_mcu(send, 1, answer, False, answer_, 1)

        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If
            send(0) = 248
            interface_communication_mcu_comport(send, 1, answer, False, answer_, 1, False)
            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If

        echowartezeit_vorgabe_USB = echowartezeit_vorgabe_bk
        antwortwartezeit_vorgabe_USB = antwortwartezeit_vorgabe_bk

        echowartezeit_vorgabe = echowartezeit_bk_
        antwortwartezeit_vorgabe = antwortwartezeit_bk_

        wiederholungen_warten_auf_echo_vorgabe = wds_echo_bk
        wiederholungen_warten_auf_antwort_vorgabe = wds_warten_auf_Antwort_bk_

    End Function

    ''' <summary>
    ''' Identifies the controller and reads its 30-byte info block. A probe with command 248 sets
    ''' the global MCU_Serialnumber to 109 on success or 105 on failure, then command 4 reads the
    ''' info bytes into info_MCU_byte. The probe runs under shortened waits, which are restored
    ''' before the info read. Unlike maincall_interface_status, this call does not raise the serial
    ''' number from the info bytes. The result is 1 when the info read fails.
    ''' </summary>
    Public Function maincall_interface_MCU_info(ByVal Art_of_Interface As String,
                                                ByRef info_MCU_byte() As Byte,
                                                ByVal Comport_open_close As Boolean) As Integer


        maincall_interface_MCU_info = 0
        Lastcommand = "maincall_interface_MCU_info"

        Dim echowartezeit_vorgabe_bk As Integer
        Dim antwortwartezeit_vorgabe_bk As Integer
        Dim Count As Integer
        Dim number_of_bytes_to_send As Integer
        Dim answer2(1000) As Byte
        Dim send(11) As Byte
        Dim wds_echo_bk As Integer
        Dim wds_warten_auf_Antwort_bk_ As Integer
        Dim echowartezeit_vorgabe1 As Integer
        Dim antwortwartezeit_vorgabe1 As Integer
        Dim wiederholungen_warten_auf_echo_vorgabe1 As Integer
        Dim wiederholungen_warten_auf_antwort_vorgabe1 As Integer

        Dim answer_byte(10) As Byte

        If Art_of_Interface = "USB" Then


            echowartezeit_vorgabe_bk = echowartezeit_vorgabe_USB
            antwortwartezeit_vorgabe_bk = antwortwartezeit_vorgabe_USB
            'reduzieren für usb-Gerät, da Kommunikation recht zuverlässig ist
            echowartezeit_vorgabe_USB = 1000000
            antwortwartezeit_vorgabe_USB = 200000

            send(0) = 248
            ' The probe result sets the global directly, and the choice between 109 and 105 is the
            ' only identification this function makes.
            If interface_communication_mcu(send, 1, answer2, True, answer_byte, 0) = 0 Then
                MCU_Serialnumber = 109
            Else
                MCU_Serialnumber = 105
            End If

            echowartezeit_vorgabe_USB = echowartezeit_vorgabe_bk
            antwortwartezeit_vorgabe_USB = antwortwartezeit_vorgabe_bk

            send(0) = 4
            If Message_function(interface_communication_mcu(send, 1, answer2, True, info_MCU_byte, 30), number) = 0 Then

            Else

                maincall_interface_MCU_info = 1
                GoTo Ende

            End If


        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            echowartezeit_vorgabe1 = echowartezeit_vorgabe
            antwortwartezeit_vorgabe1 = antwortwartezeit_vorgabe
            wiederholungen_warten_auf_echo_vorgabe1 = wiederholungen_warten_auf_echo_vorgabe
            wiederholungen_warten_auf_antwort_vorgabe1 = wiederholungen_warten_auf_antwort_vorgabe
            'reduzieren für comport-Geräte, da Kommunikation etwas unzuverlässiger ist
            echowartezeit_vorgabe = 1000
            antwortwartezeit_vorgabe = 1000
            wiederholungen_warten_auf_echo_vorgabe = 2
            wiederholungen_warten_auf_antwort_vorgabe = 2


            send(0) = 248
            ' The serial probe runs with waits of 1000 and two retries, whatever the presets were
            ' before. They are restored before the info read, so that read uses normal timing.
            If interface_communication_mcu_comport(send, 1, answer2, True, answer_byte, 0, False) = 0 Then
                MCU_Serialnumber = 109
            Else
                MCU_Serialnumber = 105
            End If

            echowartezeit_vorgabe = echowartezeit_vorgabe1
            antwortwartezeit_vorgabe = antwortwartezeit_vorgabe1
            wiederholungen_warten_auf_echo_vorgabe = wiederholungen_warten_auf_echo_vorgabe1
            wiederholungen_warten_auf_antwort_vorgabe = wiederholungen_warten_auf_antwort_vorgabe1

            send(0) = 4
            ' On the serial path a failed info read does not jump away, so the port is still
            ' closed when this call opened it. The USB failure jumps straight to Ende.
            If Message_function(interface_communication_mcu_comport(send, 1, answer2, True, info_MCU_byte, 30, False), number) = 0 Then

            Else

                maincall_interface_MCU_info = 1

            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If


Ende:
    End Function
    ''' <summary>
    ''' Asks the controller to switch baud rate. A probe with command 248 runs first under shortened
    ''' waits, and its result is ignored. Then 128 for baudrate 9600, or 254 for baudrate 19200, is
    ''' sent without echo checking, and one reply byte is read. Any other change_baudrate text
    ''' leaves send(0) at 248, so the probe byte is sent a second time instead. The result is 1 when
    ''' that second exchange fails.
    ''' </summary>
    Public Function maincall_interface_change_MCU_baudrate(ByVal Art_of_Interface As String,
                                                            ByVal change_baudrate As String,
                                                            ByRef answer_byte() As Byte,
                                                            ByVal Comport_open_close As Boolean) As Integer


        maincall_interface_change_MCU_baudrate = 0
        Lastcommand = "maincall_interface_change_MCU_baudrate"

        Dim echowartezeit_vorgabe_bk As Integer
        Dim antwortwartezeit_vorgabe_bk As Integer
        Dim Count As Integer
        Dim number_of_bytes_to_send As Integer
        Dim answer2(1000) As Byte
        Dim send(11) As Byte
        Dim answer_byte_(10) As Byte
        Dim wds_echo_bk As Integer
        Dim wds_warten_auf_Antwort_bk_ As Integer
        Dim echowartezeit_vorgabe1 As Integer
        Dim antwortwartezeit_vorgabe1 As Integer
        Dim wiederholungen_warten_auf_echo_vorgabe1 As Integer
        Dim wiederholungen_warten_auf_antwort_vorgabe1 As Integer

        If Art_of_Interface = "USB" Then

            echowartezeit_vorgabe_bk = echowartezeit_vorgabe_USB
            antwortwartezeit_vorgabe_bk = antwortwartezeit_vorgabe_USB
            'Beim start die echo auf 2 Sekunden gesetzt. Diese Wartezeit muss höher sein als die normal gewählte Wartezeit, da
            'das Modem noch nicht eingewählt ist und kein Signal durchgibt. Somit muss auch eine höhere echowartezeit gewählt werden.

            echowartezeit_vorgabe_USB = 1000000
            antwortwartezeit_vorgabe_USB = 200000

            send(0) = 248
            interface_communication_mcu(send, 1, answer2, True, answer_byte_, 0)

            echowartezeit_vorgabe_USB = echowartezeit_vorgabe_bk
            antwortwartezeit_vorgabe_USB = antwortwartezeit_vorgabe_bk

            If change_baudrate = "baudrate 9600" Then send(0) = 128
            If change_baudrate = "baudrate 19200" Then send(0) = 254


            ' The reply goes into the caller's answer_byte, not the local answer_byte_ used by the
            ' probe, so the caller sees only the answer to the baud-rate command.
            If Message_function(interface_communication_mcu(send, 1, answer2, False, answer_byte, 1), number) = 0 Then
            Else
                maincall_interface_change_MCU_baudrate = 1
            End If


        Else 'Comport

            If Comport_open_close = True Then
                interface_open_comport(Art_of_Interface, handlenumber)
            End If

            echowartezeit_vorgabe1 = echowartezeit_vorgabe
            antwortwartezeit_vorgabe1 = antwortwartezeit_vorgabe
            wiederholungen_warten_auf_echo_vorgabe1 = wiederholungen_warten_auf_echo_vorgabe
            wiederholungen_warten_auf_antwort_vorgabe1 = wiederholungen_warten_auf_antwort_vorgabe
            'reduzieren für comport-Geräte, da Kommunikation etwas unzuverlässiger ist
            echowartezeit_vorgabe = 1000
            antwortwartezeit_vorgabe = 1000
            wiederholungen_warten_auf_echo_vorgabe = 2
            wiederholungen_warten_auf_antwort_vorgabe = 2

            send(0) = 248
            interface_communication_mcu_comport(send, 1, answer2, True, answer_byte_, 0, False)

            echowartezeit_vorgabe = echowartezeit_vorgabe1
            antwortwartezeit_vorgabe = antwortwartezeit_vorgabe1
            wiederholungen_warten_auf_echo_vorgabe = wiederholungen_warten_auf_echo_vorgabe1
            wiederholungen_warten_auf_antwort_vorgabe = wiederholungen_warten_auf_antwort_vorgabe1

            If change_baudrate = "baudrate 9600" Then send(0) = 128
            If change_baudrate = "baudrate 19200" Then send(0) = 254

            ' Same as on USB: the command byte goes out with echo checking off, and one reply byte
            ' lands in the caller's answer_byte, after the serial presets were restored from the
            ' probe's shortened values.
            If Message_function(interface_communication_mcu_comport(send, 1, answer2, False, answer_byte, 1, False), number) = 0 Then

            Else

                maincall_interface_change_MCU_baudrate = 1

            End If

            If Comport_open_close = True Then
                interface_close_comport(handlenumber)
            End If

        End If

    End Function

End Module
