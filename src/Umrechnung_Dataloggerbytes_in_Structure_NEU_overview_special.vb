' Builds the column headings for a special datalogger overview table: ten fixed MCU headings, plus
' two value headings and eight status headings for each of sixteen device slots, chosen by the
' device type named in that slot. The caller passes the slot labels in device_text and gets the
' headings back through the output arrays. It must size those arrays beforehand, because nothing
' here resizes them. Each slot is first blanked, then classified by an exact label match, then
' filled from the heading set of its type.
Imports System
Imports System.IO.Ports

Partial Module Umrechnung_Dataloggerbytes_in_Structure_NEU

    ''' <summary>
    ''' Expects device_text and every slot array written below to hold at least 16 entries (indexes
    ''' 0 to 15), and text_mcu at least 10. A shorter array raises an IndexOutOfRangeException
    ''' part-way through, after earlier entries have already been overwritten.
    ''' </summary>
    Public Function give_overview_special_datalogger(ByVal device_text() As String, ByRef text_mcu() As String, ByRef text_value_1() As String, ByRef text_value_2() As String, ByRef text_value_3() As String, ByRef text_value_4() As String, ByRef text_status_1() As String, ByRef text_status_2() As String, ByRef text_status_3() As String, ByRef text_status_4() As String, ByRef text_status_5() As String, ByRef text_status_6() As String, ByRef text_status_7() As String, ByRef text_status_8() As String)

        Dim i As Integer


        ' The MCU headings do not depend on the device labels, so they are set once, before the
        ' slot loop.
        text_mcu(0) = text_ueberschrift1_MCU_detail_datalogger
        text_mcu(1) = text_ueberschrift2_MCU_detail_datalogger
        text_mcu(2) = text_ueberschrift3_MCU_detail_datalogger
        text_mcu(3) = text_ueberschrift4_MCU_detail_datalogger
        text_mcu(4) = text_ueberschrift5_MCU_detail_datalogger
        text_mcu(5) = text_ueberschrift6_MCU_detail_datalogger
        text_mcu(6) = text_ueberschrift7_MCU_detail_datalogger
        text_mcu(7) = text_ueberschrift8_MCU_detail_datalogger
        text_mcu(8) = text_ueberschrift9_MCU_detail_datalogger
        text_mcu(9) = text_ueberschrift10_MCU_detail_datalogger


        ' Clearing all ten slot columns first means that a slot matching no device type shows
        ' blanks, not headings left in the caller's arrays by a previous call.
        For i = 0 To 15
            text_value_1(i) = ""
            text_value_2(i) = ""
            text_status_1(i) = ""
            text_status_2(i) = ""
            text_status_3(i) = ""
            text_status_4(i) = ""
            text_status_5(i) = ""
            text_status_6(i) = ""
            text_status_7(i) = ""
            text_status_8(i) = ""

            ' Declared with an initializer inside the loop, so it is reset to an empty string for
            ' every slot, and a type found for one slot never carries into the next.
            Dim device_code As String = ""

            ' Labels must match exactly: the type text, a space and a two-digit number from 00 to
            ' 15, so "MPPT 7" or "MPPT 16" matches nothing. The number in the label need not equal
            ' the slot index; device_text(3) = "MPPT 12" still fills slot 3. A Nothing entry
            ' compares as an empty string and also matches nothing.
            If device_text(i) = "MPPT 00" Or device_text(i) = "MPPT 01" Or device_text(i) = "MPPT 02" Or device_text(i) = "MPPT 03" Or device_text(i) = "MPPT 04" Or device_text(i) = "MPPT 05" Or device_text(i) = "MPPT 06" Or device_text(i) = "MPPT 07" Or device_text(i) = "MPPT 08" Or device_text(i) = "MPPT 09" Or device_text(i) = "MPPT 10" Or device_text(i) = "MPPT 11" Or device_text(i) = "MPPT 12" Or device_text(i) = "MPPT 13" Or device_text(i) = "MPPT 14" Or device_text(i) = "MPPT 15" Then device_code = "MPPT"
            ' OVP labels are classed as the charger type and LVD labels as the load type. The four
            ' label families share no strings, so at most one of these four tests sets device_code
            ' for a slot.
            If device_text(i) = "MPS OVP 00" Or device_text(i) = "MPS OVP 01" Or device_text(i) = "MPS OVP 02" Or device_text(i) = "MPS OVP 03" Or device_text(i) = "MPS OVP 04" Or device_text(i) = "MPS OVP 05" Or device_text(i) = "MPS OVP 06" Or device_text(i) = "MPS OVP 07" Or device_text(i) = "MPS OVP 08" Or device_text(i) = "MPS OVP 09" Or device_text(i) = "MPS OVP 10" Or device_text(i) = "MPS OVP 11" Or device_text(i) = "MPS OVP 12" Or device_text(i) = "MPS OVP 13" Or device_text(i) = "MPS OVP 14" Or device_text(i) = "MPS OVP 15" Then device_code = "MPS Charger"
            If device_text(i) = "MPS LVD 00" Or device_text(i) = "MPS LVD 01" Or device_text(i) = "MPS LVD 02" Or device_text(i) = "MPS LVD 03" Or device_text(i) = "MPS LVD 04" Or device_text(i) = "MPS LVD 05" Or device_text(i) = "MPS LVD 06" Or device_text(i) = "MPS LVD 07" Or device_text(i) = "MPS LVD 08" Or device_text(i) = "MPS LVD 09" Or device_text(i) = "MPS LVD 10" Or device_text(i) = "MPS LVD 11" Or device_text(i) = "MPS LVD 12" Or device_text(i) = "MPS LVD 13" Or device_text(i) = "MPS LVD 14" Or device_text(i) = "MPS LVD 15" Then device_code = "MPS Load"
            If device_text(i) = "MCS 00" Or device_text(i) = "MCS 01" Or device_text(i) = "MCS 02" Or device_text(i) = "MCS 03" Or device_text(i) = "MCS 04" Or device_text(i) = "MCS 05" Or device_text(i) = "MCS 06" Or device_text(i) = "MCS 07" Or device_text(i) = "MCS 08" Or device_text(i) = "MCS 09" Or device_text(i) = "MCS 10" Or device_text(i) = "MCS 11" Or device_text(i) = "MCS 12" Or device_text(i) = "MCS 13" Or device_text(i) = "MCS 14" Or device_text(i) = "MCS 15" Then device_code = "MCS"

            ' These blocks compare against the same code strings assigned above, so changing a
            ' code in one place but not the other would leave that type's slots blank without any
            ' error.
            If device_code = "MPPT" Then

                text_value_1(i) = text_ueberschrift_MPPT_Wert1_detail_datalogger
                text_value_2(i) = text_ueberschrift_MPPT_Wert2_detail_datalogger
                text_status_1(i) = text_ueberschrift_MPPT_Status1_detail_datalogger
                text_status_2(i) = text_ueberschrift_MPPT_Status2_detail_datalogger
                text_status_3(i) = text_ueberschrift_MPPT_Status3_detail_datalogger
                text_status_4(i) = text_ueberschrift_MPPT_Status4_detail_datalogger
                text_status_5(i) = text_ueberschrift_MPPT_Status5_detail_datalogger
                text_status_6(i) = text_ueberschrift_MPPT_Status6_detail_datalogger
                text_status_7(i) = text_ueberschrift_MPPT_Status7_detail_datalogger
                text_status_8(i) = text_ueberschrift_MPPT_Status8_detail_datalogger
            End If

            ' Trace: device_text(5) = "MPS LVD 02" yields device_code "MPS Load", so slot 5 of all
            ' ten columns receives the load heading set while the other slots keep their own.
            If device_code = "MPS Load" Then
                text_value_1(i) = text_ueberschrift_MPS_Load_Wert1_detail_datalogger
                text_value_2(i) = text_ueberschrift_MPS_Load_Wert2_detail_datalogger
                text_status_1(i) = text_ueberschrift_MPS_Load_Status1_detail_datalogger
                text_status_2(i) = text_ueberschrift_MPS_Load_Status2_detail_datalogger
                text_status_3(i) = text_ueberschrift_MPS_Load_Status3_detail_datalogger
                text_status_4(i) = text_ueberschrift_MPS_Load_Status4_detail_datalogger
                text_status_5(i) = text_ueberschrift_MPS_Load_Status5_detail_datalogger
                text_status_6(i) = text_ueberschrift_MPS_Load_Status6_detail_datalogger
                text_status_7(i) = text_ueberschrift_MPS_Load_Status7_detail_datalogger
                text_status_8(i) = text_ueberschrift_MPS_Load_Status8_detail_datalogger
            End If

            If device_code = "MPS Charger" Then
                text_value_1(i) = text_ueberschrift_MPS_Charger_Wert1_detail_datalogger
                text_value_2(i) = text_ueberschrift_MPS_Charger_Wert2_detail_datalogger
                text_status_1(i) = text_ueberschrift_MPS_Charger_Status1_detail_datalogger
                text_status_2(i) = text_ueberschrift_MPS_Charger_Status2_detail_datalogger
                text_status_3(i) = text_ueberschrift_MPS_Charger_Status3_detail_datalogger
                text_status_4(i) = text_ueberschrift_MPS_Charger_Status4_detail_datalogger
                text_status_5(i) = text_ueberschrift_MPS_Charger_Status5_detail_datalogger
                text_status_6(i) = text_ueberschrift_MPS_Charger_Status6_detail_datalogger
                text_status_7(i) = text_ueberschrift_MPS_Charger_Status7_detail_datalogger
                text_status_8(i) = text_ueberschrift_MPS_Charger_Status8_detail_datalogger
            End If

            ' No Else branch follows this last type, so an unrecognized slot keeps the blanks
            ' written at the start of its iteration.
            If device_code = "MCS" Then
                text_value_1(i) = text_ueberschrift_MCS_Wert1_detail_datalogger
                text_value_2(i) = text_ueberschrift_MCS_Wert2_detail_datalogger
                text_status_1(i) = text_ueberschrift_MCS_Status1_detail_datalogger
                text_status_2(i) = text_ueberschrift_MCS_Status2_detail_datalogger
                text_status_3(i) = text_ueberschrift_MCS_Status3_detail_datalogger
                text_status_4(i) = text_ueberschrift_MCS_Status4_detail_datalogger
                text_status_5(i) = text_ueberschrift_MCS_Status5_detail_datalogger
                text_status_6(i) = text_ueberschrift_MCS_Status6_detail_datalogger
                text_status_7(i) = text_ueberschrift_MCS_Status7_detail_datalogger
                text_status_8(i) = text_ueberschrift_MCS_Status8_detail_datalogger
            End If

        Next i

    End Function


End Module
