''' <summary>
''' Puts shared global state into a known starting condition. One routine resets the
''' ALL_ACTUAL_SYSTEM_ADRESSES structure: it sets its number counter to 0 and writes 999 into all 64
''' address fields. The other clears entries 0 to 99 of the Datalogger_datasets_allowed_to_show flag
''' array. Neither routine reads anything or depends on the other, so they can be called in any
''' order. Each overwrites whatever the shared state held before, so calling it after setup discards
''' that setup.
''' </summary>
Module Initialisation

    ''' <summary>
    ''' The addresses are separate named fields, not array elements, so they are assigned one by one
    ''' instead of in a loop. There are four groups (mppt, mps_charger, mps_load, mcs), each
    ''' numbered 00 to 15.
    ''' </summary>
    Public Function function_initial()
        '------------------------Current Adress------------------------------
        ALL_ACTUAL_SYSTEM_ADRESSES.number = 0
        ' All 64 addresses get the identical value 999, so right after this call every address
        ' compares equal to every other. A field added to the structure needs its own line here,
        ' or it keeps its old value.
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_00 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_01 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_02 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_03 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_04 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_05 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_06 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_07 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_08 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_09 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_10 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_11 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_12 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_13 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_14 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_15 = 999
        ' The charger group repeats the mppt pattern with the same value.
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_00 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_01 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_02 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_03 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_04 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_05 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_06 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_07 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_08 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_09 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_10 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_11 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_12 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_13 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_14 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_15 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_00 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_01 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_02 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_03 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_04 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_05 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_06 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_07 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_08 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_09 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_10 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_11 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_12 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_13 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_14 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_load_15 = 999
        ' The mcs group is the last of the four, so after this line all 64 fields have been
        ' written.
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_00 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_01 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_02 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_03 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_04 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_05 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_06 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_07 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_08 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_09 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_10 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_11 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_12 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_13 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_14 = 999
        ALL_ACTUAL_SYSTEM_ADRESSES.adress_mcs_15 = 999
    End Function

    ''' <summary>
    ''' Clears flags by indexed writes for indices 0 through 99. The array's upper bound must be at
    ''' least 99, or the first missing index throws IndexOutOfRangeException. Any entries above 99
    ''' are left untouched.
    ''' </summary>
    Public Function set_Datalogger_datasets_allowed_to_show_to_false()
        Dim count_variable As Integer
        ' The upper bound of a For loop is inclusive, so with Step 1 the last index written is 99
        ' and 100 entries are cleared.
        For count_variable = 0 To 99 Step 1
            Datalogger_datasets_allowed_to_show(count_variable) = False
        Next
    End Function

End Module
