''' <summary>
''' Checks the device layout configured in the program against what the connected hardware reports,
''' and returns a pass or fail result together with a readable report. The single function reads raw
''' bytes through maincall_interface_status. It passes buffer_in to status_mcu_values_in_structure,
''' which fills status structures, and then compares address fields slot by slot. Port handling, the
''' parse and the checks must run in that order: the checks use only data already received, and the
''' Dip7 checks read the structures the parse fills. interface_port, handlenumber,
''' Port_open_close_communication, the status_* structures and the *_Dump_or_Direct_create_system
''' values are not local to the function.
''' </summary>
Module Funktionen_Systemvergleich

    ''' <summary>
    ''' Compares the configured device addresses with the addresses read back from the connected
    ''' hardware. The comparison runs slot by slot and in both directions. It then checks the Dip7
    ''' setting of every charger the hardware reported. A value of 999 on either side is treated as
    ''' an empty slot and skipped. Every check runs even after a failure, so the report lists all
    ''' mismatches. The result is True only if no check failed. Two slots match only when the same
    ''' numbered slot holds the same address on both sides. A device sitting in a different slot is
    ''' reported as missing in one direction and as unknown in the other.
    ''' </summary>
    Function system_comparation(ByRef resulttext As String, ByVal Deviceadresses_software As DEVICE_ADRESSES) As Boolean
        ' Dim with an upper bound of 20 gives 21 elements, indices 0 to 20. The same holds for the
        ' next three arrays.
        Dim adressbus_sourc_target(20) As Integer
        ' Like adressbus_sourc_target above, this array is local and goes straight to the
        ' interface call. It is created anew on every call, so all 21 elements start at 0 and
        ' nothing from an earlier comparison is carried into the read.
        Dim adressbus_targetc_sourc(20) As Integer
        Dim adressbus_data(20) As Integer
        ' The checks below take the configured addresses from the Deviceadresses_software
        ' parameter. This array is only passed to the interface call.
        Dim buswerte_software(20) As Integer
        ' Filled through the read below. Each address field is compared with the field of the same
        ' name in Deviceadresses_software.
        Dim device_adress_hardware As DEVICE_ADRESSES

        ' device_byte_mcu and device_byte_device start as Nothing. The ReDim statements below give
        ' them their sizes before either one is handed to the interface call, so that order has to
        ' be kept.
        Dim device_byte_mcu As Byte()
        Dim device_byte_device As Byte()
        ' buffer_in carries the data from the read to the parse. The interface call receives it
        ' first and status_mcu_values_in_structure reads it afterwards, so both calls must get
        ' this same array.
        Dim buffer_in As Byte()

        ' The value the function returns on the normal path. It is local, so each call starts a
        ' fresh verdict, and the early exit on a read error does not return it.
        Dim device_status As Boolean
        ' Holds the Integer default of 0 when the interface call receives it. The parse below is
        ' given buffer_in without this value.
        Dim byte_pointer As Integer
        ' ReDim with an upper bound of 1 gives two bytes. The bound of 50 on the next line gives
        ' 51 bytes.
        ReDim device_byte_mcu(1)
        ' Both byte arrays are allocated anew on every call. Each comparison therefore starts with
        ' zeroed buffers of a fixed size, whatever the previous run received.
        ReDim device_byte_device(50)

        ' Receive buffer of 1001 bytes, indices 0 to 1000. The status parse below reads it after
        ' the interface call.
        ReDim buffer_in(1000)

        ' Starts as pass. Any failed check sets it to False, and nothing below sets it back to
        ' True, so a single mismatch fails the whole comparison.
        device_status = True

        ' A COM port is opened before the read and closed after it. When interface_port is "USB",
        ' both steps are skipped.
        If interface_port <> "USB" Then
            '--------------------comport open
            interface_open_comport(interface_port, handlenumber)
            '-----------------------------------connect to the Hardware
        End If

        ' Reads the connected hardware. Any return other than linkerror.No_Error ends the
        ' comparison at this point, before any report text is written.
        If maincall_interface_status(interface_port, adressbus_sourc_target, adressbus_targetc_sourc, adressbus_data, buswerte_software, device_adress_hardware, device_byte_mcu, _
                                     device_byte_device, buffer_in, byte_pointer, Port_open_close_communication) <> linkerror.No_Error Then
            ' device_status is local and is not what this path returns, so this assignment does
            ' not reach the caller. The False result comes from the Exit Function below.
            device_status = False
            ' The error path closes the port as well. For non-USB ports every open above is
            ' followed by exactly one close, whether the read succeeds or fails.
            If interface_port <> "USB" Then
                interface_close_comport(handlenumber)
            End If
            ' Exit Function without an assigned return value returns False, the default for a
            ' Boolean function. resulttext keeps whatever the caller passed in, because it has not
            ' been cleared yet.
            Exit Function
        End If
        ' Closed right after the read and before any parsing. Everything below works only on data
        ' that has already been received.
        If interface_port <> "USB" Then
            ' handlenumber is the same value given to interface_open_comport, so open and close
            ' refer to one port. The code below makes no further interface call, so nothing after
            ' this point needs the port.
            interface_close_comport(handlenumber)
        End If

        ' The charger structures passed here are the ones whose Dump_or_Direct values the Dip7
        ' checks read further down. This call must therefore stay between the read and those
        ' checks.
        status_mcu_values_in_structure(buffer_in, device_adress_hardware, status_mcu, status_mps_charger_00, status_mps_charger_01, status_mps_charger_02, status_mps_charger_03, _
                            status_mps_charger_04, status_mps_charger_05, status_mps_charger_06, status_mps_charger_07, status_mps_charger_08, status_mps_charger_09, status_mps_charger_10, status_mps_charger_11, _
                            status_mps_charger_12, status_mps_charger_13, status_mps_charger_14, status_mps_charger_15, status_mps_load_00, status_mps_load_01, status_mps_load_02, status_mps_load_03, _
                            status_mps_load_04, status_mps_load_05, status_mps_load_06, status_mps_load_07, status_mps_load_08, status_mps_load_09, status_mps_load_10, status_mps_load_11, _
                            status_mps_load_12, status_mps_load_13, status_mps_load_14, status_mps_load_15, status_mppt_00, status_mppt_01, status_mppt_02, status_mppt_03, _
                            status_mppt_04, status_mppt_05, status_mppt_06, status_mppt_07, status_mppt_08, status_mppt_09, status_mppt_10, status_mppt_11, _
                            status_mppt_12, status_mppt_13, status_mppt_14, status_mppt_15, status_mcs_00, status_mcs_01, status_mcs_02, status_mcs_03, status_mcs_04, _
                            status_mcs_05, status_mcs_06, status_mcs_07, status_mcs_08, status_mcs_09, status_mcs_10, status_mcs_11, status_mcs_12, status_mcs_13, _
                            status_mcs_14, status_mcs_15)

        ' resulttext is ByRef, so it is cleared first. Any text the caller passed in is discarded,
        ' and the report always starts with the header below.
        resulttext = ""

        ' Worked example with only MPPT00 configured, answering at the same address. The report
        ' reads: this header, MPPT00 found, a blank line, the second header, MPPT00 found again, a
        ' blank line, COMPARATION SUCCESSFULLY. Lines are joined with vbLf alone.
        resulttext = resulttext + "Compare Software Adresses with Hardware Adresses:"

        ' First direction: every slot configured in the software must hold the same address on the
        ' hardware side. A configured value of 999 skips the slot. A hardware value of 999 against
        ' a configured address counts as not found.
        If Deviceadresses_software.adress_mppt_00 <> 999 Then
            ' Worked example: configured 5 and read 7 gives MPPT00 not found here, and MPPT00 not
            ' in the software in the second direction. One wrong address is therefore reported
            ' twice.
            If Deviceadresses_software.adress_mppt_00 = device_adress_hardware.adress_mppt_00 Then
                ' A match prints found here. Because the hardware value is then not 999, the slot
                ' prints found again in the second pass. Example: configured 9 and read 9 gives
                ' two MPPT00 found lines and leaves device_status untouched.
                resulttext = resulttext + vbLf + "MPPT00 found"
            Else
                ' Reached for any configured value that differs, including a hardware reading of
                ' 999. Example: configured 4 and read 999 gives this line, and the reverse pass
                ' skips slot 00, so this line is the only trace of the missing device.
                resulttext = resulttext + vbLf + "MPPT00 not found"
                ' A failure does not end the pass. The remaining slots are still checked and
                ' listed.
                device_status = False
            End If
        End If

        ' Slots 01 to 15 follow the same pattern. A new slot has to be added here, in the reverse
        ' pass, and for chargers also in the Dip7 block.
        If Deviceadresses_software.adress_mppt_01 <> 999 Then
            ' Each block uses the same suffix on both sides and the same number in its text. When
            ' a block is copied for a new slot, both field names and the literal text have to be
            ' changed together, or the report names a different slot than the one checked.
            If Deviceadresses_software.adress_mppt_01 = device_adress_hardware.adress_mppt_01 Then
                resulttext = resulttext + vbLf + "MPPT01 found"
            Else
                ' Only the literal 999 marks an empty slot. An address of 0 is compared like any
                ' other value: configured 0 against read 0 is found, and configured 0 against read
                ' 999 lands here.
                resulttext = resulttext + vbLf + "MPPT01 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_02 <> 999 Then
            ' A configured 999 with an address read back, for example 999 against 6, prints
            ' nothing here. The same slot then shows up as MPPT02 not in the software in the
            ' reverse pass.
            If Deviceadresses_software.adress_mppt_02 = device_adress_hardware.adress_mppt_02 Then
                resulttext = resulttext + vbLf + "MPPT02 found"
            Else
                ' No check looks across slots. If MPPT02 and MPPT05 are both configured as 8, each
                ' one is compared only with its own hardware slot, so duplicate addresses pass as
                ' long as each slot matches.
                resulttext = resulttext + vbLf + "MPPT02 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_03 <> 999 Then
            If Deviceadresses_software.adress_mppt_03 = device_adress_hardware.adress_mppt_03 Then
                resulttext = resulttext + vbLf + "MPPT03 found"
            Else
                resulttext = resulttext + vbLf + "MPPT03 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_04 <> 999 Then
            If Deviceadresses_software.adress_mppt_04 = device_adress_hardware.adress_mppt_04 Then
                ' When both sides hold 999 for a slot, neither pass writes a line for it and
                ' device_status is not changed. Unused slots therefore leave no trace in the
                ' report.
                resulttext = resulttext + vbLf + "MPPT04 found"
            Else
                resulttext = resulttext + vbLf + "MPPT04 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_05 <> 999 Then
            If Deviceadresses_software.adress_mppt_05 = device_adress_hardware.adress_mppt_05 Then
                resulttext = resulttext + vbLf + "MPPT05 found"
            Else
                resulttext = resulttext + vbLf + "MPPT05 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_06 <> 999 Then
            If Deviceadresses_software.adress_mppt_06 = device_adress_hardware.adress_mppt_06 Then
                ' This pass writes one line per configured slot, whatever the outcome. With three
                ' MPPT slots configured, three MPPT lines appear here, in slot order from 00 to
                ' 15.
                resulttext = resulttext + vbLf + "MPPT06 found"
            Else
                resulttext = resulttext + vbLf + "MPPT06 not found"
                device_status = False
            End If
        End If


        If Deviceadresses_software.adress_mppt_07 <> 999 Then
            If Deviceadresses_software.adress_mppt_07 = device_adress_hardware.adress_mppt_07 Then
                resulttext = resulttext + vbLf + "MPPT07 found"
            Else
                resulttext = resulttext + vbLf + "MPPT07 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_08 <> 999 Then
            If Deviceadresses_software.adress_mppt_08 = device_adress_hardware.adress_mppt_08 Then
                ' + joins text here because every operand is a String. If an Integer address were
                ' added to a line, + would attempt numeric addition instead, so & is the operator
                ' to use for such a change.
                resulttext = resulttext + vbLf + "MPPT08 found"
            Else
                resulttext = resulttext + vbLf + "MPPT08 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_09 <> 999 Then
            If Deviceadresses_software.adress_mppt_09 = device_adress_hardware.adress_mppt_09 Then
                resulttext = resulttext + vbLf + "MPPT09 found"
            Else
                resulttext = resulttext + vbLf + "MPPT09 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_10 <> 999 Then
            If Deviceadresses_software.adress_mppt_10 = device_adress_hardware.adress_mppt_10 Then
                resulttext = resulttext + vbLf + "MPPT10 found"
            Else
                resulttext = resulttext + vbLf + "MPPT10 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_11 <> 999 Then
            If Deviceadresses_software.adress_mppt_11 = device_adress_hardware.adress_mppt_11 Then
                resulttext = resulttext + vbLf + "MPPT11 found"
            Else
                resulttext = resulttext + vbLf + "MPPT11 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_12 <> 999 Then
            If Deviceadresses_software.adress_mppt_12 = device_adress_hardware.adress_mppt_12 Then
                ' Swapped slots show up once in each pass. Say MPPT12 is configured as 3 and
                ' MPPT13 as empty, while the hardware reads MPPT12 as empty and MPPT13 as 3. That
                ' gives MPPT12 not found here and MPPT13 not in the software below.
                resulttext = resulttext + vbLf + "MPPT12 found"
            Else
                resulttext = resulttext + vbLf + "MPPT12 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_13 <> 999 Then
            If Deviceadresses_software.adress_mppt_13 = device_adress_hardware.adress_mppt_13 Then
                resulttext = resulttext + vbLf + "MPPT13 found"
            Else
                resulttext = resulttext + vbLf + "MPPT13 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mppt_14 <> 999 Then
            If Deviceadresses_software.adress_mppt_14 = device_adress_hardware.adress_mppt_14 Then
                resulttext = resulttext + vbLf + "MPPT14 found"
            Else
                resulttext = resulttext + vbLf + "MPPT14 not found"
                device_status = False
            End If
        End If

        ' The last MPPT slot checked is 15, so 16 MPPT slots, 00 to 15, take part in the
        ' comparison.
        If Deviceadresses_software.adress_mppt_15 <> 999 Then
            If Deviceadresses_software.adress_mppt_15 = device_adress_hardware.adress_mppt_15 Then
                ' This is the last MPPT block of the first pass. The charger group follows
                ' directly with no header in between, so the report tells the groups apart only by
                ' their MPPT, MPS OVP and MPS LVD prefixes.
                resulttext = resulttext + vbLf + "MPPT15 found"
            Else
                resulttext = resulttext + vbLf + "MPPT15 not found"
                device_status = False
            End If
        End If

        '################################################

        If Deviceadresses_software.adress_mps_charger_00 <> 999 Then
            ' OVP lines in the report come from the adress_mps_charger fields. These same 16 slots
            ' are also used for the Dip7 check further down.
            If Deviceadresses_software.adress_mps_charger_00 = device_adress_hardware.adress_mps_charger_00 Then
                ' The charger text uses the prefix MPS OVP with a space before the number, unlike
                ' MPPT00. Code that searches the report for a slot name must use these exact
                ' forms.
                resulttext = resulttext + vbLf + "MPS OVP 00 found"
            Else
                ' A charger address mismatch fails the comparison on its own. It is independent of
                ' the Dip7 setting check, which reads a different value.
                resulttext = resulttext + vbLf + "MPS OVP 00 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_01 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_01 = device_adress_hardware.adress_mps_charger_01 Then
                ' A charger that is configured here but does not answer is reported only by this
                ' pass. Its hardware slot is 999, so neither the reverse check nor the Dip7 check
                ' runs for it.
                resulttext = resulttext + vbLf + "MPS OVP 01 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 01 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_02 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_02 = device_adress_hardware.adress_mps_charger_02 Then
                resulttext = resulttext + vbLf + "MPS OVP 02 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 02 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_03 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_03 = device_adress_hardware.adress_mps_charger_03 Then
                resulttext = resulttext + vbLf + "MPS OVP 03 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 03 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_04 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_04 = device_adress_hardware.adress_mps_charger_04 Then
                resulttext = resulttext + vbLf + "MPS OVP 04 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 04 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_05 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_05 = device_adress_hardware.adress_mps_charger_05 Then
                resulttext = resulttext + vbLf + "MPS OVP 05 found"
            Else
                ' Charger and MPPT slots with the same number are unrelated. MPPT05 and MPS OVP 05
                ' each compare only their own field, so the same address in both groups is not
                ' treated as a conflict.
                resulttext = resulttext + vbLf + "MPS OVP 05 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_06 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_06 = device_adress_hardware.adress_mps_charger_06 Then
                resulttext = resulttext + vbLf + "MPS OVP 06 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 06 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_07 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_07 = device_adress_hardware.adress_mps_charger_07 Then
                resulttext = resulttext + vbLf + "MPS OVP 07 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 07 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_08 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_08 = device_adress_hardware.adress_mps_charger_08 Then
                resulttext = resulttext + vbLf + "MPS OVP 08 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 08 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_09 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_09 = device_adress_hardware.adress_mps_charger_09 Then
                resulttext = resulttext + vbLf + "MPS OVP 09 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 09 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_10 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_10 = device_adress_hardware.adress_mps_charger_10 Then
                resulttext = resulttext + vbLf + "MPS OVP 10 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 10 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_11 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_11 = device_adress_hardware.adress_mps_charger_11 Then
                resulttext = resulttext + vbLf + "MPS OVP 11 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 11 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_12 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_12 = device_adress_hardware.adress_mps_charger_12 Then
                resulttext = resulttext + vbLf + "MPS OVP 12 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 12 not found"
                device_status = False
            End If
        End If


        If Deviceadresses_software.adress_mps_charger_13 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_13 = device_adress_hardware.adress_mps_charger_13 Then
                resulttext = resulttext + vbLf + "MPS OVP 13 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 13 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_14 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_14 = device_adress_hardware.adress_mps_charger_14 Then
                resulttext = resulttext + vbLf + "MPS OVP 14 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 14 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_charger_15 <> 999 Then
            If Deviceadresses_software.adress_mps_charger_15 = device_adress_hardware.adress_mps_charger_15 Then
                ' Last charger block of the first pass. These are the same sixteen slots, 00 to
                ' 15, whose Dip7 setting is checked in the second pass.
                resulttext = resulttext + vbLf + "MPS OVP 15 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 15 not found"
                device_status = False
            End If
        End If

        '############################################################################################################

        If Deviceadresses_software.adress_mps_load_00 <> 999 Then
            ' LVD lines come from the adress_mps_load fields. This group ends the first direction,
            ' and the second header follows directly after it.
            If Deviceadresses_software.adress_mps_load_00 = device_adress_hardware.adress_mps_load_00 Then
                ' Load slots are checked by address only. Unlike chargers, no setting is compared
                ' for them anywhere in this function.
                resulttext = resulttext + vbLf + "MPS LVD 00 found"
            Else
                ' Groups are separate sets of fields. Say a load is configured as LVD 00 = 20 but
                ' the hardware reports 20 in charger slot 02, with OVP 02 not configured. That
                ' gives this line, plus MPS OVP 02 not in the software and a Dip7 check for that
                ' charger.
                resulttext = resulttext + vbLf + "MPS LVD 00 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_01 <> 999 Then
            If Deviceadresses_software.adress_mps_load_01 = device_adress_hardware.adress_mps_load_01 Then
                resulttext = resulttext + vbLf + "MPS LVD 01 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 01 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_02 <> 999 Then
            If Deviceadresses_software.adress_mps_load_02 = device_adress_hardware.adress_mps_load_02 Then
                resulttext = resulttext + vbLf + "MPS LVD 02 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 02 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_03 <> 999 Then
            If Deviceadresses_software.adress_mps_load_03 = device_adress_hardware.adress_mps_load_03 Then
                resulttext = resulttext + vbLf + "MPS LVD 03 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 03 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_04 <> 999 Then
            If Deviceadresses_software.adress_mps_load_04 = device_adress_hardware.adress_mps_load_04 Then
                resulttext = resulttext + vbLf + "MPS LVD 04 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 04 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_05 <> 999 Then
            If Deviceadresses_software.adress_mps_load_05 = device_adress_hardware.adress_mps_load_05 Then
                ' A failed run still lists every found line. The verdict at the end tells whether
                ' all checks passed; the presence of found lines does not.
                resulttext = resulttext + vbLf + "MPS LVD 05 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 05 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_06 <> 999 Then
            If Deviceadresses_software.adress_mps_load_06 = device_adress_hardware.adress_mps_load_06 Then
                resulttext = resulttext + vbLf + "MPS LVD 06 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 06 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_07 <> 999 Then
            If Deviceadresses_software.adress_mps_load_07 = device_adress_hardware.adress_mps_load_07 Then
                resulttext = resulttext + vbLf + "MPS LVD 07 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 07 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_08 <> 999 Then
            If Deviceadresses_software.adress_mps_load_08 = device_adress_hardware.adress_mps_load_08 Then
                resulttext = resulttext + vbLf + "MPS LVD 08 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 08 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_09 <> 999 Then
            If Deviceadresses_software.adress_mps_load_09 = device_adress_hardware.adress_mps_load_09 Then
                resulttext = resulttext + vbLf + "MPS LVD 09 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 09 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_10 <> 999 Then
            If Deviceadresses_software.adress_mps_load_10 = device_adress_hardware.adress_mps_load_10 Then
                resulttext = resulttext + vbLf + "MPS LVD 10 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 10 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_11 <> 999 Then
            If Deviceadresses_software.adress_mps_load_11 = device_adress_hardware.adress_mps_load_11 Then
                resulttext = resulttext + vbLf + "MPS LVD 11 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 11 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_12 <> 999 Then
            If Deviceadresses_software.adress_mps_load_12 = device_adress_hardware.adress_mps_load_12 Then
                resulttext = resulttext + vbLf + "MPS LVD 12 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 12 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_13 <> 999 Then
            If Deviceadresses_software.adress_mps_load_13 = device_adress_hardware.adress_mps_load_13 Then
                resulttext = resulttext + vbLf + "MPS LVD 13 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 13 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_14 <> 999 Then
            If Deviceadresses_software.adress_mps_load_14 = device_adress_hardware.adress_mps_load_14 Then
                resulttext = resulttext + vbLf + "MPS LVD 14 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 14 not found"
                device_status = False
            End If
        End If

        If Deviceadresses_software.adress_mps_load_15 <> 999 Then
            If Deviceadresses_software.adress_mps_load_15 = device_adress_hardware.adress_mps_load_15 Then
                resulttext = resulttext + vbLf + "MPS LVD 15 found"
            Else
                ' Last line of the first pass. This pass adds at most 48 lines, one for each
                ' configured slot in the three groups of 16.
                resulttext = resulttext + vbLf + "MPS LVD 15 not found"
                device_status = False
            End If
        End If


        ' The two vbLf produce a blank line between the two lists. A matching slot is listed again
        ' in this section, so it appears once per direction.
        resulttext = resulttext + vbLf + vbLf + "Compare Hardware Adresses with Software Adresses:"

        '-----------------------------------------------------------------------------------

        If device_adress_hardware.adress_mppt_00 <> 999 Then
            ' Reverse check: every slot the hardware reported must be configured with the same
            ' address. A hardware value of 999 is skipped, so a configured device that did not
            ' answer is reported only in the first direction.
            If device_adress_hardware.adress_mppt_00 = Deviceadresses_software.adress_mppt_00 Then
                ' This pass walks the slots the hardware reported. A found line here appears once
                ' for each answering device whose slot is configured with the same address.
                resulttext = resulttext + vbLf + "MPPT00 found"
            Else
                ' The wording differs from the first direction so the two causes can be told
                ' apart. Not found means the slot is configured but was not read back with that
                ' address. Not in the software means the slot was read back but is not configured
                ' with that address.
                resulttext = resulttext + vbLf + "MPPT00 not in the software"
                ' This failure comes from a device the hardware reported. An extra connected
                ' device therefore fails the comparison even when every configured slot matched.
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_01 <> 999 Then
            If device_adress_hardware.adress_mppt_01 = Deviceadresses_software.adress_mppt_01 Then
                resulttext = resulttext + vbLf + "MPPT01 found"
            Else
                ' Both passes test the same two fields for equality, so they reach the same
                ' verdict wherever both values are real addresses. The reverse pass adds failures
                ' of its own only for slots whose configured value is 999.
                resulttext = resulttext + vbLf + "MPPT01 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_02 <> 999 Then
            If device_adress_hardware.adress_mppt_02 = Deviceadresses_software.adress_mppt_02 Then
                resulttext = resulttext + vbLf + "MPPT02 found"
            Else
                resulttext = resulttext + vbLf + "MPPT02 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_03 <> 999 Then
            If device_adress_hardware.adress_mppt_03 = Deviceadresses_software.adress_mppt_03 Then
                resulttext = resulttext + vbLf + "MPPT03 found"
            Else
                resulttext = resulttext + vbLf + "MPPT03 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_04 <> 999 Then
            If device_adress_hardware.adress_mppt_04 = Deviceadresses_software.adress_mppt_04 Then
                resulttext = resulttext + vbLf + "MPPT04 found"
            Else
                resulttext = resulttext + vbLf + "MPPT04 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_05 <> 999 Then
            If device_adress_hardware.adress_mppt_05 = Deviceadresses_software.adress_mppt_05 Then
                resulttext = resulttext + vbLf + "MPPT05 found"
            Else
                resulttext = resulttext + vbLf + "MPPT05 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_06 <> 999 Then
            If device_adress_hardware.adress_mppt_06 = Deviceadresses_software.adress_mppt_06 Then
                resulttext = resulttext + vbLf + "MPPT06 found"
            Else
                resulttext = resulttext + vbLf + "MPPT06 not in the software"
                device_status = False
            End If
        End If


        If device_adress_hardware.adress_mppt_07 <> 999 Then
            If device_adress_hardware.adress_mppt_07 = Deviceadresses_software.adress_mppt_07 Then
                resulttext = resulttext + vbLf + "MPPT07 found"
            Else
                resulttext = resulttext + vbLf + "MPPT07 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_08 <> 999 Then
            If device_adress_hardware.adress_mppt_08 = Deviceadresses_software.adress_mppt_08 Then
                resulttext = resulttext + vbLf + "MPPT08 found"
            Else
                resulttext = resulttext + vbLf + "MPPT08 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_09 <> 999 Then
            If device_adress_hardware.adress_mppt_09 = Deviceadresses_software.adress_mppt_09 Then
                resulttext = resulttext + vbLf + "MPPT09 found"
            Else
                resulttext = resulttext + vbLf + "MPPT09 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_10 <> 999 Then
            If device_adress_hardware.adress_mppt_10 = Deviceadresses_software.adress_mppt_10 Then
                resulttext = resulttext + vbLf + "MPPT10 found"
            Else
                resulttext = resulttext + vbLf + "MPPT10 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_11 <> 999 Then
            If device_adress_hardware.adress_mppt_11 = Deviceadresses_software.adress_mppt_11 Then
                resulttext = resulttext + vbLf + "MPPT11 found"
            Else
                resulttext = resulttext + vbLf + "MPPT11 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_12 <> 999 Then
            If device_adress_hardware.adress_mppt_12 = Deviceadresses_software.adress_mppt_12 Then
                resulttext = resulttext + vbLf + "MPPT12 found"
            Else
                resulttext = resulttext + vbLf + "MPPT12 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_13 <> 999 Then
            If device_adress_hardware.adress_mppt_13 = Deviceadresses_software.adress_mppt_13 Then
                resulttext = resulttext + vbLf + "MPPT13 found"
            Else
                resulttext = resulttext + vbLf + "MPPT13 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_14 <> 999 Then
            If device_adress_hardware.adress_mppt_14 = Deviceadresses_software.adress_mppt_14 Then
                resulttext = resulttext + vbLf + "MPPT14 found"
            Else
                resulttext = resulttext + vbLf + "MPPT14 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mppt_15 <> 999 Then
            If device_adress_hardware.adress_mppt_15 = Deviceadresses_software.adress_mppt_15 Then
                resulttext = resulttext + vbLf + "MPPT15 found"
            Else
                ' Last MPPT block of the reverse pass. The charger blocks that follow keep the
                ' same 00 to 15 order as in the first pass.
                resulttext = resulttext + vbLf + "MPPT15 not in the software"
                device_status = False
            End If
        End If

        '###################################################################################################


        If device_adress_hardware.adress_mps_charger_00 <> 999 Then
            ' Charger slots, reverse direction. The Dip7 lines follow directly after this group
            ' and before the LVD lines.
            If device_adress_hardware.adress_mps_charger_00 = Deviceadresses_software.adress_mps_charger_00 Then
                ' A charger found here can still fail its Dip7 check later. A found line for a
                ' charger does not by itself mean that the slot passed.
                resulttext = resulttext + vbLf + "MPS OVP 00 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 00 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_01 <> 999 Then
            If device_adress_hardware.adress_mps_charger_01 = Deviceadresses_software.adress_mps_charger_01 Then
                resulttext = resulttext + vbLf + "MPS OVP 01 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 01 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_02 <> 999 Then
            If device_adress_hardware.adress_mps_charger_02 = Deviceadresses_software.adress_mps_charger_02 Then
                resulttext = resulttext + vbLf + "MPS OVP 02 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 02 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_03 <> 999 Then
            If device_adress_hardware.adress_mps_charger_03 = Deviceadresses_software.adress_mps_charger_03 Then
                resulttext = resulttext + vbLf + "MPS OVP 03 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 03 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_04 <> 999 Then
            If device_adress_hardware.adress_mps_charger_04 = Deviceadresses_software.adress_mps_charger_04 Then
                resulttext = resulttext + vbLf + "MPS OVP 04 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 04 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_05 <> 999 Then
            If device_adress_hardware.adress_mps_charger_05 = Deviceadresses_software.adress_mps_charger_05 Then
                resulttext = resulttext + vbLf + "MPS OVP 05 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 05 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_06 <> 999 Then
            If device_adress_hardware.adress_mps_charger_06 = Deviceadresses_software.adress_mps_charger_06 Then
                resulttext = resulttext + vbLf + "MPS OVP 06 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 06 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_07 <> 999 Then
            If device_adress_hardware.adress_mps_charger_07 = Deviceadresses_software.adress_mps_charger_07 Then
                resulttext = resulttext + vbLf + "MPS OVP 07 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 07 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_08 <> 999 Then
            If device_adress_hardware.adress_mps_charger_08 = Deviceadresses_software.adress_mps_charger_08 Then
                resulttext = resulttext + vbLf + "MPS OVP 08 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 08 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_09 <> 999 Then
            If device_adress_hardware.adress_mps_charger_09 = Deviceadresses_software.adress_mps_charger_09 Then
                resulttext = resulttext + vbLf + "MPS OVP 09 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 09 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_10 <> 999 Then
            If device_adress_hardware.adress_mps_charger_10 = Deviceadresses_software.adress_mps_charger_10 Then
                resulttext = resulttext + vbLf + "MPS OVP 10 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 10 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_11 <> 999 Then
            If device_adress_hardware.adress_mps_charger_11 = Deviceadresses_software.adress_mps_charger_11 Then
                resulttext = resulttext + vbLf + "MPS OVP 11 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 11 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_12 <> 999 Then
            If device_adress_hardware.adress_mps_charger_12 = Deviceadresses_software.adress_mps_charger_12 Then
                resulttext = resulttext + vbLf + "MPS OVP 12 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 12 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_13 <> 999 Then
            If device_adress_hardware.adress_mps_charger_13 = Deviceadresses_software.adress_mps_charger_13 Then
                resulttext = resulttext + vbLf + "MPS OVP 13 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 13 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_14 <> 999 Then
            If device_adress_hardware.adress_mps_charger_14 = Deviceadresses_software.adress_mps_charger_14 Then
                resulttext = resulttext + vbLf + "MPS OVP 14 found"
            Else
                resulttext = resulttext + vbLf + "MPS OVP 14 not in the software"
                device_status = False
            End If
        End If
        If device_adress_hardware.adress_mps_charger_15 <> 999 Then
            If device_adress_hardware.adress_mps_charger_15 = Deviceadresses_software.adress_mps_charger_15 Then
                resulttext = resulttext + vbLf + "MPS OVP 15 found"
            Else
                ' Last charger address block of the reverse pass. The Dip7 checks follow directly,
                ' so any Dip7 lines appear after all sixteen charger address lines rather than
                ' next to their own slot.
                resulttext = resulttext + vbLf + "MPS OVP 15 not in the software"
                device_status = False
            End If
        End If

        'Hier werden die Einstellungen überprüft, ob diese richtig miteinander übereinstimmen

        If device_adress_hardware.adress_mps_charger_00 <> 999 Then
            ' Runs for every charger slot the hardware reported, whether or not the software
            ' configures that slot. It compares Dump_or_Direct from the parsed status with the
            ' matching mps_charger_XX_Dump_or_Direct_create_system value. A charger missing from
            ' the software can therefore get both a not in the software line and a Dip7 line.
            If status_mps_charger_00.Dump_or_Direct <> mps_charger_00_Dump_or_Direct_create_system Then
                ' Only a mismatch writes a line; a correct setting adds nothing. The text has no
                ' space before the arrow, so slot 00 reads MPS OVP 00--> Dip7 wrong setting on the
                ' hardware.
                resulttext = resulttext + vbLf + "MPS OVP 00" + "-->" + " Dip7 wrong setting on the hardware"
                ' Setting failures count like address failures. A system in which every address is
                ' found but one Dip7 setting is wrong still ends as COMPARATION FAILED.
                device_status = False
            End If
        End If
        If device_adress_hardware.adress_mps_charger_01 <> 999 Then
            ' Each block pairs the parsed structure and the expected value with the same number.
            ' For slot 01, status_mps_charger_01 is compared with
            ' mps_charger_01_Dump_or_Direct_create_system, and no data from another slot is read.
            If status_mps_charger_01.Dump_or_Direct <> mps_charger_01_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 01" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_02 <> 999 Then
            If status_mps_charger_02.Dump_or_Direct <> mps_charger_02_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 02" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If


        If device_adress_hardware.adress_mps_charger_03 <> 999 Then
            If status_mps_charger_03.Dump_or_Direct <> mps_charger_03_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 03" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_04 <> 999 Then
            If status_mps_charger_04.Dump_or_Direct <> mps_charger_04_Dump_or_Direct_create_system Then
                ' The expected value does not come from Deviceadresses_software. It is the
                ' separate create_system value for the slot, so the configured address and the
                ' expected setting are held apart.
                resulttext = resulttext + vbLf + "MPS OVP 04" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If


        If device_adress_hardware.adress_mps_charger_05 <> 999 Then
            If status_mps_charger_05.Dump_or_Direct <> mps_charger_05_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 05" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_06 <> 999 Then
            If status_mps_charger_06.Dump_or_Direct <> mps_charger_06_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 06" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If


        If device_adress_hardware.adress_mps_charger_07 <> 999 Then
            If status_mps_charger_07.Dump_or_Direct <> mps_charger_07_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 07" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_08 <> 999 Then
            If status_mps_charger_08.Dump_or_Direct <> mps_charger_08_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 08" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_09 <> 999 Then
            If status_mps_charger_09.Dump_or_Direct <> mps_charger_09_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 09" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_10 <> 999 Then
            If status_mps_charger_10.Dump_or_Direct <> mps_charger_10_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 10" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_11 <> 999 Then
            If status_mps_charger_11.Dump_or_Direct <> mps_charger_11_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 11" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_12 <> 999 Then
            If status_mps_charger_12.Dump_or_Direct <> mps_charger_12_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 12" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If


        If device_adress_hardware.adress_mps_charger_13 <> 999 Then
            If status_mps_charger_13.Dump_or_Direct <> mps_charger_13_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 13" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_charger_14 <> 999 Then
            If status_mps_charger_14.Dump_or_Direct <> mps_charger_14_Dump_or_Direct_create_system Then
                resulttext = resulttext + vbLf + "MPS OVP 14" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If
        If device_adress_hardware.adress_mps_charger_15 <> 999 Then
            If status_mps_charger_15.Dump_or_Direct <> mps_charger_15_Dump_or_Direct_create_system Then
                ' Last Dip7 check. When the hardware reports all sixteen chargers, all sixteen
                ' checks run, and each wrong setting adds its own line.
                resulttext = resulttext + vbLf + "MPS OVP 15" + "-->" + " Dip7 wrong setting on the hardware"
                device_status = False
            End If
        End If

        '##############################################################################################################


        If device_adress_hardware.adress_mps_load_00 <> 999 Then
            ' Load slots, reverse direction. They come after the Dip7 lines, so in the second
            ' section the LVD lines follow the charger setting checks.
            If device_adress_hardware.adress_mps_load_00 = Deviceadresses_software.adress_mps_load_00 Then
                ' The load group ends the reverse pass, so its lines are the last detail lines
                ' before the verdict.
                resulttext = resulttext + vbLf + "MPS LVD 00 found"
            Else
                ' Only the load field with the same number is compared. A load answering at an
                ' address that is configured only in a charger or MPPT slot still fails here.
                resulttext = resulttext + vbLf + "MPS LVD 00 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_01 <> 999 Then
            If device_adress_hardware.adress_mps_load_01 = Deviceadresses_software.adress_mps_load_01 Then
                resulttext = resulttext + vbLf + "MPS LVD 01 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 01 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_02 <> 999 Then
            If device_adress_hardware.adress_mps_load_02 = Deviceadresses_software.adress_mps_load_02 Then
                resulttext = resulttext + vbLf + "MPS LVD 02 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 02 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_03 <> 999 Then
            If device_adress_hardware.adress_mps_load_03 = Deviceadresses_software.adress_mps_load_03 Then
                resulttext = resulttext + vbLf + "MPS LVD 03 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 03 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_04 <> 999 Then
            If device_adress_hardware.adress_mps_load_04 = Deviceadresses_software.adress_mps_load_04 Then
                resulttext = resulttext + vbLf + "MPS LVD 04 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 04 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_05 <> 999 Then
            If device_adress_hardware.adress_mps_load_05 = Deviceadresses_software.adress_mps_load_05 Then
                resulttext = resulttext + vbLf + "MPS LVD 05 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 05 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_06 <> 999 Then
            If device_adress_hardware.adress_mps_load_06 = Deviceadresses_software.adress_mps_load_06 Then
                resulttext = resulttext + vbLf + "MPS LVD 06 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 06 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_07 <> 999 Then
            If device_adress_hardware.adress_mps_load_07 = Deviceadresses_software.adress_mps_load_07 Then
                resulttext = resulttext + vbLf + "MPS LVD 07 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 07 not in the software"
                ' Loads have no setting check, so in this pass a load adds at most one line, while
                ' a reported charger can add two.
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_08 <> 999 Then
            If device_adress_hardware.adress_mps_load_08 = Deviceadresses_software.adress_mps_load_08 Then
                resulttext = resulttext + vbLf + "MPS LVD 08 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 08 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_09 <> 999 Then
            If device_adress_hardware.adress_mps_load_09 = Deviceadresses_software.adress_mps_load_09 Then
                resulttext = resulttext + vbLf + "MPS LVD 09 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 09 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_10 <> 999 Then
            If device_adress_hardware.adress_mps_load_10 = Deviceadresses_software.adress_mps_load_10 Then
                resulttext = resulttext + vbLf + "MPS LVD 10 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 10 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_11 <> 999 Then
            If device_adress_hardware.adress_mps_load_11 = Deviceadresses_software.adress_mps_load_11 Then
                resulttext = resulttext + vbLf + "MPS LVD 11 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 11 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_12 <> 999 Then
            If device_adress_hardware.adress_mps_load_12 = Deviceadresses_software.adress_mps_load_12 Then
                resulttext = resulttext + vbLf + "MPS LVD 12 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 12 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_13 <> 999 Then
            If device_adress_hardware.adress_mps_load_13 = Deviceadresses_software.adress_mps_load_13 Then
                resulttext = resulttext + vbLf + "MPS LVD 13 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 13 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_14 <> 999 Then
            If device_adress_hardware.adress_mps_load_14 = Deviceadresses_software.adress_mps_load_14 Then
                resulttext = resulttext + vbLf + "MPS LVD 14 found"
            Else
                resulttext = resulttext + vbLf + "MPS LVD 14 not in the software"
                device_status = False
            End If
        End If

        If device_adress_hardware.adress_mps_load_15 <> 999 Then
            If device_adress_hardware.adress_mps_load_15 = Deviceadresses_software.adress_mps_load_15 Then
                resulttext = resulttext + vbLf + "MPS LVD 15 found"
            Else
                ' After this block the report holds at most 48 lines from the first pass and 64
                ' from the second, 48 address lines plus 16 Dip7 lines. Headers, blank lines and
                ' the verdict come on top of that.
                resulttext = resulttext + vbLf + "MPS LVD 15 not in the software"
                device_status = False
            End If
        End If
        ' device_status is a plain Boolean, so exactly one verdict line is appended, after a blank
        ' line.
        If device_status = False Then
            ' The verdict depends on device_status alone, and any of the three kinds of check can
            ' clear it. The final line therefore does not say which kind failed; the detail lines
            ' above do.
            resulttext = resulttext + vbLf + vbLf + "COMPARATION FAILED"
        End If
        If device_status = True Then
            ' With no configured and no reported slots at all, no detail lines appear, and this
            ' line follows the second header after a blank line. After a successful read, an empty
            ' system therefore compares as successful.
            resulttext = resulttext + vbLf + vbLf + "COMPARATION SUCCESSFULLY"
        End If

        ' True only when every configured slot matched, every reported slot was configured with
        ' the same address, and every reported charger had the expected Dip7 setting.
        Return device_status

    End Function

End Module
