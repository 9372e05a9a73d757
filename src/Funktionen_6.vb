''' <summary>
''' Three helpers that fill or reset module-level data. adress_überschriften_ausgeben walks the 64
''' device address slots in ALL_ACTUAL_SYSTEM_ADRESSES and packs one heading string for each
''' configured slot into the caller's array, reporting the count through y. clearbyte_function
''' zeroes every element of a byte array in place. day_special_0_setzen zeroes a fixed prefix of the
''' 100 day_special_day arrays. None of the three calls another, and each delivers its results by
''' writing through its arguments or into shared arrays.
''' </summary>
Module Funktionen_6
    ''' <summary>
    ''' Builds the packed list of column headings, one per configured device, in a fixed order: MPPT
    ''' 00-15, then MPS LVD 00-15, then MPS OVP 00-15, then MCS 00-15. Slots whose address is 999
    ''' are skipped, so a heading's index in devices_text is not the device number. For example, if
    ''' only mppt_00, mppt_03 and mcs_02 are set, the result is "MPPT 00", "MPPT 03", "MCS 02" and y
    ''' = 3. devices_text must already hold up to 64 entries, or an IndexOutOfRangeException is
    ''' raised once that many slots are set.
    ''' </summary>
    Function adress_überschriften_ausgeben(ByVal adressen As Variablen_Strukturen.DEVICE_ADRESSES, ByRef devices_text() As String, ByRef y As Integer)
        ' y is both the next write index and, on return, the number of headings written. It
        ' restarts at 0 on every call. Entries at y and above keep whatever an earlier call left
        ' there, so callers should read only the first y entries.
        y = 0
        'MPPT
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_00 <> 999 Then
            ' The write comes before the increment, so the first configured slot lands at index 0
            ' and y then counts it. Swapping these two lines would leave index 0 unwritten and
            ' shift every heading one place to the right.
            devices_text(y) = "MPPT 00"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_01 <> 999 Then
            ' Each slot is tested on its own, so a gap does not stop later slots from being
            ' listed. If 00 and 02 are set but 01 holds 999, MPPT 00 goes to index 0 and MPPT 02
            ' goes to index 1.
            devices_text(y) = "MPPT 01"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_02 <> 999 Then
            devices_text(y) = "MPPT 02"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_03 <> 999 Then
            devices_text(y) = "MPPT 03"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_04 <> 999 Then
            devices_text(y) = "MPPT 04"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_05 <> 999 Then
            devices_text(y) = "MPPT 05"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_06 <> 999 Then
            devices_text(y) = "MPPT 06"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_07 <> 999 Then
            devices_text(y) = "MPPT 07"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_08 <> 999 Then
            devices_text(y) = "MPPT 08"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_09 <> 999 Then
            devices_text(y) = "MPPT 09"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_10 <> 999 Then
            ' The heading text is written out for each slot. Its two-digit number matches the
            ' suffix of the address field tested, so a new slot needs both a new test and its own
            ' literal.
            devices_text(y) = "MPPT 10"
            y += 1
        End If

        ' Only the exact value 999 marks an empty slot. Any other value, including 0 or a negative
        ' number, counts as configured and gets a heading.
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_11 <> 999 Then
            devices_text(y) = "MPPT 11"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_12 <> 999 Then
            devices_text(y) = "MPPT 12"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_13 <> 999 Then
            devices_text(y) = "MPPT 13"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_14 <> 999 Then
            devices_text(y) = "MPPT 14"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_15 <> 999 Then
            ' After the MPPT block y lies between 0 and 16, and that value is the index where the
            ' first MPS LVD heading will be written.
            devices_text(y) = "MPPT 15"
            y += 1
        End If
        'MPS LVD Anschluss 
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_00 <> 999 Then
            ' The LVD headings are driven by the adress_mps_load_ fields. A search for the label
            ' text will therefore not lead to the address fields, and the reverse also holds.
            devices_text(y) = "MPS LVD 00"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_01 <> 999 Then
            devices_text(y) = "MPS LVD 01"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_02 <> 999 Then
            devices_text(y) = "MPS LVD 02"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_03 <> 999 Then
            devices_text(y) = "MPS LVD 03"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_04 <> 999 Then
            devices_text(y) = "MPS LVD 04"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_05 <> 999 Then
            devices_text(y) = "MPS LVD 05"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_06 <> 999 Then
            devices_text(y) = "MPS LVD 06"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_07 <> 999 Then
            devices_text(y) = "MPS LVD 07"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_08 <> 999 Then
            devices_text(y) = "MPS LVD 08"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_09 <> 999 Then
            devices_text(y) = "MPS LVD 09"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_10 <> 999 Then
            devices_text(y) = "MPS LVD 10"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_11 <> 999 Then
            devices_text(y) = "MPS LVD 11"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_12 <> 999 Then
            devices_text(y) = "MPS LVD 12"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_13 <> 999 Then
            devices_text(y) = "MPS LVD 13"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_14 <> 999 Then
            devices_text(y) = "MPS LVD 14"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_15 <> 999 Then
            ' Once the LVD block ends, y is at most 32, and it counts MPPT and LVD headings
            ' together with no marker between the groups.
            devices_text(y) = "MPS LVD 15"
            y += 1
        End If
        'MPS Charger 
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_00 <> 999 Then
            ' The OVP headings are driven by the adress_mps_charger_ fields. As in the other
            ' groups, their position in devices_text depends on how many MPPT and LVD slots were
            ' set before them.
            devices_text(y) = "MPS OVP 00"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_01 <> 999 Then
            devices_text(y) = "MPS OVP 01"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_02 <> 999 Then
            devices_text(y) = "MPS OVP 02"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_03 <> 999 Then
            devices_text(y) = "MPS OVP 03"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_04 <> 999 Then
            devices_text(y) = "MPS OVP 04"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_05 <> 999 Then
            devices_text(y) = "MPS OVP 05"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_06 <> 999 Then
            devices_text(y) = "MPS OVP 06"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_07 <> 999 Then
            devices_text(y) = "MPS OVP 07"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_08 <> 999 Then
            devices_text(y) = "MPS OVP 08"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_09 <> 999 Then
            devices_text(y) = "MPS OVP 09"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_10 <> 999 Then
            devices_text(y) = "MPS OVP 10"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_11 <> 999 Then
            devices_text(y) = "MPS OVP 11"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_12 <> 999 Then
            devices_text(y) = "MPS OVP 12"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_13 <> 999 Then
            devices_text(y) = "MPS OVP 13"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_14 <> 999 Then
            devices_text(y) = "MPS OVP 14"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_15 <> 999 Then
            ' At this point y is at most 48. A caller that needs to know where one device group
            ' ends cannot tell from devices_text alone, because only the heading prefix tells the
            ' groups apart.
            devices_text(y) = "MPS OVP 15"
            y += 1
        End If
        'MCS 
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_00 <> 999 Then
            ' The MCS index is the count of earlier headings. With two MPPT slots, one LVD slot
            ' and no OVP slots set, y is 3 here, so MCS 00 is written at devices_text(3) and y
            ' becomes 4.
            devices_text(y) = "MCS 00"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_01 <> 999 Then
            devices_text(y) = "MCS 01"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_02 <> 999 Then
            devices_text(y) = "MCS 02"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_03 <> 999 Then
            devices_text(y) = "MCS 03"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_04 <> 999 Then
            devices_text(y) = "MCS 04"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_05 <> 999 Then
            devices_text(y) = "MCS 05"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_06 <> 999 Then
            devices_text(y) = "MCS 06"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_07 <> 999 Then
            devices_text(y) = "MCS 07"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_08 <> 999 Then
            devices_text(y) = "MCS 08"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_09 <> 999 Then
            devices_text(y) = "MCS 09"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_10 <> 999 Then
            devices_text(y) = "MCS 10"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_11 <> 999 Then
            devices_text(y) = "MCS 11"
            y += 1
        End If

        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_12 <> 999 Then
            devices_text(y) = "MCS 12"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_13 <> 999 Then
            devices_text(y) = "MCS 13"
            y += 1
        End If
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_14 <> 999 Then
            devices_text(y) = "MCS 14"
            y += 1
        End If

        ' This 64th possible write, at index 63, happens only when every slot is configured. For
        ' that case devices_text needs an upper bound of at least 63, and y ends at 64.
        If ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_15 <> 999 Then
            devices_text(y) = "MCS 15"
            y += 1
        End If

    End Function
    ''' <summary>
    ''' Arrays are reference types, so passing byte_to_clear ByVal still lets this loop zero the
    ''' caller's array in place. The array length is not changed. A zero-length array passes through
    ''' untouched, and a Nothing array raises a NullReferenceException on .Length.
    ''' </summary>
    Function clearbyte_function(ByVal byte_to_clear() As Byte, ByRef byte_cleared() As Byte)
        ' The bound is taken from the array itself, so arrays of any length are cleared
        ' completely. With a Length of 0 the range 0 To -1 runs no passes.
        For i = 0 To byte_to_clear.Length - 1
            ' The assignment goes to the array object the caller passed in, so every variable that
            ' refers to that same array sees the zeros after the call returns.
            byte_to_clear(i) = 0
        Next
    End Function
    ''' <summary>
    ''' Zeroes the first 19000 entries (indices 0 to 18999) of each of the 100 special-day arrays,
    ''' 00 to 99. That is 1,900,000 writes per call. Every array must already be allocated with at
    ''' least 19000 elements. Otherwise the loop throws partway through, leaving some arrays cleared
    ''' and others not. Array lengths are not changed, and entries past index 18999 keep their
    ''' values.
    ''' </summary>
    Function day_special_0_setzen()
        ' The bound is fixed at 19000 rather than taken from each array's length. If any array is
        ' resized below 19000, this count must be lowered to match.
        For i = 0 To 19000 - 1
            ' All 100 arrays are cleared at one index before the loop moves to the next index. So
            ' if, say, day_special_day_50 had only 10000 elements, the exception at i = 10000
            ' would come after arrays 00 to 49 had been zeroed through index 10000 and arrays 50
            ' to 99 through index 9999.
            day_special_day_00(i) = 0
            day_special_day_01(i) = 0
            day_special_day_02(i) = 0
            day_special_day_03(i) = 0
            day_special_day_04(i) = 0
            day_special_day_05(i) = 0
            day_special_day_06(i) = 0
            day_special_day_07(i) = 0
            day_special_day_08(i) = 0
            day_special_day_09(i) = 0
            day_special_day_10(i) = 0
            day_special_day_11(i) = 0
            day_special_day_12(i) = 0
            day_special_day_13(i) = 0
            day_special_day_14(i) = 0
            day_special_day_15(i) = 0
            day_special_day_16(i) = 0
            day_special_day_17(i) = 0
            day_special_day_18(i) = 0
            day_special_day_19(i) = 0
            day_special_day_20(i) = 0
            day_special_day_21(i) = 0
            day_special_day_22(i) = 0
            day_special_day_23(i) = 0
            day_special_day_24(i) = 0
            day_special_day_25(i) = 0
            day_special_day_26(i) = 0
            day_special_day_27(i) = 0
            day_special_day_28(i) = 0
            day_special_day_29(i) = 0
            day_special_day_30(i) = 0
            day_special_day_31(i) = 0
            day_special_day_32(i) = 0
            day_special_day_33(i) = 0
            day_special_day_34(i) = 0
            day_special_day_35(i) = 0
            day_special_day_36(i) = 0
            day_special_day_37(i) = 0
            day_special_day_38(i) = 0
            day_special_day_39(i) = 0
            day_special_day_40(i) = 0
            day_special_day_41(i) = 0
            day_special_day_42(i) = 0
            day_special_day_43(i) = 0
            day_special_day_44(i) = 0
            day_special_day_45(i) = 0
            day_special_day_46(i) = 0
            day_special_day_47(i) = 0
            day_special_day_48(i) = 0
            day_special_day_49(i) = 0
            day_special_day_50(i) = 0
            day_special_day_51(i) = 0
            day_special_day_52(i) = 0
            day_special_day_53(i) = 0
            day_special_day_54(i) = 0
            day_special_day_55(i) = 0
            day_special_day_56(i) = 0
            day_special_day_57(i) = 0
            day_special_day_58(i) = 0
            day_special_day_59(i) = 0
            day_special_day_60(i) = 0
            day_special_day_61(i) = 0
            day_special_day_62(i) = 0
            day_special_day_63(i) = 0
            day_special_day_64(i) = 0
            day_special_day_65(i) = 0
            day_special_day_66(i) = 0
            day_special_day_67(i) = 0
            day_special_day_68(i) = 0
            day_special_day_69(i) = 0
            day_special_day_70(i) = 0
            day_special_day_71(i) = 0
            day_special_day_72(i) = 0
            day_special_day_73(i) = 0
            day_special_day_74(i) = 0
            day_special_day_75(i) = 0
            day_special_day_76(i) = 0
            day_special_day_77(i) = 0
            day_special_day_78(i) = 0
            day_special_day_79(i) = 0
            day_special_day_80(i) = 0
            day_special_day_81(i) = 0
            day_special_day_82(i) = 0
            day_special_day_83(i) = 0
            day_special_day_84(i) = 0
            day_special_day_85(i) = 0
            day_special_day_86(i) = 0
            day_special_day_87(i) = 0
            day_special_day_88(i) = 0
            day_special_day_89(i) = 0
            day_special_day_90(i) = 0
            day_special_day_91(i) = 0
            day_special_day_92(i) = 0
            day_special_day_93(i) = 0
            day_special_day_94(i) = 0
            day_special_day_95(i) = 0
            day_special_day_96(i) = 0
            day_special_day_97(i) = 0
            day_special_day_98(i) = 0
            ' Array 99 is the last one written at each index. Once the pass for i = 18999
            ' completes, every one of the 100 arrays holds zeros in indices 0 through 18999.
            day_special_day_99(i) = 0
        Next
    End Function
End Module
