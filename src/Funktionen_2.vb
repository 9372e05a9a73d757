''' <summary>
''' Talks to a controller over a COM port or USB to learn which devices are on its bus, and splits
''' the reply into MPPT, MPS charger and MPS load counts and address lists.
''' function_devices_on_the_bus opens the port when one is named and sends a count command and then
''' an address command through one shared packet buffer. It closes the port on both its success and
''' error paths. compare_devices_found turns a set of configured slots into a found/not found text
''' report, running each lookup through check_devices, a bounded linear search over a count and an
''' address list. The other helpers copy 576-byte blocks into a larger byte buffer, fill thirty
''' combo boxes with one fixed colour list, and show or hide a label-and-box group. The count
''' exchange has to run before the address exchange, because the count's byte sets the length of the
''' address reply.
''' </summary>
Module Funktionen_2

    ''' <summary>
    ''' Asks the controller how many devices are on the bus and which addresses they have. It then
    ''' hands back the count and address list for one device type through the ByRef arguments. For
    ''' "MPPT", "MPS CHARGER" or "MPS LOAD" both devicenumbers and adresses are set. "FOR STATUS"
    ''' sets only devicenumbers, to the weighted total, and any other device_type leaves both
    ''' unchanged. Returns 0 on success, or 1 when Message_function reports a failed exchange.
    ''' </summary>
    Public Function function_devices_on_the_bus(ByVal port As String, ByVal device_type As String, ByRef devicenumbers As Integer, ByRef adresses As Integer()) As Integer
        ' Stays 0 unless a Message_function check reports a failure, and it is the only value
        ' returned, so a caller learns that some exchange failed but not which one.
        Dim error_code As Integer = 0
        Dim device_adress_position As Integer
        ' Declared afresh on every call, so no bytes from an earlier call remain in it, and any
        ' entry the exchanges do not write stays 0.
        Dim receive_text(0 To 403) As Byte ' RECEIVE
        ' Passed to every exchange together with the packet buffer, and this function never reads
        ' or writes it itself.
        Dim send_text(0 To 30) As Byte
        Dim adress_byte As Integer
        ' Filled in by Adress_seperatation. It feeds both the "MPPT" hand-back and the weighted
        ' total below.
        Dim devices_of_type_MPPT As Integer
        ' Not the same variable as the Integer array addresses_MPPT declared below. This
        ' DEVICE_ADRESSES value is only passed as the last argument of Adress_seperatation and is
        ' read nowhere else in this function.
        Dim adresses_MPPT As DEVICE_ADRESSES
        Dim devices_of_type_MPS_charger As Integer
        Dim devices_of_type_MPS_load As Integer
        ' Twelve bytes, indices 0 to 11, filled by Send_Commands_MCU for each command and then
        ' handed unchanged to the exchange call.
        Dim packages_to_send_on_a_unit(0 To 11) As Byte
        ' Copied from the first byte of the count reply, so it lies between 0 and 255. With 0 the
        ' address exchange is still made, with a reply length of 0.
        Dim devices_on_the_bus As Integer
        ' Each address list holds 17 entries, indices 0 to 16. check_devices reads as many entries
        ' as the count handed back with the list.
        Dim addresses_MPPT(0 To 16) As Integer
        ' Indices 0 to 16 for the charger addresses. This array object becomes the caller's
        ' adresses when device_type is "MPS CHARGER".
        Dim adresses_MPS_charger(0 To 16) As Integer
        Dim adresses_MPS_load(0 To 16) As Integer
        ' Passed to both Send_Commands_MCU calls, and this function never reads it after them.
        Dim firmware_length_received As Integer
        ' Reused by the second command, so the address exchange sends with the length the address
        ' command leaves here, not the count command's length.
        Dim firmware_length_send As Integer
        ' Computed from the three counts after Adress_seperatation, so with all three counts at 0
        ' it is 48.
        Dim number_all_0C_devices As Integer

        ' Any port value other than "USB" is used as a COM port name. The same test at the end
        ' decides whether to close it.
        If port <> "USB" Then
            ' The handle goes into handlenumber, which the close at the end uses. The USB path
            ' never opens or closes a port.
            interface_open_comport(port, handlenumber)
        End If
        ' packages_to_send_on_a_unit and firmware_length_send are not set anywhere else in this
        ' function. The exchange below sends whatever this call leaves in them, so it must run
        ' first.
        Send_Commands_MCU("NUMBER OF DEVICES ON THE BUS", packages_to_send_on_a_unit, firmware_length_received, firmware_length_send)
        ' COM branch of the count exchange. interface_communication_mcu_comport takes one argument
        ' more than the USB call, passed as False in every call here, and the reply length 1 asks
        ' for the count byte alone.
        If port <> "USB" Then
            ' Reads one reply entry, the device count. A True from Message_function sets
            ' error_code to 1 and skips straight to the port close.
            If Message_function(interface_communication_mcu_comport(packages_to_send_on_a_unit, firmware_length_send, send_text, True, receive_text, 1, False), number) Then error_code = 1 : GoTo Error_code_received
        End If


        ' USB branch of the same exchange. The two tests are exact opposites, so a port value
        ' other than "USB" never reaches interface_communication_mcu.
        If port = "USB" Then
            ' Only one of the COM and USB branches runs for a given port value, so the count is
            ' read exactly once.
            If Message_function(interface_communication_mcu(packages_to_send_on_a_unit, firmware_length_send, send_text, True, receive_text, 1), number) Then error_code = 1 : GoTo Error_code_received

        End If

        ' The first reply byte is the device count, 0 to 255. It sets the length of the address
        ' read below, so it must be taken from receive_text before that buffer is reused for the
        ' address reply.
        devices_on_the_bus = receive_text(0)
        ' Debug.WriteLine runs only in builds with DEBUG defined, so release builds log nothing
        ' here.
        Debug.WriteLine("devices_on_the_bus: " & devices_on_the_bus)
        ' Writes a spacer line to the debug output after the count.
        Debug.WriteLine(" ")
        ' The same packet buffer and lengths are refilled for the address command, replacing the
        ' count command.
        Send_Commands_MCU("ADRESSES OF ALL DEVICES", packages_to_send_on_a_unit, firmware_length_received, firmware_length_send)

        ' With the address command now in the packet buffer, the reply goes into the same
        ' receive_text that held the count a moment ago.
        If port <> "USB" Then
            ' On a COM port the address command is exchanged once with a length of 16. Only when
            ' that call returns True is it exchanged a second time, with the device count as
            ' length. Only the second exchange's result can set error_code and skip to the close.
            If interface_communication_mcu_comport(packages_to_send_on_a_unit, firmware_length_send, send_text, True, receive_text, 16, False) Then
                ' When the 16-length call returns False this line is skipped and error_code stays
                ' 0. Adress_seperatation below then runs on whatever that first exchange left in
                ' receive_text.
                If Message_function(interface_communication_mcu_comport(packages_to_send_on_a_unit, firmware_length_send, send_text, True, receive_text, devices_on_the_bus, False), number) Then error_code = 1 : GoTo Error_code_received
            End If
        End If


        ' USB makes a single address exchange, with no 16-length call before it, unlike the COM
        ' branch.
        If port = "USB" Then
            ' The length passed is the device count from the first reply, at most 255, and
            ' receive_text holds 404 entries.
            If Message_function(interface_communication_mcu(packages_to_send_on_a_unit, firmware_length_send, send_text, True, receive_text, devices_on_the_bus), number) Then error_code = 1 : GoTo Error_code_received

        End If

        ' The three counts and the 17-entry address arrays passed here are what the type selection
        ' below hands back to the caller.
        Adress_seperatation(receive_text, devices_of_type_MPPT, addresses_MPPT, devices_of_type_MPS_charger, adresses_MPS_charger, devices_of_type_MPS_load, adresses_MPS_load, adresses_MPPT)
        ' Weighted total returned only for the "FOR STATUS" request: a fixed 48, plus 25 per MPPT,
        ' 26 per MPS charger and 23 per MPS load. For example, two MPPT, one charger and three
        ' loads give 48 + 50 + 26 + 69 = 193. It is computed on every successful call but handed
        ' out only when device_type is "FOR STATUS".
        number_all_0C_devices = 48 + devices_of_type_MPPT * 25 + devices_of_type_MPS_charger * 26 + devices_of_type_MPS_load * 23
        ' *************************************************************************************************
        If device_type = "MPPT" Then
            ' The caller's variable is pointed at this array and no elements are copied. The array
            ' the caller held before is left untouched, and the arrays are declared afresh on
            ' every call.
            adresses = addresses_MPPT
            ' For example, if Adress_seperatation found three MPPT units, devicenumbers becomes 3
            ' and the caller reads adresses(0) to adresses(2). Entries 3 to 16 are still in the
            ' array but lie outside the count.
            devicenumbers = devices_of_type_MPPT
        End If
        '**************************************************************************************
        If device_type = "MPS CHARGER" Then
            ' The four device_type tests are separate Ifs, not ElseIf, but a string equals at most
            ' one of the four texts, so at most one branch assigns.
            adresses = adresses_MPS_charger
            ' A charger count of 0 still hands back the 17-entry array, and check_devices then
            ' returns False for every address without reading it.
            devicenumbers = devices_of_type_MPS_charger

        End If
        '**********************************************************************************************************
        If device_type = "MPS LOAD" Then
            ' Strings are compared as given, so "MPS LOAD " with a trailing space matches no
            ' branch. Both ByRef arguments then stay as the caller passed them, and the function
            ' still returns 0.
            adresses = adresses_MPS_load
            devicenumbers = devices_of_type_MPS_load

        End If
        '*****************************************************************************************************
        If device_type = "FOR STATUS" Then
            ' Only the count is set here, and adresses keeps the caller's value.
            devicenumbers = number_all_0C_devices
        End If
' Every failed exchange jumps here, so a COM port opened above is closed on the error path as well
' as the success path. Anything placed between this label and the close also runs on errors.
' Anything placed above the label is skipped on errors, which leaves devicenumbers and adresses
' holding whatever the caller passed in.
Error_code_received:
        ' Same test as at the open, so the close is paired with interface_open_comport and the USB
        ' path skips both.
        If port <> "USB" Then
            interface_close_comport(handlenumber)
        End If
        ' 0 means the type selection above ran to the end, and 1 means a failed exchange jumped
        ' past it.
        Return error_code
    End Function
    ''' <summary>
    ''' Appends one line per configured slot to report_text, in the order MPPT, MPS LOAD, MPS
    ''' CHARGER. Each line starts with a line feed. report_text is only extended, never cleared, so
    ''' the caller decides what it starts with. Returns False if any configured slot is missing from
    ''' its list and True otherwise. It also returns True when no slot is configured.
    ''' </summary>
    Public Function compare_devices_found(ByVal adress_software As DEVICE_ADRESSES, ByVal mppt_number As Integer, ByVal mppt_adresses As Integer(), ByVal mps_charger_number As Integer, ByVal mps_charger_adresses As Integer(), ByVal mps_load_number As Integer, ByVal mps_load_adresses As Integer(), ByRef report_text As String) As Boolean
        Dim adresses_check As DEVICE_ADRESSES
        ' Starts True and is only ever set to False, so once a slot is missing, no later found
        ' slot can turn the result back.
        Dim everything_found As Boolean = True
        '***************************************************************************
        If adress_software.adress_mppt_00 <> 999 Then
            ' The slot label is appended before the lookup and the found text after it, so each
            ' configured slot makes one line such as "MPPT 00  -- > found ", with two spaces where
            ' label and suffix meet.
            report_text = report_text & vbLf & "MPPT 00 "

            ' MPPT slot n is looked up as bus address 16 + n, so slot 00 checks 16 and slot 15
            ' checks 31. Only mppt_adresses is searched.
            If check_devices(16, mppt_number, mppt_adresses) Then
                ' The first slot of each group writes " -- > " with a space inside the arrow,
                ' while the other slots write " --> ", so text matching on the report has to
                ' accept both forms.
                report_text = report_text & " -- > found "

            Else
                ' Only the first mppt_number entries of mppt_adresses count. An address stored
                ' beyond that count is reported as not found even though it is in the array.
                report_text = report_text & " -- > not found "
                ' One missing slot makes the result False, but checking continues so that every
                ' configured slot still gets its report line.
                everything_found = False
            End If
        End If
        ' Only this field's comparison with 999 matters. The number searched is the fixed 17, not
        ' the field's value, so a field holding 5 and one holding 17 produce the same line.
        If adress_software.adress_mppt_01 <> 999 Then
            report_text = report_text & vbLf & "MPPT 01 "

            ' For example, with mppt_number 2 and mppt_adresses starting 17, 23, this lookup finds
            ' 17 at index 0 and the slot is reported found.
            If check_devices(17, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        ' Slot fields are tested independently, so configured slots need not be consecutive. With
        ' 00 and 02 set and 01 at 999, lines are written for 00 and 02 only.
        If adress_software.adress_mppt_02 <> 999 Then
            report_text = report_text & vbLf & "MPPT 02 "

            ' Looks up 18. With the list starting 17, 23 and mppt_number 2, the search passes both
            ' entries and the slot is reported not found.
            If check_devices(18, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_03 <> 999 Then
            report_text = report_text & vbLf & "MPPT 03 "

            ' Each lookup scans the list from index 0 again, so a group costs at most 16 times its
            ' device count in comparisons.
            If check_devices(19, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mppt_04 <> 999 Then
            report_text = report_text & vbLf & "MPPT 04 "

            If check_devices(20, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_05 <> 999 Then
            report_text = report_text & vbLf & "MPPT 05 "

            ' With mppt_number 0, every configured MPPT slot, this one included, is reported not
            ' found, because check_devices returns False without reading the array.
            If check_devices(21, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_06 <> 999 Then
            report_text = report_text & vbLf & "MPPT 06 "

            If check_devices(22, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mppt_07 <> 999 Then
            report_text = report_text & vbLf & "MPPT 07 "

            ' MPPT 07 checks 23. With mppt_adresses 17, 23 and mppt_number 2, it is found at index
            ' 1.
            If check_devices(23, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_08 <> 999 Then
            report_text = report_text & vbLf & "MPPT 08 "

            If check_devices(24, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_09 <> 999 Then
            report_text = report_text & vbLf & "MPPT 09 "

            ' Labels and addresses step together in decimal, so 09 checks 25 and the next slot,
            ' 10, checks 26.
            If check_devices(25, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mppt_10 <> 999 Then
            report_text = report_text & vbLf & "MPPT 10 "

            If check_devices(26, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_11 <> 999 Then
            report_text = report_text & vbLf & "MPPT 11 "

            If check_devices(27, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_12 <> 999 Then
            report_text = report_text & vbLf & "MPPT 12 "

            If check_devices(28, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_13 <> 999 Then
            report_text = report_text & vbLf & "MPPT 13 "

            If check_devices(29, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_14 <> 999 Then
            report_text = report_text & vbLf & "MPPT 14 "

            If check_devices(30, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mppt_15 <> 999 Then
            report_text = report_text & vbLf & "MPPT 15 "

            ' MPPT 15 checks 31, the top of the 16 to 31 range. The next address, 32, begins the
            ' load group.
            If check_devices(31, mppt_number, mppt_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                ' After this slot the MPPT group is done, and a False set anywhere in it stays
                ' through the load and charger groups.
                everything_found = False
            End If
        End If
        '*****************************************************************************************
        If adress_software.adress_mps_load_00 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 00 "

            ' Load slots use the fixed bus addresses 32 to 47 for slots 00 to 15, so LOAD 09 is
            ' looked up as 41. They are searched only in the load list, so an address reported in
            ' the MPPT or charger list does not count here.
            If check_devices(32, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " -- > found "

            Else
                report_text = report_text & " -- > not found "
                ' All groups share one flag, so a single missing load slot makes the whole result
                ' False even when every MPPT slot was found.
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_01 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 01 "

            ' Load slot 01 looks up 33, that is 32 + 1, and searches only the first
            ' mps_load_number entries of mps_load_adresses.
            If check_devices(33, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_02 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 02 "

            If check_devices(34, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_03 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 03 "

            If check_devices(35, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mps_load_04 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 04 "

            ' For load slots the address is 32 plus the slot number, so 04 gives 36.
            If check_devices(36, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_05 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 05 "

            If check_devices(37, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_06 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 06 "

            If check_devices(38, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mps_load_07 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 07 "

            ' LOAD 07 checks 39. With mps_load_number 1 and a list starting 39, this slot is found
            ' and every other configured load slot is not.
            If check_devices(39, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_08 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 08 "

            If check_devices(40, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_09 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 09 "

            If check_devices(41, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mps_load_10 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 10 "

            If check_devices(42, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_11 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 11 "

            If check_devices(43, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_12 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 12 "

            If check_devices(44, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mps_load_13 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 13 "

            If check_devices(45, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_14 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 14 "

            If check_devices(46, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_load_15 <> 999 Then
            report_text = report_text & vbLf & "MPS LOAD 15 "

            ' LOAD 15 checks 47, the top of the load range.
            If check_devices(47, mps_load_number, mps_load_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        '********************************************************************************************************************************
        If adress_software.adress_mps_charger_00 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 00 "

            ' Charger slots use the fixed bus addresses 64 to 79 for slots 00 to 15, so CHARGER 12
            ' is looked up as 76. No slot in this function checks addresses 48 to 63.
            If check_devices(64, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " -- > found "

            Else
                report_text = report_text & " -- > not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_01 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 01 "

            ' CHARGER 01 checks 65, that is 64 plus the slot number.
            If check_devices(65, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_02 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 02 "

            If check_devices(66, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_03 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 03 "

            If check_devices(67, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mps_charger_04 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 04 "

            ' Charger lookups search only mps_charger_adresses, with mps_charger_number as the
            ' bound.
            If check_devices(68, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_05 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 05 "

            If check_devices(69, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_06 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 06 "

            If check_devices(70, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mps_charger_07 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 07 "

            If check_devices(71, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_08 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 08 "

            If check_devices(72, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_09 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 09 "

            ' CHARGER 09 checks 73. With mps_charger_number 1 and a list starting 73 it is found,
            ' and each other configured charger slot is reported not found.
            If check_devices(73, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mps_charger_10 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 10 "

            If check_devices(74, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_11 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 11 "

            If check_devices(75, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_12 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 12 "

            If check_devices(76, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If

        If adress_software.adress_mps_charger_13 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 13 "

            If check_devices(77, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        If adress_software.adress_mps_charger_14 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 14 "

            If check_devices(78, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        ' Last slot of the last group. After it, report_text has gained one line per field that is
        ' not 999, in field order within each group, and groups in the order MPPT, load, charger.
        If adress_software.adress_mps_charger_15 <> 999 Then
            report_text = report_text & vbLf & "MPS CHARGER 15 "

            ' CHARGER 15 checks 79, the highest address any slot in this function looks up.
            If check_devices(79, mps_charger_number, mps_charger_adresses) Then
                report_text = report_text & " --> found "
            Else
                report_text = report_text & " --> not found "
                everything_found = False
            End If
        End If
        '********************************************************************************************************************************
        '*****************************************************************************************************
        Return everything_found
    End Function

    ''' <summary>
    ''' Linear search of the first devices_found_hardware entries of adresses_found_hardware for
    ''' software_adress. this_address starts at 0, the default for an Integer. A count of 0 returns
    ''' False without reading the array. The loop ends only on a match or when the index equals the
    ''' count, so the count must lie between 0 and the array length.
    ''' </summary>
    Public Function check_devices(ByVal software_adress As Integer, ByVal devices_found_hardware As Integer, ByVal adresses_found_hardware As Integer()) As Boolean
        Dim this_address As Integer
        ' Stays False unless the loop finds a match, so a search that runs through the whole count
        ' returns False.
        Dim software_equals_hardware_device As Boolean = False
        ' The test uses <> rather than <, so the loop stops exactly when the index reaches the
        ' count. Example: with count 2 and list 18, 21, searching 21 reads index 0 (18), then
        ' index 1 (21), and returns True. Searching 19 reads both, the index becomes 2, equal to
        ' the count, and the result is False.
        While devices_found_hardware <> this_address
            ' Leaves at the first match, so duplicate entries in the list change nothing.
            If adresses_found_hardware(this_address) = software_adress Then software_equals_hardware_device = True : GoTo 1000
            ' Advances one entry per pass, so each entry before the match is read exactly once.
            this_address = this_address + 1
        End While

1000:
        ' Reached both by the jump on a match and by the loop ending, so the flag is the single
        ' result of either path.
        Return software_equals_hardware_device
    End Function
    ''' <summary>
    ''' Copies 576 bytes, input_0C_bytes(1) to input_0C_bytes(576), into block number stelle of
    ''' output_0C_bytes, starting at index 1 + stelle * 576. For stelle 2 this writes output(1153)
    ''' to output(1728). Index 0 of both arrays is neither read nor written. input needs at least
    ''' 577 entries, and output needs at least 577 + stelle * 576. The caller's output array is
    ''' changed in place, element by element. No value is returned, so a call used as a value yields
    ''' Nothing.
    ''' </summary>
    Public Function schreibe_0C_bytes_an_richtige_Stelle(ByVal stelle As Integer, ByVal input_0C_bytes() As Byte, ByRef output_0C_bytes() As Byte)
        ' Offset within the block, from 0 to 575.
        Dim x As Integer

        ' Blocks for consecutive stelle values follow each other with no gap or overlap. Stelle 0
        ' fills 1 to 576, and stelle 1 fills 577 to 1152.
        For x = 0 To 575
            ' Only the output index depends on stelle, and the input index is 1 + x for every
            ' block. Copying one unchanged input with stelle 0 and then stelle 1 therefore writes
            ' identical copies to 1 to 576 and 577 to 1152. A negative stelle gives a negative
            ' index and throws IndexOutOfRangeException on the first write.
            output_0C_bytes(1 + x + stelle * 576) = input_0C_bytes(1 + x)
        Next

    End Function
    ''' <summary>
    ''' Appends the same 35 Color values, in the same order, to each of the 30 boxes, so an index
    ''' selects the same colour in every box. Items are added, never cleared, so a second call
    ''' leaves 70 entries per box. The items are Color structures, so each box shows Color.ToString
    ''' text and SelectedItem must be cast back to Color.
    ''' </summary>
    Public Function Farben_in_ComboBox(ByRef box01 As ComboBox, ByRef box02 As ComboBox, ByRef box03 As ComboBox, ByRef box04 As ComboBox, ByRef box05 As ComboBox, ByRef box06 As ComboBox, ByRef box07 As ComboBox, ByRef box08 As ComboBox, _
                                           ByRef box09 As ComboBox, ByRef box10 As ComboBox, ByRef box11 As ComboBox, ByRef box12 As ComboBox, ByRef box13 As ComboBox, ByRef box14 As ComboBox, ByRef box15 As ComboBox, ByRef box16 As ComboBox, _
                                           ByRef box17 As ComboBox, ByRef box18 As ComboBox, ByRef box19 As ComboBox, ByRef box20 As ComboBox, ByRef box21 As ComboBox, ByRef box22 As ComboBox, ByRef box23 As ComboBox, ByRef box24 As ComboBox, _
                                           ByRef box25 As ComboBox, ByRef box26 As ComboBox, ByRef box27 As ComboBox, ByRef box28 As ComboBox, ByRef box29 As ComboBox, ByRef box30 As ComboBox)
        ' This order defines each colour's index. Every box repeats it, and changing it in one box
        ' alone breaks the shared-index rule.
        box01.Items.Add(Color.Red)
        box01.Items.Add(Color.Blue)
        ' Lookups with Items.IndexOf need the named Color. A Color built with Color.FromArgb from
        ' the same ARGB value as Color.Red does not equal Color.Red, so it finds no entry.
        box01.Items.Add(Color.Brown)
        box01.Items.Add(Color.Gold)
        box01.Items.Add(Color.Goldenrod)
        box01.Items.Add(Color.MediumPurple)
        box01.Items.Add(Color.Purple)
        box01.Items.Add(Color.Fuchsia)
        box01.Items.Add(Color.Violet)
        box01.Items.Add(Color.GreenYellow)
        box01.Items.Add(Color.Green)
        box01.Items.Add(Color.Aquamarine)
        box01.Items.Add(Color.AliceBlue)
        box01.Items.Add(Color.Honeydew)
        box01.Items.Add(Color.HotPink)
        box01.Items.Add(Color.DarkRed)
        box01.Items.Add(Color.OrangeRed)
        ' Black sits at index 17, so SelectedIndex 17 in any of the boxes means Color.Black.
        box01.Items.Add(Color.Black)
        box01.Items.Add(Color.Gray)
        box01.Items.Add(Color.LightCyan)
        box01.Items.Add(Color.Cyan)
        box01.Items.Add(Color.LightBlue)
        box01.Items.Add(Color.Azure)
        box01.Items.Add(Color.Chocolate)
        box01.Items.Add(Color.Coral)
        box01.Items.Add(Color.MediumSeaGreen)
        box01.Items.Add(Color.BurlyWood)
        box01.Items.Add(Color.MediumTurquoise)
        box01.Items.Add(Color.Crimson)
        box01.Items.Add(Color.MintCream)
        box01.Items.Add(Color.DeepPink)
        ' Orange is index 31, the last entry before the repeated Brown.
        box01.Items.Add(Color.Orange)
        ' Brown is added a second time here, at index 32 as well as index 2. Each box therefore
        ' lists 35 entries but 34 distinct colours, and Items.IndexOf(Color.Brown) gives 2 for
        ' both.
        box01.Items.Add(Color.Brown)
        box01.Items.Add(Color.Peru)
        ' SandyBrown at index 34 is the last entry, so one call leaves Items.Count at 35 in a box
        ' that started empty.
        box01.Items.Add(Color.SandyBrown)

        ' box02 repeats box01's sequence from Red at index 0, and every later block does the same,
        ' so the index examples above hold for all 30 boxes as long as no box has Sorted set to
        ' True. A sorted box places items by their text and not in this order.
        box02.Items.Add(Color.Red)
        box02.Items.Add(Color.Blue)
        box02.Items.Add(Color.Brown)
        box02.Items.Add(Color.Gold)
        box02.Items.Add(Color.Goldenrod)
        box02.Items.Add(Color.MediumPurple)
        box02.Items.Add(Color.Purple)
        box02.Items.Add(Color.Fuchsia)
        box02.Items.Add(Color.Violet)
        box02.Items.Add(Color.GreenYellow)
        box02.Items.Add(Color.Green)
        box02.Items.Add(Color.Aquamarine)
        box02.Items.Add(Color.AliceBlue)
        box02.Items.Add(Color.Honeydew)
        box02.Items.Add(Color.HotPink)
        box02.Items.Add(Color.DarkRed)
        box02.Items.Add(Color.OrangeRed)
        box02.Items.Add(Color.Black)
        box02.Items.Add(Color.Gray)
        box02.Items.Add(Color.LightCyan)
        box02.Items.Add(Color.Cyan)
        box02.Items.Add(Color.LightBlue)
        box02.Items.Add(Color.Azure)
        box02.Items.Add(Color.Chocolate)
        box02.Items.Add(Color.Coral)
        box02.Items.Add(Color.MediumSeaGreen)
        box02.Items.Add(Color.BurlyWood)
        box02.Items.Add(Color.MediumTurquoise)
        box02.Items.Add(Color.Crimson)
        box02.Items.Add(Color.MintCream)
        box02.Items.Add(Color.DeepPink)
        box02.Items.Add(Color.Orange)
        box02.Items.Add(Color.Brown)
        box02.Items.Add(Color.Peru)
        box02.Items.Add(Color.SandyBrown)

        ' The same ComboBox passed as two of the arguments gets the list twice, 70 entries from
        ' one call.
        box03.Items.Add(Color.Red)
        box03.Items.Add(Color.Blue)
        box03.Items.Add(Color.Brown)
        box03.Items.Add(Color.Gold)
        box03.Items.Add(Color.Goldenrod)
        box03.Items.Add(Color.MediumPurple)
        box03.Items.Add(Color.Purple)
        box03.Items.Add(Color.Fuchsia)
        box03.Items.Add(Color.Violet)
        box03.Items.Add(Color.GreenYellow)
        box03.Items.Add(Color.Green)
        box03.Items.Add(Color.Aquamarine)
        box03.Items.Add(Color.AliceBlue)
        box03.Items.Add(Color.Honeydew)
        box03.Items.Add(Color.HotPink)
        box03.Items.Add(Color.DarkRed)
        box03.Items.Add(Color.OrangeRed)
        box03.Items.Add(Color.Black)
        box03.Items.Add(Color.Gray)
        box03.Items.Add(Color.LightCyan)
        box03.Items.Add(Color.Cyan)
        box03.Items.Add(Color.LightBlue)
        box03.Items.Add(Color.Azure)
        box03.Items.Add(Color.Chocolate)
        box03.Items.Add(Color.Coral)
        box03.Items.Add(Color.MediumSeaGreen)
        box03.Items.Add(Color.BurlyWood)
        box03.Items.Add(Color.MediumTurquoise)
        box03.Items.Add(Color.Crimson)
        box03.Items.Add(Color.MintCream)
        box03.Items.Add(Color.DeepPink)
        box03.Items.Add(Color.Orange)
        box03.Items.Add(Color.Brown)
        box03.Items.Add(Color.Peru)
        box03.Items.Add(Color.SandyBrown)

        box04.Items.Add(Color.Red)
        box04.Items.Add(Color.Blue)
        box04.Items.Add(Color.Brown)
        box04.Items.Add(Color.Gold)
        box04.Items.Add(Color.Goldenrod)
        box04.Items.Add(Color.MediumPurple)
        box04.Items.Add(Color.Purple)
        box04.Items.Add(Color.Fuchsia)
        box04.Items.Add(Color.Violet)
        box04.Items.Add(Color.GreenYellow)
        box04.Items.Add(Color.Green)
        box04.Items.Add(Color.Aquamarine)
        box04.Items.Add(Color.AliceBlue)
        box04.Items.Add(Color.Honeydew)
        box04.Items.Add(Color.HotPink)
        box04.Items.Add(Color.DarkRed)
        box04.Items.Add(Color.OrangeRed)
        box04.Items.Add(Color.Black)
        box04.Items.Add(Color.Gray)
        box04.Items.Add(Color.LightCyan)
        box04.Items.Add(Color.Cyan)
        box04.Items.Add(Color.LightBlue)
        box04.Items.Add(Color.Azure)
        box04.Items.Add(Color.Chocolate)
        box04.Items.Add(Color.Coral)
        box04.Items.Add(Color.MediumSeaGreen)
        box04.Items.Add(Color.BurlyWood)
        box04.Items.Add(Color.MediumTurquoise)
        box04.Items.Add(Color.Crimson)
        box04.Items.Add(Color.MintCream)
        box04.Items.Add(Color.DeepPink)
        box04.Items.Add(Color.Orange)
        box04.Items.Add(Color.Brown)
        box04.Items.Add(Color.Peru)
        box04.Items.Add(Color.SandyBrown)

        box05.Items.Add(Color.Red)
        box05.Items.Add(Color.Blue)
        box05.Items.Add(Color.Brown)
        box05.Items.Add(Color.Gold)
        box05.Items.Add(Color.Goldenrod)
        box05.Items.Add(Color.MediumPurple)
        box05.Items.Add(Color.Purple)
        box05.Items.Add(Color.Fuchsia)
        box05.Items.Add(Color.Violet)
        box05.Items.Add(Color.GreenYellow)
        box05.Items.Add(Color.Green)
        box05.Items.Add(Color.Aquamarine)
        box05.Items.Add(Color.AliceBlue)
        box05.Items.Add(Color.Honeydew)
        box05.Items.Add(Color.HotPink)
        box05.Items.Add(Color.DarkRed)
        box05.Items.Add(Color.OrangeRed)
        box05.Items.Add(Color.Black)
        box05.Items.Add(Color.Gray)
        box05.Items.Add(Color.LightCyan)
        box05.Items.Add(Color.Cyan)
        box05.Items.Add(Color.LightBlue)
        box05.Items.Add(Color.Azure)
        box05.Items.Add(Color.Chocolate)
        box05.Items.Add(Color.Coral)
        box05.Items.Add(Color.MediumSeaGreen)
        box05.Items.Add(Color.BurlyWood)
        box05.Items.Add(Color.MediumTurquoise)
        box05.Items.Add(Color.Crimson)
        box05.Items.Add(Color.MintCream)
        box05.Items.Add(Color.DeepPink)
        box05.Items.Add(Color.Orange)
        box05.Items.Add(Color.Brown)
        box05.Items.Add(Color.Peru)
        box05.Items.Add(Color.SandyBrown)

        box06.Items.Add(Color.Red)
        box06.Items.Add(Color.Blue)
        box06.Items.Add(Color.Brown)
        box06.Items.Add(Color.Gold)
        box06.Items.Add(Color.Goldenrod)
        box06.Items.Add(Color.MediumPurple)
        box06.Items.Add(Color.Purple)
        box06.Items.Add(Color.Fuchsia)
        box06.Items.Add(Color.Violet)
        box06.Items.Add(Color.GreenYellow)
        box06.Items.Add(Color.Green)
        box06.Items.Add(Color.Aquamarine)
        box06.Items.Add(Color.AliceBlue)
        box06.Items.Add(Color.Honeydew)
        box06.Items.Add(Color.HotPink)
        box06.Items.Add(Color.DarkRed)
        box06.Items.Add(Color.OrangeRed)
        box06.Items.Add(Color.Black)
        box06.Items.Add(Color.Gray)
        box06.Items.Add(Color.LightCyan)
        box06.Items.Add(Color.Cyan)
        box06.Items.Add(Color.LightBlue)
        box06.Items.Add(Color.Azure)
        box06.Items.Add(Color.Chocolate)
        box06.Items.Add(Color.Coral)
        box06.Items.Add(Color.MediumSeaGreen)
        box06.Items.Add(Color.BurlyWood)
        box06.Items.Add(Color.MediumTurquoise)
        box06.Items.Add(Color.Crimson)
        box06.Items.Add(Color.MintCream)
        box06.Items.Add(Color.DeepPink)
        box06.Items.Add(Color.Orange)
        box06.Items.Add(Color.Brown)
        box06.Items.Add(Color.Peru)
        box06.Items.Add(Color.SandyBrown)

        box07.Items.Add(Color.Red)
        box07.Items.Add(Color.Blue)
        box07.Items.Add(Color.Brown)
        box07.Items.Add(Color.Gold)
        box07.Items.Add(Color.Goldenrod)
        box07.Items.Add(Color.MediumPurple)
        box07.Items.Add(Color.Purple)
        box07.Items.Add(Color.Fuchsia)
        box07.Items.Add(Color.Violet)
        box07.Items.Add(Color.GreenYellow)
        box07.Items.Add(Color.Green)
        box07.Items.Add(Color.Aquamarine)
        box07.Items.Add(Color.AliceBlue)
        box07.Items.Add(Color.Honeydew)
        box07.Items.Add(Color.HotPink)
        box07.Items.Add(Color.DarkRed)
        box07.Items.Add(Color.OrangeRed)
        box07.Items.Add(Color.Black)
        box07.Items.Add(Color.Gray)
        box07.Items.Add(Color.LightCyan)
        box07.Items.Add(Color.Cyan)
        box07.Items.Add(Color.LightBlue)
        box07.Items.Add(Color.Azure)
        box07.Items.Add(Color.Chocolate)
        box07.Items.Add(Color.Coral)
        box07.Items.Add(Color.MediumSeaGreen)
        box07.Items.Add(Color.BurlyWood)
        box07.Items.Add(Color.MediumTurquoise)
        box07.Items.Add(Color.Crimson)
        box07.Items.Add(Color.MintCream)
        box07.Items.Add(Color.DeepPink)
        box07.Items.Add(Color.Orange)
        box07.Items.Add(Color.Brown)
        box07.Items.Add(Color.Peru)
        box07.Items.Add(Color.SandyBrown)

        box08.Items.Add(Color.Red)
        box08.Items.Add(Color.Blue)
        box08.Items.Add(Color.Brown)
        box08.Items.Add(Color.Gold)
        box08.Items.Add(Color.Goldenrod)
        box08.Items.Add(Color.MediumPurple)
        box08.Items.Add(Color.Purple)
        box08.Items.Add(Color.Fuchsia)
        box08.Items.Add(Color.Violet)
        box08.Items.Add(Color.GreenYellow)
        box08.Items.Add(Color.Green)
        box08.Items.Add(Color.Aquamarine)
        box08.Items.Add(Color.AliceBlue)
        box08.Items.Add(Color.Honeydew)
        box08.Items.Add(Color.HotPink)
        box08.Items.Add(Color.DarkRed)
        box08.Items.Add(Color.OrangeRed)
        box08.Items.Add(Color.Black)
        box08.Items.Add(Color.Gray)
        box08.Items.Add(Color.LightCyan)
        box08.Items.Add(Color.Cyan)
        box08.Items.Add(Color.LightBlue)
        box08.Items.Add(Color.Azure)
        box08.Items.Add(Color.Chocolate)
        box08.Items.Add(Color.Coral)
        box08.Items.Add(Color.MediumSeaGreen)
        box08.Items.Add(Color.BurlyWood)
        box08.Items.Add(Color.MediumTurquoise)
        box08.Items.Add(Color.Crimson)
        box08.Items.Add(Color.MintCream)
        box08.Items.Add(Color.DeepPink)
        box08.Items.Add(Color.Orange)
        box08.Items.Add(Color.Brown)
        box08.Items.Add(Color.Peru)
        box08.Items.Add(Color.SandyBrown)

        box09.Items.Add(Color.Red)
        box09.Items.Add(Color.Blue)
        box09.Items.Add(Color.Brown)
        box09.Items.Add(Color.Gold)
        box09.Items.Add(Color.Goldenrod)
        box09.Items.Add(Color.MediumPurple)
        box09.Items.Add(Color.Purple)
        box09.Items.Add(Color.Fuchsia)
        box09.Items.Add(Color.Violet)
        box09.Items.Add(Color.GreenYellow)
        box09.Items.Add(Color.Green)
        box09.Items.Add(Color.Aquamarine)
        box09.Items.Add(Color.AliceBlue)
        box09.Items.Add(Color.Honeydew)
        box09.Items.Add(Color.HotPink)
        box09.Items.Add(Color.DarkRed)
        box09.Items.Add(Color.OrangeRed)
        box09.Items.Add(Color.Black)
        box09.Items.Add(Color.Gray)
        box09.Items.Add(Color.LightCyan)
        box09.Items.Add(Color.Cyan)
        box09.Items.Add(Color.LightBlue)
        box09.Items.Add(Color.Azure)
        box09.Items.Add(Color.Chocolate)
        box09.Items.Add(Color.Coral)
        box09.Items.Add(Color.MediumSeaGreen)
        box09.Items.Add(Color.BurlyWood)
        box09.Items.Add(Color.MediumTurquoise)
        box09.Items.Add(Color.Crimson)
        box09.Items.Add(Color.MintCream)
        box09.Items.Add(Color.DeepPink)
        box09.Items.Add(Color.Orange)
        box09.Items.Add(Color.Brown)
        box09.Items.Add(Color.Peru)
        box09.Items.Add(Color.SandyBrown)

        box10.Items.Add(Color.Red)
        box10.Items.Add(Color.Blue)
        box10.Items.Add(Color.Brown)
        box10.Items.Add(Color.Gold)
        box10.Items.Add(Color.Goldenrod)
        box10.Items.Add(Color.MediumPurple)
        box10.Items.Add(Color.Purple)
        box10.Items.Add(Color.Fuchsia)
        box10.Items.Add(Color.Violet)
        box10.Items.Add(Color.GreenYellow)
        box10.Items.Add(Color.Green)
        box10.Items.Add(Color.Aquamarine)
        box10.Items.Add(Color.AliceBlue)
        box10.Items.Add(Color.Honeydew)
        box10.Items.Add(Color.HotPink)
        box10.Items.Add(Color.DarkRed)
        box10.Items.Add(Color.OrangeRed)
        box10.Items.Add(Color.Black)
        box10.Items.Add(Color.Gray)
        box10.Items.Add(Color.LightCyan)
        box10.Items.Add(Color.Cyan)
        box10.Items.Add(Color.LightBlue)
        box10.Items.Add(Color.Azure)
        box10.Items.Add(Color.Chocolate)
        box10.Items.Add(Color.Coral)
        box10.Items.Add(Color.MediumSeaGreen)
        box10.Items.Add(Color.BurlyWood)
        box10.Items.Add(Color.MediumTurquoise)
        box10.Items.Add(Color.Crimson)
        box10.Items.Add(Color.MintCream)
        box10.Items.Add(Color.DeepPink)
        box10.Items.Add(Color.Orange)
        box10.Items.Add(Color.Brown)
        box10.Items.Add(Color.Peru)
        box10.Items.Add(Color.SandyBrown)

        box11.Items.Add(Color.Red)
        box11.Items.Add(Color.Blue)
        box11.Items.Add(Color.Brown)
        box11.Items.Add(Color.Gold)
        box11.Items.Add(Color.Goldenrod)

        box11.Items.Add(Color.MediumPurple)
        box11.Items.Add(Color.Purple)
        box11.Items.Add(Color.Fuchsia)
        box11.Items.Add(Color.Violet)
        box11.Items.Add(Color.GreenYellow)
        box11.Items.Add(Color.Green)
        box11.Items.Add(Color.Aquamarine)
        box11.Items.Add(Color.AliceBlue)
        box11.Items.Add(Color.Honeydew)
        box11.Items.Add(Color.HotPink)
        box11.Items.Add(Color.DarkRed)
        box11.Items.Add(Color.OrangeRed)
        box11.Items.Add(Color.Black)
        box11.Items.Add(Color.Gray)
        box11.Items.Add(Color.LightCyan)
        box11.Items.Add(Color.Cyan)
        box11.Items.Add(Color.LightBlue)
        box11.Items.Add(Color.Azure)
        box11.Items.Add(Color.Chocolate)
        box11.Items.Add(Color.Coral)
        box11.Items.Add(Color.MediumSeaGreen)
        box11.Items.Add(Color.BurlyWood)
        box11.Items.Add(Color.MediumTurquoise)
        box11.Items.Add(Color.Crimson)
        box11.Items.Add(Color.MintCream)
        box11.Items.Add(Color.DeepPink)
        box11.Items.Add(Color.Orange)
        box11.Items.Add(Color.Brown)
        box11.Items.Add(Color.Peru)
        box11.Items.Add(Color.SandyBrown)

        box12.Items.Add(Color.Red)
        box12.Items.Add(Color.Blue)
        box12.Items.Add(Color.Brown)
        box12.Items.Add(Color.Gold)
        box12.Items.Add(Color.Goldenrod)
        box12.Items.Add(Color.MediumPurple)
        box12.Items.Add(Color.Purple)
        box12.Items.Add(Color.Fuchsia)
        box12.Items.Add(Color.Violet)
        box12.Items.Add(Color.GreenYellow)
        box12.Items.Add(Color.Green)
        box12.Items.Add(Color.Aquamarine)
        box12.Items.Add(Color.AliceBlue)
        box12.Items.Add(Color.Honeydew)
        box12.Items.Add(Color.HotPink)
        box12.Items.Add(Color.DarkRed)
        box12.Items.Add(Color.OrangeRed)
        box12.Items.Add(Color.Black)
        box12.Items.Add(Color.Gray)
        box12.Items.Add(Color.LightCyan)
        box12.Items.Add(Color.Cyan)
        box12.Items.Add(Color.LightBlue)
        box12.Items.Add(Color.Azure)
        box12.Items.Add(Color.Chocolate)
        box12.Items.Add(Color.Coral)
        box12.Items.Add(Color.MediumSeaGreen)
        box12.Items.Add(Color.BurlyWood)
        box12.Items.Add(Color.MediumTurquoise)
        box12.Items.Add(Color.Crimson)
        box12.Items.Add(Color.MintCream)
        box12.Items.Add(Color.DeepPink)
        box12.Items.Add(Color.Orange)
        box12.Items.Add(Color.Brown)
        box12.Items.Add(Color.Peru)
        box12.Items.Add(Color.SandyBrown)

        box13.Items.Add(Color.Red)
        box13.Items.Add(Color.Blue)
        box13.Items.Add(Color.Brown)
        box13.Items.Add(Color.Gold)
        box13.Items.Add(Color.Goldenrod)
        box13.Items.Add(Color.MediumPurple)
        box13.Items.Add(Color.Purple)
        box13.Items.Add(Color.Fuchsia)
        box13.Items.Add(Color.Violet)
        box13.Items.Add(Color.GreenYellow)
        box13.Items.Add(Color.Green)
        box13.Items.Add(Color.Aquamarine)
        box13.Items.Add(Color.AliceBlue)
        box13.Items.Add(Color.Honeydew)
        box13.Items.Add(Color.HotPink)
        box13.Items.Add(Color.DarkRed)
        box13.Items.Add(Color.OrangeRed)
        box13.Items.Add(Color.Black)
        box13.Items.Add(Color.Gray)
        box13.Items.Add(Color.LightCyan)
        box13.Items.Add(Color.Cyan)
        box13.Items.Add(Color.LightBlue)
        box13.Items.Add(Color.Azure)
        box13.Items.Add(Color.Chocolate)
        box13.Items.Add(Color.Coral)
        box13.Items.Add(Color.MediumSeaGreen)
        box13.Items.Add(Color.BurlyWood)
        box13.Items.Add(Color.MediumTurquoise)
        box13.Items.Add(Color.Crimson)
        box13.Items.Add(Color.MintCream)
        box13.Items.Add(Color.DeepPink)
        box13.Items.Add(Color.Orange)
        box13.Items.Add(Color.Brown)
        box13.Items.Add(Color.Peru)
        box13.Items.Add(Color.SandyBrown)

        box14.Items.Add(Color.Red)
        box14.Items.Add(Color.Blue)
        box14.Items.Add(Color.Brown)
        box14.Items.Add(Color.Gold)
        box14.Items.Add(Color.Goldenrod)
        box14.Items.Add(Color.MediumPurple)
        box14.Items.Add(Color.Purple)
        box14.Items.Add(Color.Fuchsia)
        box14.Items.Add(Color.Violet)
        box14.Items.Add(Color.GreenYellow)
        box14.Items.Add(Color.Green)
        box14.Items.Add(Color.Aquamarine)
        box14.Items.Add(Color.AliceBlue)
        box14.Items.Add(Color.Honeydew)
        box14.Items.Add(Color.HotPink)
        box14.Items.Add(Color.DarkRed)
        box14.Items.Add(Color.OrangeRed)
        box14.Items.Add(Color.Black)
        box14.Items.Add(Color.Gray)
        box14.Items.Add(Color.LightCyan)
        box14.Items.Add(Color.Cyan)
        box14.Items.Add(Color.LightBlue)
        box14.Items.Add(Color.Azure)
        box14.Items.Add(Color.Chocolate)
        box14.Items.Add(Color.Coral)
        box14.Items.Add(Color.MediumSeaGreen)
        box14.Items.Add(Color.BurlyWood)
        box14.Items.Add(Color.MediumTurquoise)
        box14.Items.Add(Color.Crimson)
        box14.Items.Add(Color.MintCream)
        box14.Items.Add(Color.DeepPink)
        box14.Items.Add(Color.Orange)
        box14.Items.Add(Color.Brown)
        box14.Items.Add(Color.Peru)
        box14.Items.Add(Color.SandyBrown)

        box15.Items.Add(Color.Red)
        box15.Items.Add(Color.Blue)
        box15.Items.Add(Color.Brown)
        box15.Items.Add(Color.Gold)
        box15.Items.Add(Color.Goldenrod)
        box15.Items.Add(Color.MediumPurple)
        box15.Items.Add(Color.Purple)
        box15.Items.Add(Color.Fuchsia)
        box15.Items.Add(Color.Violet)
        box15.Items.Add(Color.GreenYellow)
        box15.Items.Add(Color.Green)
        box15.Items.Add(Color.Aquamarine)
        box15.Items.Add(Color.AliceBlue)
        box15.Items.Add(Color.Honeydew)
        box15.Items.Add(Color.HotPink)
        box15.Items.Add(Color.DarkRed)
        box15.Items.Add(Color.OrangeRed)
        box15.Items.Add(Color.Black)
        box15.Items.Add(Color.Gray)
        box15.Items.Add(Color.LightCyan)
        box15.Items.Add(Color.Cyan)
        box15.Items.Add(Color.LightBlue)
        box15.Items.Add(Color.Azure)
        box15.Items.Add(Color.Chocolate)
        box15.Items.Add(Color.Coral)
        box15.Items.Add(Color.MediumSeaGreen)
        box15.Items.Add(Color.BurlyWood)
        box15.Items.Add(Color.MediumTurquoise)
        box15.Items.Add(Color.Crimson)
        box15.Items.Add(Color.MintCream)
        box15.Items.Add(Color.DeepPink)
        box15.Items.Add(Color.Orange)
        box15.Items.Add(Color.Brown)
        box15.Items.Add(Color.Peru)
        box15.Items.Add(Color.SandyBrown)

        box16.Items.Add(Color.Red)
        box16.Items.Add(Color.Blue)
        box16.Items.Add(Color.Brown)
        box16.Items.Add(Color.Gold)
        box16.Items.Add(Color.Goldenrod)
        box16.Items.Add(Color.MediumPurple)
        box16.Items.Add(Color.Purple)
        box16.Items.Add(Color.Fuchsia)
        box16.Items.Add(Color.Violet)
        box16.Items.Add(Color.GreenYellow)
        box16.Items.Add(Color.Green)
        box16.Items.Add(Color.Aquamarine)
        box16.Items.Add(Color.AliceBlue)
        box16.Items.Add(Color.Honeydew)
        box16.Items.Add(Color.HotPink)
        box16.Items.Add(Color.DarkRed)
        box16.Items.Add(Color.OrangeRed)
        box16.Items.Add(Color.Black)
        box16.Items.Add(Color.Gray)
        box16.Items.Add(Color.LightCyan)
        box16.Items.Add(Color.Cyan)
        box16.Items.Add(Color.LightBlue)
        box16.Items.Add(Color.Azure)
        box16.Items.Add(Color.Chocolate)
        box16.Items.Add(Color.Coral)
        box16.Items.Add(Color.MediumSeaGreen)
        box16.Items.Add(Color.BurlyWood)
        box16.Items.Add(Color.MediumTurquoise)
        box16.Items.Add(Color.Crimson)
        box16.Items.Add(Color.MintCream)
        box16.Items.Add(Color.DeepPink)
        box16.Items.Add(Color.Orange)
        box16.Items.Add(Color.Brown)
        box16.Items.Add(Color.Peru)
        box16.Items.Add(Color.SandyBrown)
        box17.Items.Add(Color.Red)
        box17.Items.Add(Color.Blue)
        box17.Items.Add(Color.Brown)
        box17.Items.Add(Color.Gold)
        box17.Items.Add(Color.Goldenrod)
        box17.Items.Add(Color.MediumPurple)
        box17.Items.Add(Color.Purple)
        box17.Items.Add(Color.Fuchsia)
        box17.Items.Add(Color.Violet)
        box17.Items.Add(Color.GreenYellow)
        box17.Items.Add(Color.Green)
        box17.Items.Add(Color.Aquamarine)
        box17.Items.Add(Color.AliceBlue)
        box17.Items.Add(Color.Honeydew)
        box17.Items.Add(Color.HotPink)
        box17.Items.Add(Color.DarkRed)
        box17.Items.Add(Color.OrangeRed)
        box17.Items.Add(Color.Black)
        box17.Items.Add(Color.Gray)
        box17.Items.Add(Color.LightCyan)
        box17.Items.Add(Color.Cyan)
        box17.Items.Add(Color.LightBlue)
        box17.Items.Add(Color.Azure)
        box17.Items.Add(Color.Chocolate)
        box17.Items.Add(Color.Coral)
        box17.Items.Add(Color.MediumSeaGreen)
        box17.Items.Add(Color.BurlyWood)
        box17.Items.Add(Color.MediumTurquoise)
        box17.Items.Add(Color.Crimson)
        box17.Items.Add(Color.MintCream)
        box17.Items.Add(Color.DeepPink)
        box17.Items.Add(Color.Orange)
        box17.Items.Add(Color.Brown)
        box17.Items.Add(Color.Peru)
        box17.Items.Add(Color.SandyBrown)

        box18.Items.Add(Color.Red)
        box18.Items.Add(Color.Blue)
        box18.Items.Add(Color.Brown)
        box18.Items.Add(Color.Gold)
        box18.Items.Add(Color.Goldenrod)
        box18.Items.Add(Color.MediumPurple)
        box18.Items.Add(Color.Purple)
        box18.Items.Add(Color.Fuchsia)
        box18.Items.Add(Color.Violet)
        box18.Items.Add(Color.GreenYellow)
        box18.Items.Add(Color.Green)
        box18.Items.Add(Color.Aquamarine)
        box18.Items.Add(Color.AliceBlue)
        box18.Items.Add(Color.Honeydew)
        box18.Items.Add(Color.HotPink)
        box18.Items.Add(Color.DarkRed)
        box18.Items.Add(Color.OrangeRed)
        box18.Items.Add(Color.Black)
        box18.Items.Add(Color.Gray)
        box18.Items.Add(Color.LightCyan)
        box18.Items.Add(Color.Cyan)
        box18.Items.Add(Color.LightBlue)
        box18.Items.Add(Color.Azure)
        box18.Items.Add(Color.Chocolate)
        box18.Items.Add(Color.Coral)
        box18.Items.Add(Color.MediumSeaGreen)
        box18.Items.Add(Color.BurlyWood)
        box18.Items.Add(Color.MediumTurquoise)
        box18.Items.Add(Color.Crimson)
        box18.Items.Add(Color.MintCream)
        box18.Items.Add(Color.DeepPink)
        box18.Items.Add(Color.Orange)
        box18.Items.Add(Color.Brown)
        box18.Items.Add(Color.Peru)
        box18.Items.Add(Color.SandyBrown)

        box19.Items.Add(Color.Red)
        box19.Items.Add(Color.Blue)
        box19.Items.Add(Color.Brown)
        box19.Items.Add(Color.Gold)
        box19.Items.Add(Color.Goldenrod)
        box19.Items.Add(Color.MediumPurple)
        box19.Items.Add(Color.Purple)
        box19.Items.Add(Color.Fuchsia)
        box19.Items.Add(Color.Violet)
        box19.Items.Add(Color.GreenYellow)
        box19.Items.Add(Color.Green)
        box19.Items.Add(Color.Aquamarine)
        box19.Items.Add(Color.AliceBlue)
        box19.Items.Add(Color.Honeydew)
        box19.Items.Add(Color.HotPink)
        box19.Items.Add(Color.DarkRed)
        box19.Items.Add(Color.OrangeRed)
        box19.Items.Add(Color.Black)
        box19.Items.Add(Color.Gray)
        box19.Items.Add(Color.LightCyan)
        box19.Items.Add(Color.Cyan)
        box19.Items.Add(Color.LightBlue)
        box19.Items.Add(Color.Azure)
        box19.Items.Add(Color.Chocolate)
        box19.Items.Add(Color.Coral)
        box19.Items.Add(Color.MediumSeaGreen)
        box19.Items.Add(Color.BurlyWood)
        box19.Items.Add(Color.MediumTurquoise)
        box19.Items.Add(Color.Crimson)
        box19.Items.Add(Color.MintCream)
        box19.Items.Add(Color.DeepPink)
        box19.Items.Add(Color.Orange)
        box19.Items.Add(Color.Brown)
        box19.Items.Add(Color.Peru)
        box19.Items.Add(Color.SandyBrown)

        box20.Items.Add(Color.Red)
        box20.Items.Add(Color.Blue)
        box20.Items.Add(Color.Brown)
        box20.Items.Add(Color.Gold)
        box20.Items.Add(Color.Goldenrod)
        box20.Items.Add(Color.MediumPurple)
        box20.Items.Add(Color.Purple)
        box20.Items.Add(Color.Fuchsia)
        box20.Items.Add(Color.Violet)
        box20.Items.Add(Color.GreenYellow)
        box20.Items.Add(Color.Green)
        box20.Items.Add(Color.Aquamarine)
        box20.Items.Add(Color.AliceBlue)
        box20.Items.Add(Color.Honeydew)
        box20.Items.Add(Color.HotPink)
        box20.Items.Add(Color.DarkRed)
        box20.Items.Add(Color.OrangeRed)
        box20.Items.Add(Color.Black)
        box20.Items.Add(Color.Gray)
        box20.Items.Add(Color.LightCyan)
        box20.Items.Add(Color.Cyan)
        box20.Items.Add(Color.LightBlue)
        box20.Items.Add(Color.Azure)
        box20.Items.Add(Color.Chocolate)
        box20.Items.Add(Color.Coral)
        box20.Items.Add(Color.MediumSeaGreen)
        box20.Items.Add(Color.BurlyWood)
        box20.Items.Add(Color.MediumTurquoise)
        box20.Items.Add(Color.Crimson)
        box20.Items.Add(Color.MintCream)
        box20.Items.Add(Color.DeepPink)
        box20.Items.Add(Color.Orange)
        box20.Items.Add(Color.Brown)
        box20.Items.Add(Color.Peru)
        box20.Items.Add(Color.SandyBrown)

        box21.Items.Add(Color.Red)
        box21.Items.Add(Color.Blue)
        box21.Items.Add(Color.Brown)
        box21.Items.Add(Color.Gold)
        box21.Items.Add(Color.Goldenrod)
        box21.Items.Add(Color.MediumPurple)
        box21.Items.Add(Color.Purple)
        box21.Items.Add(Color.Fuchsia)
        box21.Items.Add(Color.Violet)
        box21.Items.Add(Color.GreenYellow)
        box21.Items.Add(Color.Green)
        box21.Items.Add(Color.Aquamarine)
        box21.Items.Add(Color.AliceBlue)
        box21.Items.Add(Color.Honeydew)
        box21.Items.Add(Color.HotPink)
        box21.Items.Add(Color.DarkRed)
        box21.Items.Add(Color.OrangeRed)
        box21.Items.Add(Color.Black)
        box21.Items.Add(Color.Gray)
        box21.Items.Add(Color.LightCyan)
        box21.Items.Add(Color.Cyan)
        box21.Items.Add(Color.LightBlue)
        box21.Items.Add(Color.Azure)
        box21.Items.Add(Color.Chocolate)
        box21.Items.Add(Color.Coral)
        box21.Items.Add(Color.MediumSeaGreen)
        box21.Items.Add(Color.BurlyWood)
        box21.Items.Add(Color.MediumTurquoise)
        box21.Items.Add(Color.Crimson)
        box21.Items.Add(Color.MintCream)
        box21.Items.Add(Color.DeepPink)
        box21.Items.Add(Color.Orange)
        box21.Items.Add(Color.Brown)
        box21.Items.Add(Color.Peru)
        box21.Items.Add(Color.SandyBrown)

        box22.Items.Add(Color.Red)
        box22.Items.Add(Color.Blue)
        box22.Items.Add(Color.Brown)
        box22.Items.Add(Color.Gold)
        box22.Items.Add(Color.Goldenrod)
        box22.Items.Add(Color.MediumPurple)
        box22.Items.Add(Color.Purple)
        box22.Items.Add(Color.Fuchsia)
        box22.Items.Add(Color.Violet)
        box22.Items.Add(Color.GreenYellow)
        box22.Items.Add(Color.Green)
        box22.Items.Add(Color.Aquamarine)
        box22.Items.Add(Color.AliceBlue)
        box22.Items.Add(Color.Honeydew)
        box22.Items.Add(Color.HotPink)
        box22.Items.Add(Color.DarkRed)
        box22.Items.Add(Color.OrangeRed)
        box22.Items.Add(Color.Black)
        box22.Items.Add(Color.Gray)
        box22.Items.Add(Color.LightCyan)
        box22.Items.Add(Color.Cyan)
        box22.Items.Add(Color.LightBlue)
        box22.Items.Add(Color.Azure)
        box22.Items.Add(Color.Chocolate)
        box22.Items.Add(Color.Coral)
        box22.Items.Add(Color.MediumSeaGreen)
        box22.Items.Add(Color.BurlyWood)
        box22.Items.Add(Color.MediumTurquoise)
        box22.Items.Add(Color.Crimson)
        box22.Items.Add(Color.MintCream)
        box22.Items.Add(Color.DeepPink)
        box22.Items.Add(Color.Orange)
        box22.Items.Add(Color.Brown)
        box22.Items.Add(Color.Peru)
        box22.Items.Add(Color.SandyBrown)

        box23.Items.Add(Color.Red)
        box23.Items.Add(Color.Blue)
        box23.Items.Add(Color.Brown)
        box23.Items.Add(Color.Gold)
        box23.Items.Add(Color.Goldenrod)

        box23.Items.Add(Color.MediumPurple)
        box23.Items.Add(Color.Purple)
        box23.Items.Add(Color.Fuchsia)
        box23.Items.Add(Color.Violet)
        box23.Items.Add(Color.GreenYellow)
        box23.Items.Add(Color.Green)
        box23.Items.Add(Color.Aquamarine)
        box23.Items.Add(Color.AliceBlue)
        box23.Items.Add(Color.Honeydew)
        box23.Items.Add(Color.HotPink)
        box23.Items.Add(Color.DarkRed)
        box23.Items.Add(Color.OrangeRed)
        box23.Items.Add(Color.Black)
        box23.Items.Add(Color.Gray)
        box23.Items.Add(Color.LightCyan)
        box23.Items.Add(Color.Cyan)
        box23.Items.Add(Color.LightBlue)
        box23.Items.Add(Color.Azure)
        box23.Items.Add(Color.Chocolate)
        box23.Items.Add(Color.Coral)
        box23.Items.Add(Color.MediumSeaGreen)
        box23.Items.Add(Color.BurlyWood)
        box23.Items.Add(Color.MediumTurquoise)
        box23.Items.Add(Color.Crimson)
        box23.Items.Add(Color.MintCream)
        box23.Items.Add(Color.DeepPink)
        box23.Items.Add(Color.Orange)
        box23.Items.Add(Color.Brown)
        box23.Items.Add(Color.Peru)
        box23.Items.Add(Color.SandyBrown)

        box24.Items.Add(Color.Red)
        box24.Items.Add(Color.Blue)
        box24.Items.Add(Color.Brown)
        box24.Items.Add(Color.Gold)
        box24.Items.Add(Color.Goldenrod)
        box24.Items.Add(Color.MediumPurple)
        box24.Items.Add(Color.Purple)
        box24.Items.Add(Color.Fuchsia)
        box24.Items.Add(Color.Violet)
        box24.Items.Add(Color.GreenYellow)
        box24.Items.Add(Color.Green)
        box24.Items.Add(Color.Aquamarine)
        box24.Items.Add(Color.AliceBlue)
        box24.Items.Add(Color.Honeydew)
        box24.Items.Add(Color.HotPink)
        box24.Items.Add(Color.DarkRed)
        box24.Items.Add(Color.OrangeRed)
        box24.Items.Add(Color.Black)
        box24.Items.Add(Color.Gray)
        box24.Items.Add(Color.LightCyan)
        box24.Items.Add(Color.Cyan)
        box24.Items.Add(Color.LightBlue)
        box24.Items.Add(Color.Azure)
        box24.Items.Add(Color.Chocolate)
        box24.Items.Add(Color.Coral)
        box24.Items.Add(Color.MediumSeaGreen)
        box24.Items.Add(Color.BurlyWood)
        box24.Items.Add(Color.MediumTurquoise)
        box24.Items.Add(Color.Crimson)
        box24.Items.Add(Color.MintCream)
        box24.Items.Add(Color.DeepPink)
        box24.Items.Add(Color.Orange)
        box24.Items.Add(Color.Brown)
        box24.Items.Add(Color.Peru)
        box24.Items.Add(Color.SandyBrown)

        box25.Items.Add(Color.Red)
        box25.Items.Add(Color.Blue)
        box25.Items.Add(Color.Brown)
        box25.Items.Add(Color.Gold)
        box25.Items.Add(Color.Goldenrod)
        box25.Items.Add(Color.MediumPurple)
        box25.Items.Add(Color.Purple)
        box25.Items.Add(Color.Fuchsia)
        box25.Items.Add(Color.Violet)
        box25.Items.Add(Color.GreenYellow)
        box25.Items.Add(Color.Green)
        box25.Items.Add(Color.Aquamarine)
        box25.Items.Add(Color.AliceBlue)
        box25.Items.Add(Color.Honeydew)
        box25.Items.Add(Color.HotPink)
        box25.Items.Add(Color.DarkRed)
        box25.Items.Add(Color.OrangeRed)
        box25.Items.Add(Color.Black)
        box25.Items.Add(Color.Gray)
        box25.Items.Add(Color.LightCyan)
        box25.Items.Add(Color.Cyan)
        box25.Items.Add(Color.LightBlue)
        box25.Items.Add(Color.Azure)
        box25.Items.Add(Color.Chocolate)
        box25.Items.Add(Color.Coral)
        box25.Items.Add(Color.MediumSeaGreen)
        box25.Items.Add(Color.BurlyWood)
        box25.Items.Add(Color.MediumTurquoise)
        box25.Items.Add(Color.Crimson)
        box25.Items.Add(Color.MintCream)
        box25.Items.Add(Color.DeepPink)
        box25.Items.Add(Color.Orange)
        box25.Items.Add(Color.Brown)
        box25.Items.Add(Color.Peru)
        box25.Items.Add(Color.SandyBrown)

        box26.Items.Add(Color.Red)
        box26.Items.Add(Color.Blue)
        box26.Items.Add(Color.Brown)
        box26.Items.Add(Color.Gold)
        box26.Items.Add(Color.Goldenrod)
        box26.Items.Add(Color.MediumPurple)
        box26.Items.Add(Color.Purple)
        box26.Items.Add(Color.Fuchsia)
        box26.Items.Add(Color.Violet)
        box26.Items.Add(Color.GreenYellow)
        box26.Items.Add(Color.Green)
        box26.Items.Add(Color.Aquamarine)
        box26.Items.Add(Color.AliceBlue)
        box26.Items.Add(Color.Honeydew)
        box26.Items.Add(Color.HotPink)
        box26.Items.Add(Color.DarkRed)
        box26.Items.Add(Color.OrangeRed)
        box26.Items.Add(Color.Black)
        box26.Items.Add(Color.Gray)
        box26.Items.Add(Color.LightCyan)
        box26.Items.Add(Color.Cyan)
        box26.Items.Add(Color.LightBlue)
        box26.Items.Add(Color.Azure)
        box26.Items.Add(Color.Chocolate)
        box26.Items.Add(Color.Coral)
        box26.Items.Add(Color.MediumSeaGreen)
        box26.Items.Add(Color.BurlyWood)
        box26.Items.Add(Color.MediumTurquoise)
        box26.Items.Add(Color.Crimson)
        box26.Items.Add(Color.MintCream)
        box26.Items.Add(Color.DeepPink)
        box26.Items.Add(Color.Orange)
        box26.Items.Add(Color.Brown)
        box26.Items.Add(Color.Peru)
        box26.Items.Add(Color.SandyBrown)

        box27.Items.Add(Color.Red)
        box27.Items.Add(Color.Blue)
        box27.Items.Add(Color.Brown)
        box27.Items.Add(Color.Gold)
        box27.Items.Add(Color.Goldenrod)
        box27.Items.Add(Color.MediumPurple)
        box27.Items.Add(Color.Purple)
        box27.Items.Add(Color.Fuchsia)
        box27.Items.Add(Color.Violet)
        box27.Items.Add(Color.GreenYellow)
        box27.Items.Add(Color.Green)
        box27.Items.Add(Color.Aquamarine)
        box27.Items.Add(Color.AliceBlue)
        box27.Items.Add(Color.Honeydew)
        box27.Items.Add(Color.HotPink)
        box27.Items.Add(Color.DarkRed)
        box27.Items.Add(Color.OrangeRed)
        box27.Items.Add(Color.Black)
        box27.Items.Add(Color.Gray)
        box27.Items.Add(Color.LightCyan)
        box27.Items.Add(Color.Cyan)
        box27.Items.Add(Color.LightBlue)
        box27.Items.Add(Color.Azure)
        box27.Items.Add(Color.Chocolate)
        box27.Items.Add(Color.Coral)
        box27.Items.Add(Color.MediumSeaGreen)
        box27.Items.Add(Color.BurlyWood)
        box27.Items.Add(Color.MediumTurquoise)
        box27.Items.Add(Color.Crimson)
        box27.Items.Add(Color.MintCream)
        box27.Items.Add(Color.DeepPink)
        box27.Items.Add(Color.Orange)
        box27.Items.Add(Color.Brown)
        box27.Items.Add(Color.Peru)
        box27.Items.Add(Color.SandyBrown)

        box28.Items.Add(Color.Red)
        box28.Items.Add(Color.Blue)
        box28.Items.Add(Color.Brown)
        box28.Items.Add(Color.Gold)
        box28.Items.Add(Color.Goldenrod)
        box28.Items.Add(Color.MediumPurple)
        box28.Items.Add(Color.Purple)
        box28.Items.Add(Color.Fuchsia)
        box28.Items.Add(Color.Violet)
        box28.Items.Add(Color.GreenYellow)
        box28.Items.Add(Color.Green)
        box28.Items.Add(Color.Aquamarine)
        box28.Items.Add(Color.AliceBlue)
        box28.Items.Add(Color.Honeydew)
        box28.Items.Add(Color.HotPink)
        box28.Items.Add(Color.DarkRed)
        box28.Items.Add(Color.OrangeRed)
        box28.Items.Add(Color.Black)
        box28.Items.Add(Color.Gray)
        box28.Items.Add(Color.LightCyan)
        box28.Items.Add(Color.Cyan)
        box28.Items.Add(Color.LightBlue)
        box28.Items.Add(Color.Azure)
        box28.Items.Add(Color.Chocolate)
        box28.Items.Add(Color.Coral)
        box28.Items.Add(Color.MediumSeaGreen)
        box28.Items.Add(Color.BurlyWood)
        box28.Items.Add(Color.MediumTurquoise)
        box28.Items.Add(Color.Crimson)
        box28.Items.Add(Color.MintCream)
        box28.Items.Add(Color.DeepPink)
        box28.Items.Add(Color.Orange)
        box28.Items.Add(Color.Brown)
        box28.Items.Add(Color.Peru)
        box28.Items.Add(Color.SandyBrown)

        box29.Items.Add(Color.Red)

        box29.Items.Add(Color.Blue)
        box29.Items.Add(Color.Brown)
        box29.Items.Add(Color.Gold)
        box29.Items.Add(Color.Goldenrod)
        box29.Items.Add(Color.MediumPurple)
        box29.Items.Add(Color.Purple)
        box29.Items.Add(Color.Fuchsia)
        box29.Items.Add(Color.Violet)
        box29.Items.Add(Color.GreenYellow)
        box29.Items.Add(Color.Green)
        box29.Items.Add(Color.Aquamarine)
        box29.Items.Add(Color.AliceBlue)
        box29.Items.Add(Color.Honeydew)
        box29.Items.Add(Color.HotPink)
        box29.Items.Add(Color.DarkRed)
        box29.Items.Add(Color.OrangeRed)
        box29.Items.Add(Color.Black)
        box29.Items.Add(Color.Gray)
        box29.Items.Add(Color.LightCyan)
        box29.Items.Add(Color.Cyan)
        box29.Items.Add(Color.LightBlue)
        box29.Items.Add(Color.Azure)
        box29.Items.Add(Color.Chocolate)
        box29.Items.Add(Color.Coral)
        box29.Items.Add(Color.MediumSeaGreen)
        box29.Items.Add(Color.BurlyWood)
        box29.Items.Add(Color.MediumTurquoise)
        box29.Items.Add(Color.Crimson)
        box29.Items.Add(Color.MintCream)
        box29.Items.Add(Color.DeepPink)
        box29.Items.Add(Color.Orange)
        box29.Items.Add(Color.Brown)
        box29.Items.Add(Color.Peru)
        box29.Items.Add(Color.SandyBrown)

        ' If a box argument is Nothing, the first Add on it throws NullReferenceException. Boxes
        ' earlier in the sequence keep the items already added, so a failure at box30 leaves box01
        ' to box29 filled.
        box30.Items.Add(Color.Red)
        box30.Items.Add(Color.Blue)
        box30.Items.Add(Color.Brown)
        box30.Items.Add(Color.Gold)
        box30.Items.Add(Color.Goldenrod)
        box30.Items.Add(Color.MediumPurple)
        box30.Items.Add(Color.Purple)
        box30.Items.Add(Color.Fuchsia)
        box30.Items.Add(Color.Violet)
        box30.Items.Add(Color.GreenYellow)
        box30.Items.Add(Color.Green)
        box30.Items.Add(Color.Aquamarine)
        box30.Items.Add(Color.AliceBlue)
        box30.Items.Add(Color.Honeydew)
        box30.Items.Add(Color.HotPink)
        box30.Items.Add(Color.DarkRed)
        box30.Items.Add(Color.OrangeRed)
        box30.Items.Add(Color.Black)
        box30.Items.Add(Color.Gray)
        box30.Items.Add(Color.LightCyan)
        box30.Items.Add(Color.Cyan)
        box30.Items.Add(Color.LightBlue)
        box30.Items.Add(Color.Azure)
        box30.Items.Add(Color.Chocolate)
        box30.Items.Add(Color.Coral)
        box30.Items.Add(Color.MediumSeaGreen)
        box30.Items.Add(Color.BurlyWood)
        box30.Items.Add(Color.MediumTurquoise)
        box30.Items.Add(Color.Crimson)
        box30.Items.Add(Color.MintCream)
        box30.Items.Add(Color.DeepPink)
        box30.Items.Add(Color.Orange)
        box30.Items.Add(Color.Brown)
        box30.Items.Add(Color.Peru)
        ' Adding items does not select one, so each box keeps its previous SelectedIndex, which is
        ' -1 for a box that had nothing selected.
        box30.Items.Add(Color.SandyBrown)

    End Function
    ''' <summary>
    ''' show is a String that If converts to Boolean. "True" or "False" in any letter case work, as
    ''' does a numeric string, where 0 means False. Any other text throws InvalidCastException.
    ''' label1 receives text in both branches, so hiding also updates its text. No value is
    ''' returned, so a call used as a value yields Nothing.
    ''' </summary>
    Public Function show_hide_labels(ByRef label1 As Label, ByRef Box As ComboBox, ByRef label2 As Label, ByVal text As String, ByVal show As String)
        ' In a single-line If, every statement after Then joined by a colon is conditional, so all
        ' four run only when show converts to True.
        If show Then label1.Show() : label1.Text = text : label2.Show() : Box.Show()
        ' Converts show a second time, so for a valid value exactly one of the two lines runs.
        If Not CBool(show) Then label1.Hide() : label1.Text = text : label2.Hide() : Box.Hide()
    End Function
End Module
