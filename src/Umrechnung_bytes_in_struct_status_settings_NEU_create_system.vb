Option Explicit On
Partial Module Umrechnung_bytes_in_struct_status_settings_NEU

    ''' <summary>
    ''' Builds the status buffer for a newly created system. It clears a fixed header, then lays out
    ''' one block per present device in this family order: trackers, loads, chargers, current
    ''' sensors. The result exists only in data_bytes, which the caller passes ByRef. The function
    ''' never assigns its own return value, so callers read the buffer rather than the result.
    ''' </summary>
    Public Function structure_values_in_status_mcu_only_for_create_system(ByRef data_bytes() As Byte,
                                                              ByVal Excisting_Adresses As Variablen_Strukturen.DEVICE_ADRESSES,
                                                              ByVal mcu_status_structure As Variablen_Strukturen.STATUS_VALUES_MCU,
                                                              ByVal mps_charger_status_structure_00 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_01 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_02 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_03 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_04 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_05 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_06 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_07 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_08 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_09 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_10 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_11 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_12 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_13 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_14 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_charger_status_structure_15 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER,
                                                              ByVal mps_load_status_structure_00 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_01 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_02 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_03 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_04 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_05 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_06 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_07 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_08 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_09 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_10 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_11 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_12 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_13 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_14 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mps_load_status_structure_15 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD,
                                                              ByVal mppt_status_structure_00 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_01 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_02 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_03 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_04 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_05 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_06 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_07 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_08 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_09 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_10 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_11 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_12 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_13 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_14 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mppt_status_structure_15 As Variablen_Strukturen.STATUS_VALUES_MPPT,
                                                              ByVal mcs_status_structure_00 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_01 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_02 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_03 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_04 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_05 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_06 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_07 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_08 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_09 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_10 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_11 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_12 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_13 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_14 As Variablen_Strukturen.STATUS_VALUES_MCS,
                                                              ByVal mcs_status_structure_15 As Variablen_Strukturen.STATUS_VALUES_MCS)

        ' One counter is shared by every zeroing loop below. Each For resets it, so no loop
        ' depends on the value a previous one left behind.
        Dim i As Integer = 0
        '########################################################################
        '########################################################################
        '########################################################################
        ' 4. bitte eintragen alles neuen Strukturen

        '#################################################
        '#################################################
        '#################################################
        '##### löschen der variabeln für neue daten ######

        For i = 0 To 46  ' Byte_Array_Len-1 dank 1 
            ' Clears indexes 0 to 46 only, so data_bytes must hold at least 47 bytes. Indexes 47
            ' to 71 lie between this header and the first device block and are not written
            ' anywhere in this function.
            data_bytes(i) = 0
        Next
        '#################################################
        '##### structure 00 #####################
        '#################################################
        '#################################################

        ' structure 01= mppt ; 0x01 = 01 ;
        '#################################################
        ' structure 02= mps charger ; 0x02 = 02 ;
        ' structure 03= mps last; 0x03 = 03 ;
        ' structure 04= mCS; 0x04 = 04 ;
        ' structure 05= mCP; 0x05 = 05 ;
        ' structure 06= mapl; 0x06 = 06 ;
        ' structure 07= mapl; 0x07 = 07 ;


        '#####################################################################
        '#####################################################################

        ' By updating the data_byte array, it has to be filled completelly
        ' depending on the number of mppts, that are used



        Dim diff_to_next_bytes_for_status_stucture_mps_charger As Integer = 39
        ' Strides between consecutive blocks of one family are 35 for trackers, 33 for loads, 39
        ' for chargers and 34 for current sensors. Each stride is longer than the part of the
        ' block this function touches (24, 23, 28 and 23 bytes), so the tail of every stride keeps
        ' whatever the buffer held before. Changing any stride shifts every later block, including
        ' all blocks of the families that follow.
        Dim diff_to_next_bytes_for_status_stucture_mps_load As Integer = 33
        ' This is the tracker stride, the only stride whose name has no family suffix. Sixteen
        ' present trackers span 16 × 35 = 560 bytes, indexes 72 to 631, but only the first 24
        ' bytes of each stride are cleared.
        Dim diff_to_next_bytes_for_status_stucture As Integer = 35
        ' This is the sensor stride. Sensors are the last family, so the stride added after the
        ' final present sensor is never written into. With all 16 sensors present the strides span
        ' 1784 to 2327, but writes stop at 2316.
        Dim diff_to_next_bytes_for_status_stucture_mcs As Integer = 34
        ' The first device block starts at 72, and this offset only ever grows. With all 64
        ' devices present, the last current sensor block starts at 72 + 16*35 + 16*33 + 16*39 +
        ' 15*34 = 2294 and clears up to index 2316. The array therefore needs at least 2317 bytes.
        ' A shorter one throws IndexOutOfRangeException part way through, after the earlier blocks
        ' have already been written.
        Dim data_bytes_adaptor As Integer = 72 ' in this case, we need to filll the bytes 


        ' mppt_status_structure_00 - 15
        If Excisting_Adresses.adress_mppt_00 <> 999 Then 'index starts with 00
            ' A present tracker gets the first 24 bytes of its 35-byte stride set to zero and
            ' nothing else.
            For i = 0 To 23
                ' Nothing checks the array length against the number of present devices before
                ' this write; an index past the end raises IndexOutOfRangeException here.
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' The offset advances only for a present tracker. An absent one leaves it unchanged,
            ' so the next present tracker moves up into its place. Example: with only trackers 00
            ' and 03 present, their blocks start at 72 and 107.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' The comparison with 999 is the only presence test. Any other address value, zero
        ' included, reserves a block.
        If Excisting_Adresses.adress_mppt_01 <> 999 Then 'index starts with 01
            ' If trackers 00 and 01 are both present, this clears 107 to 130. Bytes 131 to 141,
            ' the last 11 of the 35-byte stride, keep their earlier contents.
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' The addition sits inside the If. An absent tracker 01 therefore leaves the offset at
            ' 107 when tracker 00 was present and at 72 when it was not.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 02 can start at 72, 107 or 142. That is 72 plus 35 times the number of present
        ' trackers among 00 and 01.
        If Excisting_Adresses.adress_mppt_02 <> 999 Then 'index starts with 02
            For i = 0 To 23
                ' With all earlier trackers present, these writes cover 142 to 165.
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' Every tracker step adds the same 35. The start of any tracker is therefore 72 + 35 ×
            ' the number of present trackers with a lower index.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' With trackers 00 and 02 present and 01 absent, tracker 03 starts at 142.
        If Excisting_Adresses.adress_mppt_03 <> 999 Then 'index starts with 03
            For i = 0 To 23
                ' With all earlier trackers present, this clears 177 to 200 and leaves 201 to 211
                ' untouched.
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' After this step the offset lies between 72, when none of trackers 00 to 03 is
            ' present, and 212, when all four are.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' With all earlier trackers present, tracker 04 occupies the stride 212 to 246 and clears
        ' 212 to 235.
        If Excisting_Adresses.adress_mppt_04 <> 999 Then 'index starts with 04
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' The offset after tracker 04 is at most 247.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 05 starts at 247 at the latest and then clears 247 to 270. If only trackers 05
        ' and 09 are present, they start at 72 and 107.
        If Excisting_Adresses.adress_mppt_05 <> 999 Then 'index starts with 05
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' When every earlier tracker is present, the offset reaches 282 here.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 06 starts at 282 at the latest and then clears 282 to 305.
        If Excisting_Adresses.adress_mppt_06 <> 999 Then 'index starts with 06
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' When all earlier trackers are present, tracker 07 clears 317 to 340.
        If Excisting_Adresses.adress_mppt_07 <> 999 Then 'index starts with 07
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' After the eighth tracker step, the offset is at most 352.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If

        ' Indexes 08 to 15 follow the same rule. The blocks are tested in index order, so a higher
        ' index never lands before a lower present one.
        If Excisting_Adresses.adress_mppt_08 <> 999 Then 'index starts with 08
            ' Tracker 08 starts at 352 at the latest and then clears 352 to 375.
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 09 starts at 387 at the latest and then clears 387 to 410.
        If Excisting_Adresses.adress_mppt_09 <> 999 Then 'index starts with 09
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 10 starts at 422 at the latest and then clears 422 to 445.
        If Excisting_Adresses.adress_mppt_10 <> 999 Then 'index starts with 10
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 11 starts at 457 at the latest and then clears 457 to 480.
        If Excisting_Adresses.adress_mppt_11 <> 999 Then 'index starts with 11
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 12 starts at 492 at the latest and then clears 492 to 515.
        If Excisting_Adresses.adress_mppt_12 <> 999 Then 'index starts with 12
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 13 starts at 527 at the latest and then clears 527 to 550.
        If Excisting_Adresses.adress_mppt_13 <> 999 Then 'index starts with 13
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' Tracker 14 starts at 562 at the latest and then clears 562 to 585.
        If Excisting_Adresses.adress_mppt_14 <> 999 Then 'index starts with 14
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' After tracker 14, the offset is at most 597.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If
        ' After the last tracker, the offset is 72 + 35 times the number of present trackers, and
        ' the load blocks begin there. For example, four trackers put the first load block at 212.
        If Excisting_Adresses.adress_mppt_15 <> 999 Then 'index starts with 15
            ' When tracker 15 and all lower trackers are present, this clears 597 to 620 and
            ' leaves 621 to 631 untouched.
            For i = 0 To 23
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' With all 16 trackers present, the offset reaches 632 here, so the first load block
            ' then starts at 632.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture
        End If

        '#################################################
        '#################################################
        '#################################################
        '##############################################
        ' mps_load_00 
        '########################################################
        ' by updating the 2. mppt function, the Byte_Array_Len-1 has to changed as well


        If Excisting_Adresses.adress_mps_load_00 <> 999 Then 'index starts with 00
            ' Load blocks follow directly after the last tracker block. The first 22 bytes are
            ' cleared, and byte 22 receives the grounding setting.
            For i = 0 To 21
                ' With all 16 trackers present, this clears 632 to 653 for load 00. Bytes 23 to 32
                ' of each load stride, 655 to 664 here, are never written.
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' The helper is given byte 22 as it currently stands in the buffer, and its result
            ' replaces that byte. Loads pass 3 as the first argument, where chargers pass 2 for
            ' their grounding.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_00.grounding, data_bytes(data_bytes_adaptor + 22))

            ' Worked offsets: with two trackers and one load present, the load block starts at
            ' 142, its grounding byte is 164, and the next block of any family starts at 175.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_01
        If Excisting_Adresses.adress_mps_load_01 <> 999 Then
            ' Load 01 sits 33 bytes after load 00 when both are present. If load 00 is absent,
            ' load 01 takes the position load 00 would have had.
            For i = 0 To 21
                ' With all trackers and load 00 present, this clears 665 to 686.
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the byte handed to the helper is 687, one past where the loop above
            ' stopped. Nothing earlier in this function writes 687, because load 00's writes end
            ' at 654, so the helper receives what the buffer held before the call.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_01.grounding, data_bytes(data_bytes_adaptor + 22))

            ' In the all-present case the offset becomes 698. With no trackers and only loads 00
            ' and 01 present, it becomes 138.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_02
        If Excisting_Adresses.adress_mps_load_02 <> 999 Then
            ' Load 02 starts at 698 at the latest and then clears 698 to 719. With no trackers and
            ' loads 00 and 01 absent, it starts at 72.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' The grounding byte is 720 in the all-present case. Loads are the only family whose
            ' settings byte is passed to its helper without being cleared first. Chargers clear
            ' byte 27 and sensors clear byte 18 before their helper calls.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_02.grounding, data_bytes(data_bytes_adaptor + 22))

            ' The offset after load 02 is at most 731.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_03
        If Excisting_Adresses.adress_mps_load_03 <> 999 Then
            ' Load 03 starts at 731 at the latest and then clears 731 to 752.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 753.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_03.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_04
        If Excisting_Adresses.adress_mps_load_04 <> 999 Then
            ' Load 04 starts at 764 at the latest and then clears 764 to 785.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 786.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_04.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_05
        If Excisting_Adresses.adress_mps_load_05 <> 999 Then
            ' Load 05 starts at 797 at the latest. With no trackers and only loads 02 and 05
            ' present, load 05 starts at 105 and its grounding byte is 127.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In the all-present case the grounding byte is 819.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_05.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_06
        If Excisting_Adresses.adress_mps_load_06 <> 999 Then
            ' Load 06 starts at 830 at the latest and then clears 830 to 851.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 852.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_06.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_07
        If Excisting_Adresses.adress_mps_load_07 <> 999 Then
            ' Load 07 starts at 863 at the latest and then clears 863 to 884.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 885.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_07.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_08
        If Excisting_Adresses.adress_mps_load_08 <> 999 Then
            ' Load 08 starts at 896 at the latest and then clears 896 to 917.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 918.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_08.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_09
        If Excisting_Adresses.adress_mps_load_09 <> 999 Then
            ' Load 09 starts at 929 at the latest and then clears 929 to 950.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 951.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_09.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_10
        If Excisting_Adresses.adress_mps_load_10 <> 999 Then
            ' Load 10 starts at 962 at the latest and then clears 962 to 983.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 984.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_10.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_11
        If Excisting_Adresses.adress_mps_load_11 <> 999 Then
            ' Load 11 starts at 995 at the latest and then clears 995 to 1016.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 1017.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_11.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_12
        If Excisting_Adresses.adress_mps_load_12 <> 999 Then
            ' Load 12 starts at 1028 at the latest and then clears 1028 to 1049.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 1050.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_12.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_13
        If Excisting_Adresses.adress_mps_load_13 <> 999 Then
            ' Load 13 starts at 1061 at the latest and then clears 1061 to 1082.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 1083.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_13.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_14
        If Excisting_Adresses.adress_mps_load_14 <> 999 Then
            ' Load 14 starts at 1094 at the latest and then clears 1094 to 1115.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 1116.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_14.grounding, data_bytes(data_bytes_adaptor + 22))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If
        '########################################################
        'mps_load_15
        If Excisting_Adresses.adress_mps_load_15 <> 999 Then
            ' Load 15 starts at 1127 at the latest and then clears 1127 to 1148.
            For i = 0 To 21
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' In that case the grounding byte is 1149. With all trackers and loads present, the
            ' offset then reaches 1160.
            data_bytes(data_bytes_adaptor + 22) = return_bit_depending_on_grounding(3, mps_load_status_structure_15.grounding, data_bytes(data_bytes_adaptor + 22))

            ' After the loads, the offset equals 72 + 35 per present tracker + 33 per present
            ' load. The chargers continue from there.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_load

        End If

        '#########################################################
        '### mps charger #########################################
        '#########################################################

        If Excisting_Adresses.adress_mps_charger_00 <> 999 Then 'index starts with 00
            ' A charger block clears bytes 0 to 27. Byte 27, which collects the three settings
            ' below, therefore starts from zero.
            For i = 0 To 27
                ' With all trackers and loads present, charger 00 clears 1160 to 1187. Its
                ' settings byte is 1187, and bytes 28 to 38 of the stride, 1188 to 1198, are not
                ' written.
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' Grounding goes in first, with argument 2. The next two calls are each given the byte
            ' returned by the call before, so the three settings build up in byte 27 instead of
            ' replacing one another.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_00.grounding, data_bytes(data_bytes_adaptor + 27))
            ' Dump_or_Direct is applied with argument 0 to the byte already holding the grounding
            ' setting.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_00.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            ' bank_or_pwm is applied with argument 1. After this line, byte 27 carries all three
            ' settings of this charger.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_00.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            ' Continuing the example: a charger placed after two trackers and one load starts at
            ' 175, keeps its settings at 202, and the next block starts at 214.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If

        ' Charger 01 follows charger 00 39 bytes later when both are present. If charger 00 is
        ' absent, charger 01 takes its position.
        If Excisting_Adresses.adress_mps_charger_01 <> 999 Then
            ' Charger 01 starts at 1199 at the latest and then clears 1199 to 1226. With only one
            ' load and no trackers present, charger 01 can start as early as 105.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' The loop above has just cleared byte 27, so the grounding helper is always given
            ' zero as the byte's starting value here.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_01.grounding, data_bytes(data_bytes_adaptor + 27))
            ' The three calls run in the same order in every charger block: grounding, then
            ' Dump_or_Direct, then bank_or_pwm. Swapping them changes the partial byte each helper
            ' receives.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_01.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_01.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            ' In the all-present case the offset becomes 1238.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_02 <> 999 Then
            ' Charger 02 starts at 1238 at the latest and then clears 1238 to 1265.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1265.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_02.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_02.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_02.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_03 <> 999 Then
            ' Charger 03 starts at 1277 at the latest and then clears 1277 to 1304.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1304.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_03.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_03.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_03.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_04 <> 999 Then
            ' Charger 04 starts at 1316 at the latest and then clears 1316 to 1343.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1343.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_04.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_04.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_04.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_05 <> 999 Then
            ' Charger 05 starts at 1355 at the latest and then clears 1355 to 1382.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1382.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_05.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_05.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_05.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If

        If Excisting_Adresses.adress_mps_charger_06 <> 999 Then
            ' Charger 06 starts at 1394 at the latest and then clears 1394 to 1421.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1421.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_06.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_06.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_06.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_07 <> 999 Then
            ' Charger 07 starts at 1433 at the latest. With only load 00 and charger 07 present,
            ' it starts at 105 and its settings byte is 132.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In the all-present case the settings byte is 1460.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_07.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_07.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_07.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_08 <> 999 Then
            ' Charger 08 starts at 1472 at the latest and then clears 1472 to 1499.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1499.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_08.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_08.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_08.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_09 <> 999 Then
            ' Charger 09 starts at 1511 at the latest and then clears 1511 to 1538.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1538.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_09.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_09.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_09.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If

        If Excisting_Adresses.adress_mps_charger_10 <> 999 Then
            ' Charger 10 starts at 1550 at the latest and then clears 1550 to 1577.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1577.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_10.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_10.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_10.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_11 <> 999 Then
            ' Charger 11 starts at 1589 at the latest and then clears 1589 to 1616.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1616.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_11.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_11.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_11.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_12 <> 999 Then
            ' Charger 12 starts at 1628 at the latest and then clears 1628 to 1655.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1655.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_12.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_12.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_12.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_13 <> 999 Then
            ' Charger 13 starts at 1667 at the latest and then clears 1667 to 1694.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1694.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_13.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_13.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_13.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        If Excisting_Adresses.adress_mps_charger_14 <> 999 Then
            ' Charger 14 starts at 1706 at the latest and then clears 1706 to 1733.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1733.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_14.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_14.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_14.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If
        ' After the last charger, the offset is 72 + 35 per tracker + 33 per load + 39 per
        ' charger, counting only present devices. The current sensor blocks start there.
        If Excisting_Adresses.adress_mps_charger_15 <> 999 Then
            ' Charger 15 starts at 1745 at the latest and then clears 1745 to 1772.
            For i = 0 To 27
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the settings byte is 1772.
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_grounding(2, mps_charger_status_structure_15.grounding, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_DUMP_or_Direct(0, mps_charger_status_structure_15.Dump_or_Direct, data_bytes(data_bytes_adaptor + 27))
            data_bytes(data_bytes_adaptor + 27) = return_bit_depending_on_Bank_or_Pwm(1, mps_charger_status_structure_15.bank_or_pwm, data_bytes(data_bytes_adaptor + 27))

            ' With every tracker, load and charger present, the offset reaches 1784 here. Bytes
            ' 1773 to 1783 of the last charger stride are not written.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mps_charger
        End If


        ' These lines print the module-level status_mcs_xx structures from
        ' Variablen_Strukturen_Definiert, not the mcs_status_structure_xx parameters the buffer is
        ' filled from, so the two can show different values. Debug.WriteLine only runs in builds
        ' with DEBUG defined and has no effect on data_bytes.
        System.Diagnostics.Debug.WriteLine(" ")
        ' The & operator turns each field value into its string form for the output.
        ' Debug.WriteLine is marked conditional on DEBUG, so when DEBUG is not defined the
        ' compiler drops the call together with its argument expressions, and these fields are not
        ' read at all.
        System.Diagnostics.Debug.WriteLine("status_mcs_00.resolution: " & Variablen_Strukturen_Definiert.status_mcs_00.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_01.resolution: " & Variablen_Strukturen_Definiert.status_mcs_01.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_02.resolution: " & Variablen_Strukturen_Definiert.status_mcs_02.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_03.resolution: " & Variablen_Strukturen_Definiert.status_mcs_03.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_04.resolution: " & Variablen_Strukturen_Definiert.status_mcs_04.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_05.resolution: " & Variablen_Strukturen_Definiert.status_mcs_05.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_06.resolution: " & Variablen_Strukturen_Definiert.status_mcs_06.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_07.resolution: " & Variablen_Strukturen_Definiert.status_mcs_07.resolution)
        ' All 16 indexes are printed in order, whatever the address values are, so an index whose
        ' address is 999 still shows a resolution.
        System.Diagnostics.Debug.WriteLine("status_mcs_08.resolution: " & Variablen_Strukturen_Definiert.status_mcs_08.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_09.resolution: " & Variablen_Strukturen_Definiert.status_mcs_09.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_10.resolution: " & Variablen_Strukturen_Definiert.status_mcs_10.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_11.resolution: " & Variablen_Strukturen_Definiert.status_mcs_11.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_12.resolution: " & Variablen_Strukturen_Definiert.status_mcs_12.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_13.resolution: " & Variablen_Strukturen_Definiert.status_mcs_13.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_14.resolution: " & Variablen_Strukturen_Definiert.status_mcs_14.resolution)
        System.Diagnostics.Debug.WriteLine("status_mcs_15.resolution: " & Variablen_Strukturen_Definiert.status_mcs_15.resolution)

        ' The line holding a single space separates the resolution group from the current range
        ' group in the output.
        System.Diagnostics.Debug.WriteLine(" ")
        ' Current ranges are also read from the module-level structures, printed for all 16
        ' indexes whether or not the device is present.
        System.Diagnostics.Debug.WriteLine("status_mcs_00.current_range: " & Variablen_Strukturen_Definiert.status_mcs_00.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_01.current_range: " & Variablen_Strukturen_Definiert.status_mcs_01.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_02.current_range: " & Variablen_Strukturen_Definiert.status_mcs_02.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_03.current_range: " & Variablen_Strukturen_Definiert.status_mcs_03.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_04.current_range: " & Variablen_Strukturen_Definiert.status_mcs_04.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_05.current_range: " & Variablen_Strukturen_Definiert.status_mcs_05.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_06.current_range: " & Variablen_Strukturen_Definiert.status_mcs_06.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_07.current_range: " & Variablen_Strukturen_Definiert.status_mcs_07.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_08.current_range: " & Variablen_Strukturen_Definiert.status_mcs_08.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_09.current_range: " & Variablen_Strukturen_Definiert.status_mcs_09.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_10.current_range: " & Variablen_Strukturen_Definiert.status_mcs_10.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_11.current_range: " & Variablen_Strukturen_Definiert.status_mcs_11.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_12.current_range: " & Variablen_Strukturen_Definiert.status_mcs_12.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_13.current_range: " & Variablen_Strukturen_Definiert.status_mcs_13.current_range)
        System.Diagnostics.Debug.WriteLine("status_mcs_14.current_range: " & Variablen_Strukturen_Definiert.status_mcs_14.current_range)
        ' This is the last of the 16 current range lines, printed in index order 00 to 15.
        System.Diagnostics.Debug.WriteLine("status_mcs_15.current_range: " & Variablen_Strukturen_Definiert.status_mcs_15.current_range)



        ' A separator line between the current range group and the grounding group.
        System.Diagnostics.Debug.WriteLine(" ")
        ' Grounding values are likewise printed from the module-level structures for all 16
        ' indexes.
        System.Diagnostics.Debug.WriteLine("status_mcs_00.grounding: " & Variablen_Strukturen_Definiert.status_mcs_00.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_01.grounding: " & Variablen_Strukturen_Definiert.status_mcs_01.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_02.grounding: " & Variablen_Strukturen_Definiert.status_mcs_02.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_03.grounding: " & Variablen_Strukturen_Definiert.status_mcs_03.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_04.grounding: " & Variablen_Strukturen_Definiert.status_mcs_04.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_05.grounding: " & Variablen_Strukturen_Definiert.status_mcs_05.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_06.grounding: " & Variablen_Strukturen_Definiert.status_mcs_06.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_07.grounding: " & Variablen_Strukturen_Definiert.status_mcs_07.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_08.grounding: " & Variablen_Strukturen_Definiert.status_mcs_08.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_09.grounding: " & Variablen_Strukturen_Definiert.status_mcs_09.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_10.grounding: " & Variablen_Strukturen_Definiert.status_mcs_10.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_11.grounding: " & Variablen_Strukturen_Definiert.status_mcs_11.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_12.grounding: " & Variablen_Strukturen_Definiert.status_mcs_12.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_13.grounding: " & Variablen_Strukturen_Definiert.status_mcs_13.grounding)
        System.Diagnostics.Debug.WriteLine("status_mcs_14.grounding: " & Variablen_Strukturen_Definiert.status_mcs_14.grounding)
        ' This ends the 16 grounding lines, which are printed in the same index order as the two
        ' groups above.
        System.Diagnostics.Debug.WriteLine("status_mcs_15.grounding: " & Variablen_Strukturen_Definiert.status_mcs_15.grounding)

        ' This separator closes the module-level groups. The lines that follow print the parameter
        ' copies instead.
        System.Diagnostics.Debug.WriteLine(" ")




        '###########################################################################################################
        '###################### is in mcs_short_gui.vb for i2c!
        System.Diagnostics.Debug.WriteLine("mcs_status_structure_00.grounding:     " & mcs_status_structure_00.grounding)
        ' These print the parameter values for current sensor 00 before any sensor block is built,
        ' whether or not sensor 00 is present.
        System.Diagnostics.Debug.WriteLine("mcs_status_structure_00.resolution:    " & mcs_status_structure_00.resolution)
        ' This is the same current_range that sensor 00's block, if present, passes to the range
        ' helper for its byte 19.
        System.Diagnostics.Debug.WriteLine("mcs_status_structure_00.current_range: " & mcs_status_structure_00.current_range)
        ' A separator after the three parameter lines for sensor 00.
        System.Diagnostics.Debug.WriteLine(" ")


        ' Current sensor blocks come last. Each one clears bytes 0 to 22. Byte 18 then receives
        ' grounding and resolution, and byte 19 receives the current range.
        If Excisting_Adresses.adress_mcs_00 <> 999 Then

            ' With every other device present, sensor 00 clears 1784 to 1806. With no trackers,
            ' loads or chargers present, it clears 72 to 94.
            For i = 0 To 22
                ' After this loop, bytes 0 to 17 and 20 to 22 of the sensor block stay zero. Only
                ' bytes 18 and 19 are written again below, and bytes 23 to 33 of the stride are
                ' not touched.
                data_bytes(data_bytes_adaptor + i) = 0
            Next

            ' Grounding here goes through return_bit_depending_of_grounding ("of", not "on"), a
            ' separately named helper from the one loads and chargers call, so changing either
            ' helper does not affect the other family. Sensors pass 1 as the first argument.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_00.grounding, data_bytes(data_bytes_adaptor + 18))
            ' Resolution, with argument 0, is applied to the byte returned by the grounding call,
            ' so both settings end up in byte 18.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_00.resolution, data_bytes(data_bytes_adaptor + 18))

            ' Byte 19 takes the helper's result as a whole byte. Unlike byte 18, its earlier
            ' content is not passed in, so the current range alone decides its value.
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_00.current_range)

            ' Only sensor 00 repeats these debug lines inside its block.
            System.Diagnostics.Debug.WriteLine("mcs_status_structure_00.grounding:     " & mcs_status_structure_00.grounding)
            ' These run after the buffer writes for sensor 00. When sensor 00 is present, its
            ' three values therefore appear twice in the output: once before the block and once
            ' here.
            System.Diagnostics.Debug.WriteLine("mcs_status_structure_00.resolution:    " & mcs_status_structure_00.resolution)
            System.Diagnostics.Debug.WriteLine("mcs_status_structure_00.current_range: " & mcs_status_structure_00.current_range)
            System.Diagnostics.Debug.WriteLine(" ")

            ' Example continued: after two trackers, one load and one charger, sensor 00 starts at
            ' 214, with flags at 232 and the range byte at 233. The next sensor starts at 248.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If


        ' Sensor 01 sits 34 bytes after sensor 00 when both are present. If sensor 00 is absent,
        ' sensor 01 takes its position.
        If Excisting_Adresses.adress_mcs_01 <> 999 Then
            ' Sensor 01 starts at 1818 at the latest and then clears 1818 to 1840.
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In the all-present case the flag byte is 1836. The loop has just cleared it, so the
            ' grounding helper starts from zero.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_01.grounding, data_bytes(data_bytes_adaptor + 18))
            ' Resolution comes second and is given the grounding result. Swapping the two calls
            ' changes the byte each helper receives.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_01.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_01.current_range)

            ' In the all-present case the offset becomes 1852.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 02 starts at 1852 at the latest and then clears 1852 to 1874.
        If Excisting_Adresses.adress_mcs_02 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 1870 and the range byte is 1871.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_02.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_02.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_02.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 03 starts at 1886 at the latest. With only sensor 03 present and no other device,
        ' it starts at 72, its flag byte is 90 and its range byte is 91.
        If Excisting_Adresses.adress_mcs_03 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In the all-present case the flag byte is 1904.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_03.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_03.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_03.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 04 starts at 1920 at the latest and then clears 1920 to 1942.
        If Excisting_Adresses.adress_mcs_04 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 1938 and the range byte is 1939.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_04.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_04.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_04.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 05 starts at 1954 at the latest and then clears 1954 to 1976.
        If Excisting_Adresses.adress_mcs_05 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 1972 and the range byte is 1973.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_05.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_05.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_05.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 06 starts at 1988 at the latest and then clears 1988 to 2010.
        If Excisting_Adresses.adress_mcs_06 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2006 and the range byte is 2007.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_06.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_06.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_06.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 07 starts at 2022 at the latest and then clears 2022 to 2044.
        If Excisting_Adresses.adress_mcs_07 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2040 and the range byte is 2041.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_07.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_07.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_07.current_range)


            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 08 starts at 2056 at the latest and then clears 2056 to 2078.
        If Excisting_Adresses.adress_mcs_08 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2074 and the range byte is 2075.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_08.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_08.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_08.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 09 starts at 2090 at the latest and then clears 2090 to 2112.
        If Excisting_Adresses.adress_mcs_09 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2108 and the range byte is 2109.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_09.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_09.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_09.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

        ' Sensor 10 starts at 2124 at the latest and then clears 2124 to 2146.
        If Excisting_Adresses.adress_mcs_10 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2142 and the range byte is 2143.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_10.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_10.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_10.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If
        ' Sensor 11 starts at 2158 at the latest and then clears 2158 to 2180.
        If Excisting_Adresses.adress_mcs_11 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2176 and the range byte is 2177.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_11.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_11.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_11.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If
        ' Sensor 12 starts at 2192 at the latest and then clears 2192 to 2214.
        If Excisting_Adresses.adress_mcs_12 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2210 and the range byte is 2211.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_12.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_12.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_12.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If
        ' Sensor 13 starts at 2226 at the latest and then clears 2226 to 2248.
        If Excisting_Adresses.adress_mcs_13 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2244 and the range byte is 2245.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_13.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_13.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_13.current_range)

            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If
        ' Sensor 14 starts at 2260 at the latest and then clears 2260 to 2282.
        If Excisting_Adresses.adress_mcs_14 <> 999 Then
            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In that case the flag byte is 2278 and the range byte is 2279.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_14.grounding, data_bytes(data_bytes_adaptor + 18))
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_14.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_14.current_range)

            ' In the all-present case the offset becomes 2294.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If
        ' When every device of every family is present, this block starts at 2294 and its zeroing
        ' loop reaches index 2316, the highest index this function writes.
        If Excisting_Adresses.adress_mcs_15 <> 999 Then

            For i = 0 To 22
                data_bytes(data_bytes_adaptor + i) = 0
            Next
            ' In the all-present case the flag byte is 2312 and the range byte is 2313. Bytes 2314
            ' to 2316 remain zero from the loop above.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_of_grounding(1, mcs_status_structure_15.grounding, data_bytes(data_bytes_adaptor + 18))
            ' As in every sensor block, resolution is applied after grounding, to the same byte
            ' 18.
            data_bytes(data_bytes_adaptor + 18) = return_bit_depending_on_resolution(0, mcs_status_structure_15.resolution, data_bytes(data_bytes_adaptor + 18))

            'set current_range()
            data_bytes(data_bytes_adaptor + 19) = return_bit_depending_on_Current_range_calculation_MCS(mcs_status_structure_15.current_range)

            ' After the last sensor, the offset is 72 + 35 per tracker + 33 per load + 39 per
            ' charger + 34 per current sensor, counting only present devices; the running example
            ' gives 248. The value stays local, so a caller that needs the used length has to
            ' compute the same sum.
            data_bytes_adaptor = data_bytes_adaptor + diff_to_next_bytes_for_status_stucture_mcs
        End If

    End Function



End Module
