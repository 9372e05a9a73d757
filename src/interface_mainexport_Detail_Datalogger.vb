Imports System.IO
Partial Module interface_mainexport

    ''' <summary>
    ''' Writes one semicolon-separated text file from the logger data passed in. The output order is
    ''' fixed. First come a title, a unit legend and one row of column labels: nine MCU columns,
    ''' then ten columns per layer, each named by that layer's address. Next comes one summary row
    ''' whose cells sit under those labels. Last come ninety labelled day sections, TODAY first and
    ''' DAY89 last. The day arrays are matched to labels only by position: special_day_00 is written
    ''' under TODAY and special_day_n under DAYn. A caller that passes them in another order moves
    ''' records to other day labels without any error. The file is complete only once the final
    ''' Close has run.
    ''' </summary>
    Public Function mainexport_comma_file_Detail_Datalogger(ByVal Pfad_filename As String, _
                                                 ByVal bytes_of_status() As Byte, ByVal bytes_of_setting() As Byte, _
                                              ByVal bytes_of_dataloggger_average() As Byte, _
                                              ByVal bytes_of_datalogger_days() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_00() As Byte, ByVal bytes_of_datalogger_special_day_01() As Byte, ByVal bytes_of_datalogger_special_day_02() As Byte, ByVal bytes_of_datalogger_special_day_03() As Byte, ByVal bytes_of_datalogger_special_day_04() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_05() As Byte, ByVal bytes_of_datalogger_special_day_06() As Byte, ByVal bytes_of_datalogger_special_day_07() As Byte, ByVal bytes_of_datalogger_special_day_08() As Byte, ByVal bytes_of_datalogger_special_day_09() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_10() As Byte, ByVal bytes_of_datalogger_special_day_11() As Byte, ByVal bytes_of_datalogger_special_day_12() As Byte, ByVal bytes_of_datalogger_special_day_13() As Byte, ByVal bytes_of_datalogger_special_day_14() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_15() As Byte, ByVal bytes_of_datalogger_special_day_16() As Byte, ByVal bytes_of_datalogger_special_day_17() As Byte, ByVal bytes_of_datalogger_special_day_18() As Byte, ByVal bytes_of_datalogger_special_day_19() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_20() As Byte, ByVal bytes_of_datalogger_special_day_21() As Byte, ByVal bytes_of_datalogger_special_day_22() As Byte, ByVal bytes_of_datalogger_special_day_23() As Byte, ByVal bytes_of_datalogger_special_day_24() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_25() As Byte, ByVal bytes_of_datalogger_special_day_26() As Byte, ByVal bytes_of_datalogger_special_day_27() As Byte, ByVal bytes_of_datalogger_special_day_28() As Byte, ByVal bytes_of_datalogger_special_day_29() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_30() As Byte, ByVal bytes_of_datalogger_special_day_31() As Byte, ByVal bytes_of_datalogger_special_day_32() As Byte, ByVal bytes_of_datalogger_special_day_33() As Byte, ByVal bytes_of_datalogger_special_day_34() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_35() As Byte, ByVal bytes_of_datalogger_special_day_36() As Byte, ByVal bytes_of_datalogger_special_day_37() As Byte, ByVal bytes_of_datalogger_special_day_38() As Byte, ByVal bytes_of_datalogger_special_day_39() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_40() As Byte, ByVal bytes_of_datalogger_special_day_41() As Byte, ByVal bytes_of_datalogger_special_day_42() As Byte, ByVal bytes_of_datalogger_special_day_43() As Byte, ByVal bytes_of_datalogger_special_day_44() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_45() As Byte, ByVal bytes_of_datalogger_special_day_46() As Byte, ByVal bytes_of_datalogger_special_day_47() As Byte, ByVal bytes_of_datalogger_special_day_48() As Byte, ByVal bytes_of_datalogger_special_day_49() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_50() As Byte, ByVal bytes_of_datalogger_special_day_51() As Byte, ByVal bytes_of_datalogger_special_day_52() As Byte, ByVal bytes_of_datalogger_special_day_53() As Byte, ByVal bytes_of_datalogger_special_day_54() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_55() As Byte, ByVal bytes_of_datalogger_special_day_56() As Byte, ByVal bytes_of_datalogger_special_day_57() As Byte, ByVal bytes_of_datalogger_special_day_58() As Byte, ByVal bytes_of_datalogger_special_day_59() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_60() As Byte, ByVal bytes_of_datalogger_special_day_61() As Byte, ByVal bytes_of_datalogger_special_day_62() As Byte, ByVal bytes_of_datalogger_special_day_63() As Byte, ByVal bytes_of_datalogger_special_day_64() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_65() As Byte, ByVal bytes_of_datalogger_special_day_66() As Byte, ByVal bytes_of_datalogger_special_day_67() As Byte, ByVal bytes_of_datalogger_special_day_68() As Byte, ByVal bytes_of_datalogger_special_day_69() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_70() As Byte, ByVal bytes_of_datalogger_special_day_71() As Byte, ByVal bytes_of_datalogger_special_day_72() As Byte, ByVal bytes_of_datalogger_special_day_73() As Byte, ByVal bytes_of_datalogger_special_day_74() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_75() As Byte, ByVal bytes_of_datalogger_special_day_76() As Byte, ByVal bytes_of_datalogger_special_day_77() As Byte, ByVal bytes_of_datalogger_special_day_78() As Byte, ByVal bytes_of_datalogger_special_day_79() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_80() As Byte, ByVal bytes_of_datalogger_special_day_81() As Byte, ByVal bytes_of_datalogger_special_day_82() As Byte, ByVal bytes_of_datalogger_special_day_83() As Byte, ByVal bytes_of_datalogger_special_day_84() As Byte, _
                                              ByVal bytes_of_datalogger_special_day_85() As Byte, ByVal bytes_of_datalogger_special_day_86() As Byte, ByVal bytes_of_datalogger_special_day_87() As Byte, ByVal bytes_of_datalogger_special_day_88() As Byte, ByVal bytes_of_datalogger_special_day_89() As Byte, _
                                              ByVal bytes_of_months() As Byte) As Object

        ' FileMode.Create makes a new file or truncates an existing one to zero length, so a
        ' second export to the same path replaces the first instead of appending to it. If the
        ' path cannot be opened for writing (missing folder, file held open elsewhere, no
        ' permission), this constructor throws and nothing below runs.
        Dim Fs3 As New System.IO.FileStream(Pfad_filename, FileMode.Create, FileAccess.Write)
        ' Without an explicit encoding, StreamWriter writes UTF-8 with no byte order mark. It
        ' buffers its output, so text written through sw3 reaches the file only when the buffer
        ' fills or when Close runs at the end. Every row goes through this one writer, including
        ' rows written inside the helper calls further down. The order of lines in the file is
        ' therefore the order of the calls in this function.
        Dim sw3 As New StreamWriter(Fs3)

        Dim position As Integer = 0

        ' Starts at zero so that, if the call below leaves it unchanged, only the zero-layer
        ' branches match and the file gets the MCU columns alone. The count selects at most one
        ' branch in the label block and one in the summary block. It is a local that nothing
        ' between the two blocks receives, so both rows are always built for the same number of
        ' layers and their columns line up.
        Dim anz_layers As Integer = 0

        'gl Adressen überschriften generieren
        Dim ALL_ACTUAL_SYSTEM_ADRESSES(100) As String
        ' The local array declared just above has the same name as the field in
        ' Variablen_Strukturen_Definiert, and inside this function the bare name means the local
        ' one. The qualified field is the first argument. The local array, the second argument, is
        ' what every row below reads. anz_layers is the count the branches below switch on. The
        ' local array has 101 slots (0 to 100), but this function reads only slots 0 to 15.
        adress_überschriften_ausgeben(Variablen_Strukturen_Definiert.ALL_ACTUAL_SYSTEM_ADRESSES, ALL_ACTUAL_SYSTEM_ADRESSES, anz_layers)

        '--- Header übertragen 

        'firstline
        sw3.WriteLine("Datalogger Daily Interval recorded  ")
        ' Writes a line holding one space, not an empty line. A spreadsheet import shows it as a
        ' row with a single blank-looking cell.
        sw3.WriteLine(" ")

        'secondline
        sw3.WriteLine("All Voltages in 10mV steps")
        ' These two legend lines are the only statement of scale in the file. A cell of 1234 under
        ' a voltage column reads as 12.34 V, and a cell of 250 under a current column reads as
        ' 2.50 A. The rows below are written as the strings they receive, with no division applied
        ' in this function.
        sw3.WriteLine("All Currents in 10mA steps ")

        ' Same single-space spacer line, separating the legend from the label row.
        sw3.WriteLine(" ")
        'thirdline
        If anz_layers = 0 Then
            ' Layout shared by every label branch and every summary branch: columns 1 to 9 are the
            ' MCU block and column 10 stays empty as a gap. Layer k, counting from 0, occupies
            ' columns 11+11k to 20+11k, with the column after it left empty. With zero layers only
            ' the MCU block exists, and the row splits into eleven cells: nine labels and two
            ' empty ones.
            sw3.WriteLine("MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;")
        End If

        ' One layer: the address in slot 0 is repeated across columns 11 to 20 (K to T in a
        ' spreadsheet), one label for each of the ten values the summary row writes per layer.
        If anz_layers = 1 Then
            ' The ten repetitions per layer are tied to the ten cells per layer in the summary
            ' row. Changing one count without the other leaves every later layer's values under
            ' the wrong address. Split on semicolons, this row gives 22 cells: nine MCU, one gap,
            ' ten copies of slot 0, and two empty cells at the end.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" _
                )
        End If
        ' Two layers: slot 0 fills columns 11 to 20, column 21 is the gap, and slot 1 fills
        ' columns 22 to 31 (V to AE).
        If anz_layers = 2 Then
            ' Reads slots 0 and 1 only. A slot the call at 42 left unset is Nothing, and & turns
            ' it into empty text, so its ten label cells come out blank instead of failing. The
            ' row splits into 34 cells, the last three empty.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;;" _
                )
        End If
        ' Three layers: the third address occupies columns 33 to 42.
        If anz_layers = 3 Then
            ' The last labelled column is 42, followed by three empty cells, 45 cells in all.
            ' Trailing empty cells only lengthen the row; they never move a labelled column.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;;" _
                )
        End If
        ' Four layers: the fourth address occupies columns 44 to 53.
        If anz_layers = 4 Then
            ' Reads slots 0 to 3. The row ends with three empty cells after column 53, 56 cells in
            ' all.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;;" _
                )
        End If
        ' Five layers: the fifth address occupies columns 55 to 64. From five layers up to
        ' fifteen, the label row ends with four empty cells instead of three.
        If anz_layers = 5 Then
            ' Reads slots 0 to 4; 68 cells in all, the last labelled one at column 64.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;;;" _
                )
        End If
        ' Six layers: the sixth address occupies columns 66 to 75.
        If anz_layers = 6 Then
            ' Reads slots 0 to 5; the row splits into 79 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;;;" _
                )
        End If
        ' Seven layers: the seventh address occupies columns 77 to 86.
        If anz_layers = 7 Then
            ' Reads slots 0 to 6; the row splits into 90 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;;;" _
                )
        End If
        ' Eight layers: the eighth address occupies columns 88 to 97.
        If anz_layers = 8 Then
            ' Reads slots 0 to 7; the row splits into 101 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;;;" _
                )
        End If
        ' Nine layers: the ninth address occupies columns 99 to 108.
        If anz_layers = 9 Then
            ' Reads slots 0 to 8; the row splits into 112 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";;;;" _
                )
        End If
        ' Ten layers: slot 9, the tenth address, occupies columns 110 to 119.
        If anz_layers = 10 Then
            ' Reads slots 0 to 9; the row splits into 123 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";;;;" _
                )
        End If

        ' Eleven layers: slot 10 occupies columns 121 to 130.
        If anz_layers = 11 Then
            ' Reads slots 0 to 10; the row splits into 134 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";;;;" _
                )
        End If
        ' Twelve layers: slot 11 occupies columns 132 to 141.
        If anz_layers = 12 Then
            ' Reads slots 0 to 11; the row splits into 145 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";;;;" _
                )
        End If
        ' Thirteen layers: slot 12 occupies columns 143 to 152.
        If anz_layers = 13 Then
            ' Reads slots 0 to 12; the row splits into 156 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";;;;" _
                )
        End If
        ' Fourteen layers: slot 13 occupies columns 154 to 163.
        If anz_layers = 14 Then
            ' Reads slots 0 to 13; the row splits into 167 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";;;;" _
                )
        End If
        ' Fifteen layers: slot 14 occupies columns 165 to 174.
        If anz_layers = 15 Then
            ' Reads slots 0 to 14; the row splits into 178 cells.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";;;;" _
                )
        End If
        ' Sixteen layers is the largest count with a branch: slot 15 occupies columns 176 to 185
        ' (FT to GC). Counts above sixteen, or below zero, match none of these branches. In that
        ' case no label row is written, the summary block below also matches nothing, and the file
        ' goes straight from the spacer line to the TODAY section.
        If anz_layers = 16 Then
            ' Reads slots 0 to 15 and ends with three empty cells, 188 cells in all. The
            ' sixteen-layer summary row also ends with three.
            sw3.WriteLine( _
                "MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;MCU;;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(0) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(1) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(2) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(3) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(4) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(5) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(6) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(7) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(8) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(9) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(10) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(11) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(12) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(13) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(14) & ";;" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & _
                ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";" & ALL_ACTUAL_SYSTEM_ADRESSES(15) & ";;;" _
                )
        End If

        ' Twelve slots, 0 to 11. The summary rows read slots 0, 1 and 3 to 9, nine cells that fall
        ' under the nine MCU labels in columns 1 to 9.
        Dim Special_Datalogger_Days(11) As String
        ' Each of these per-layer arrays has eighteen slots (0 to 17), indexed by layer. The
        ' summary rows read at most slots 0 to 15, matching the top branch at sixteen layers.
        Dim DATALOGGER_LAST_DAY_VOLTAGE_ACT(17) As String
        ' Holds the last-day voltage minimum per layer. The summary row writes element k to column
        ' 12+11k, so layer 0 lands in column 12 and layer 5 in column 67. Like the other arrays
        ' declared here, all eighteen elements start as Nothing.
        Dim DATALOGGER_LAST_DAY_VOLTAGE_MIN(17) As String
        ' This is the fifth argument to give_overview_special_datalogger, after the address array,
        ' Special_Datalogger_Days, VOLTAGE_ACT and VOLTAGE_MIN. The procedure matches arguments by
        ' position, and all fourteen are String arrays. Swapping two of them in the call would
        ' therefore compile and quietly swap their contents.
        Dim DATALOGGER_LAST_DAY_VOLTAGE_MAX(17) As String
        ' The summary row reads four arrays of this last-day set: VOLTAGE_ACT, VOLTAGE_MIN,
        ' CURRENT_MIN and CURRENT_MAX, in that order. They fill the first four of a layer's ten
        ' cells.
        Dim DATALOGGER_LAST_DAY_CURRENT_ACT(17) As String
        ' Holds the last-day current minimum. It is the seventh argument to the overview call, and
        ' element k is written to column 13+11k. For example, layer 2 lands in column 35, under
        ' the third copy of address 2.
        Dim DATALOGGER_LAST_DAY_CURRENT_MIN(17) As String
        ' Holds the last-day current maximum. It is the eighth argument, and element k goes to
        ' column 14+11k. Layer 0 lands in column 14 and layer 10 in column 124.
        Dim DATALOGGER_LAST_DAY_CURRENT_MAX(17) As String

        ' The _1 set fills the other six cells of each layer block, in the order voltage ACT, MIN,
        ' MAX, then current ACT, MIN, MAX. With the four last-day cells, that makes the ten cells
        ' that sit under a layer's ten address labels.
        Dim DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(17) As String
        ' Holds the day-before voltage minimum. It is the tenth argument, and element k goes to
        ' column 16+11k. Layer 4, for instance, lands in column 60.
        Dim DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(17) As String
        ' Holds the day-before voltage maximum. It is the eleventh argument, and element k goes to
        ' column 17+11k. Layer 15, the highest layer any row reads, lands in column 182.
        Dim DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(17) As String
        ' Holds the day-before current actual value. It is the twelfth argument, and element k
        ' goes to column 18+11k. Layer 1 lands in column 29.
        Dim DATALOGGER_LAST_DAY_1_CURRENT_ACT(17) As String
        ' Holds the day-before current minimum. It is the thirteenth argument, and element k goes
        ' to column 19+11k. Layer 7 lands in column 96.
        Dim DATALOGGER_LAST_DAY_1_CURRENT_MIN(17) As String
        ' Holds the day-before current maximum. It is the fourteenth and last argument, and
        ' element k fills column 20+11k, the final value cell of each layer block. Layer 9 lands
        ' in column 119, and column 21+11k after it stays empty as the gap.
        Dim DATALOGGER_LAST_DAY_1_CURRENT_MAX(17) As String


        ' Must run before the summary rows, which do nothing but read these arrays. An array
        ' passed ByVal still hands over a reference, so any element the procedure sets is what the
        ' rows below read. An element left unset stays Nothing and is written as an empty cell, so
        ' column positions hold even when data is missing.
        give_overview_special_datalogger(ALL_ACTUAL_SYSTEM_ADRESSES, _
        Special_Datalogger_Days, _
        DATALOGGER_LAST_DAY_VOLTAGE_ACT, DATALOGGER_LAST_DAY_VOLTAGE_MIN, DATALOGGER_LAST_DAY_VOLTAGE_MAX, _
        DATALOGGER_LAST_DAY_CURRENT_ACT, DATALOGGER_LAST_DAY_CURRENT_MIN, DATALOGGER_LAST_DAY_CURRENT_MAX, _
        DATALOGGER_LAST_DAY_1_VOLTAGE_ACT, DATALOGGER_LAST_DAY_1_VOLTAGE_MIN, DATALOGGER_LAST_DAY_1_VOLTAGE_MAX, _
        DATALOGGER_LAST_DAY_1_CURRENT_ACT, DATALOGGER_LAST_DAY_1_CURRENT_MIN, DATALOGGER_LAST_DAY_1_CURRENT_MAX)


        ' Zero layers: only the nine MCU-column values, then four empty cells. Because this block
        ' switches on the same count as the label block, both rows emit the same column layout.
        If anz_layers = 0 Then
            ' Thirteen cells in all: nine values and four empty ones. Slot 2 sits between the
            ' values read from slots 1 and 3 and is skipped, so column 3 holds slot 3.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;;;" _
                )
        End If
        ' One layer: after the nine MCU cells and the gap at column 10, slot 0 of the twelve
        ' per-layer arrays fills columns 11 to 20. The order is last-day voltage ACT at 11,
        ' voltage MIN at 12, current MIN at 13, current MAX at 14, then the day-before voltage
        ' ACT, MIN, MAX and current ACT, MIN, MAX at 15 to 20.
        If anz_layers = 1 Then
            ' This branch ends with four empty cells while the one-layer label row ends with two.
            ' Only the row lengths differ; the labelled columns 11 to 20 match.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;;;" _
                )
        End If
        ' Two layers: slot 1's ten values go to columns 22 to 31. The order inside every block is
        ' the same as for one layer, so last-day voltage ACT of layer k is always at column
        ' 11+11k.
        If anz_layers = 2 Then
            ' Layer 1's day-before values land in columns 26 to 31, under the last six copies of
            ' address 1.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;;;" _
                )
        End If
        ' Three layers: slot 2's values go to columns 33 to 42.
        If anz_layers = 3 Then
            ' Layer 2's day-before values land in columns 37 to 42.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;;;" _
                )
        End If
        ' Four layers: slot 3's values go to columns 44 to 53; its last-day current MAX is at
        ' column 47.
        If anz_layers = 4 Then
            ' Layer 3's day-before values land in columns 48 to 53.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;;;" _
                )
        End If
        ' Five layers: slot 4's values go to columns 55 to 64.
        If anz_layers = 5 Then
            ' Layer 4's day-before values land in columns 59 to 64.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;;;" _
                )
        End If
        ' Six layers: slot 5's values go to columns 66 to 75.
        If anz_layers = 6 Then
            ' Layer 5's day-before values land in columns 70 to 75.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;;;" _
                )
        End If
        ' Seven layers: slot 6's values go to columns 77 to 86.
        If anz_layers = 7 Then
            ' Layer 6's day-before values land in columns 81 to 86.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;;;" _
                )
        End If
        ' Eight layers: slot 7's values go to columns 88 to 97.
        If anz_layers = 8 Then
            ' Layer 7's day-before values land in columns 92 to 97.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;;;" _
                )
        End If
        ' Nine layers: slot 8's values go to columns 99 to 108.
        If anz_layers = 9 Then
            ' Layer 8's day-before values land in columns 103 to 108.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(8) & ";;;;" _
                )
        End If
        ' Ten layers: slot 9's values go to columns 110 to 119.
        If anz_layers = 10 Then
            ' Layer 9's day-before values land in columns 114 to 119.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(8) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(9) & ";;;;" _
                )
        End If

        ' Eleven layers: slot 10's values go to columns 121 to 130.
        If anz_layers = 11 Then
            ' Layer 10's day-before values land in columns 125 to 130.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(8) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(10) & ";;;;" _
                )
        End If
        ' Twelve layers: slot 11's values go to columns 132 to 141.
        If anz_layers = 12 Then
            ' Layer 11's day-before values land in columns 136 to 141.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(8) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(10) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(11) & ";;;;" _
                )
        End If
        ' Thirteen layers: slot 12's values go to columns 143 to 152.
        If anz_layers = 13 Then
            ' Layer 12's day-before values land in columns 147 to 152.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(8) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(10) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(11) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(12) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(12) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(12) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(12) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(12) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(12) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(12) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(12) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(12) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(12) & ";;;;" _
                )
        End If
        ' Fourteen layers: slot 13's values go to columns 154 to 163.
        If anz_layers = 14 Then
            ' Layer 13's day-before values land in columns 158 to 163.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(8) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(10) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(11) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(12) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(12) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(12) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(12) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(12) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(12) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(12) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(12) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(12) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(12) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(13) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(13) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(13) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(13) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(13) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(13) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(13) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(13) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(13) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(13) & ";;;;" _
                )
        End If
        ' Fifteen layers: slot 14's values go to columns 165 to 174.
        If anz_layers = 15 Then
            ' Layer 14's day-before values land in columns 169 to 174.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(8) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(10) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(11) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(12) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(12) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(12) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(12) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(12) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(12) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(12) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(12) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(12) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(12) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(13) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(13) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(13) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(13) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(13) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(13) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(13) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(13) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(13) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(13) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(14) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(14) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(14) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(14) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(14) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(14) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(14) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(14) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(14) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(14) & ";;;;" _
                )
        End If
        ' Sixteen layers: slot 15's values go to columns 176 to 185. Slot 15 is the highest index
        ' read from the eighteen-slot arrays.
        If anz_layers = 16 Then
            ' Layer 15's day-before values land in columns 180 to 185. The row ends with three
            ' empty cells, the same as the sixteen-layer label row.
            sw3.WriteLine( _
                Special_Datalogger_Days(0) & ";" & Special_Datalogger_Days(1) & ";" & Special_Datalogger_Days(3) & ";" & Special_Datalogger_Days(4) & ";" & _
                Special_Datalogger_Days(5) & ";" & Special_Datalogger_Days(6) & ";" & Special_Datalogger_Days(7) & ";" & Special_Datalogger_Days(8) & ";" & _
                Special_Datalogger_Days(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(0) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(0) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(0) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(1) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(1) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(1) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(2) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(2) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(2) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(3) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(3) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(3) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(4) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(4) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(4) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(5) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(5) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(5) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(6) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(6) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(6) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(7) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(7) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(7) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(8) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(8) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(8) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(9) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(9) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(9) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(10) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(10) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(10) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(11) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(11) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(11) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(12) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(12) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(12) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(12) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(12) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(12) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(12) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(12) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(12) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(12) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(13) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(13) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(13) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(13) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(13) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(13) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(13) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(13) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(13) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(13) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(14) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(14) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(14) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(14) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(14) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(14) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(14) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(14) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(14) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(14) & ";;" & _
                DATALOGGER_LAST_DAY_VOLTAGE_ACT(15) & ";" & DATALOGGER_LAST_DAY_VOLTAGE_MIN(15) & ";" & DATALOGGER_LAST_DAY_CURRENT_MIN(15) & ";" & DATALOGGER_LAST_DAY_CURRENT_MAX(15) & ";" & _
                DATALOGGER_LAST_DAY_1_VOLTAGE_ACT(15) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MIN(15) & ";" & DATALOGGER_LAST_DAY_1_VOLTAGE_MAX(15) & ";" & _
                DATALOGGER_LAST_DAY_1_CURRENT_ACT(15) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MIN(15) & ";" & DATALOGGER_LAST_DAY_1_CURRENT_MAX(15) & ";;;" _
                )
        End If


        ' The day sections start here, after the summary row, and are written whatever anz_layers
        ' is, including counts that no branch above handles. Each section is a label line followed
        ' by what intervall_datalogger_save_days writes through the same sw3. The label is written
        ' first so that the day's lines follow it in the file.
        sw3.WriteLine("TODAY")
        ' special_day_00 goes under TODAY. Every day call gets the same local address array that
        ' the label row was built from, not the field in Variablen_Strukturen_Definiert.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_00, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' From here on, DAYn always takes special_day_n, n days before TODAY. The label text and
        ' the parameter number must change together, or a day's records end up under another day's
        ' label.
        sw3.WriteLine("DAY1")
        ' Hands special_day_01, the seventh parameter of this function, to the same writer and
        ' address array as TODAY. Its records therefore sit between the DAY1 and DAY2 labels.
        ' Every day call shares sw3, and the Close at the end is the only Close in this function.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_01, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Starts the third of ninety sections. This label also marks where DAY1's records end,
        ' because nothing else is written between the previous call and this line.
        sw3.WriteLine("DAY2")
        ' special_day_02 is the eighth parameter. Its records land between the DAY2 and DAY3
        ' labels.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_02, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fourth section. The label line is written whether or not the day array holds data. A day
        ' that produces no output still shows its label, followed directly by the next one.
        sw3.WriteLine("DAY3")
        ' special_day_03 is the ninth parameter. An array passed ByVal is still the caller's array
        ' object, so the call reads the same bytes the caller handed in, and any element the call
        ' changes is changed for the caller too.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_03, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifth section, for DAY4.
        sw3.WriteLine("DAY4")
        ' special_day_04, the tenth parameter, fills the space between DAY4 and DAY5.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_04, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixth section. Its label text is the only thing in the file that ties the following
        ' records to a day. Nothing else in this function numbers them.
        sw3.WriteLine("DAY5")
        ' special_day_05, parameter 11. If this call or any later one throws, the exception leaves
        ' the function before Close runs. Lines still held in the writer's buffer are then never
        ' written, so the file can end partway through the day sections.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_05, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventh section, for DAY6.
        sw3.WriteLine("DAY6")
        ' special_day_06, parameter 12. Its records go between DAY6 and DAY7.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_06, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighth section, for DAY7.
        sw3.WriteLine("DAY7")
        ' special_day_07, parameter 13. Like every day call, it receives the local address array
        ' that adress_überschriften_ausgeben filled for the label row. Because one array object is
        ' shared, a change the call makes to its elements would be seen by every later day call.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_07, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Ninth section, for DAY8.
        sw3.WriteLine("DAY8")
        ' special_day_08, parameter 14. Its records fall between the DAY8 and DAY9 labels.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_08, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Tenth section. DAY9 is the last single-digit label.
        sw3.WriteLine("DAY9")
        ' special_day_09, parameter 15. Its records end where the DAY10 label begins.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_09, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' The labels are not zero-padded, so sorting them as text puts DAY10 before DAY2. In the
        ' file itself the sections stay in numeric order, as written here.
        sw3.WriteLine("DAY10")
        ' special_day_10 is parameter 16. From here the label number and the parameter suffix both
        ' have two digits, and the rule stays suffix n under DAYn.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_10, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twelfth section, for DAY11. It follows DAY10's records directly.
        sw3.WriteLine("DAY11")
        ' special_day_11, parameter 17. Its records sit between DAY11 and DAY12.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_11, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirteenth section, for DAY12.
        sw3.WriteLine("DAY12")
        ' special_day_12, parameter 18. Its records sit between DAY12 and DAY13.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_12, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fourteenth section, for DAY13.
        sw3.WriteLine("DAY13")
        ' special_day_13, parameter 19. Its output follows its label at once, because sw3 writes
        ' strictly in call order and the call writes only through the writer it is given.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_13, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifteenth section, for DAY14.
        sw3.WriteLine("DAY14")
        ' special_day_14, parameter 20. Its records sit between DAY14 and DAY15.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_14, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixteenth section, for DAY15.
        sw3.WriteLine("DAY15")
        ' special_day_15, parameter 21. Its records sit between DAY15 and DAY16.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_15, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventeenth section, for DAY16.
        sw3.WriteLine("DAY16")
        ' special_day_16, parameter 22. Its records sit between DAY16 and DAY17.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_16, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighteenth section, for DAY17.
        sw3.WriteLine("DAY17")
        ' special_day_17, parameter 23. Swapping this argument with a neighbouring day array would
        ' still compile, since all ninety share the type Byte(), and the records would then sit
        ' under the wrong label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_17, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Nineteenth section, for DAY18.
        sw3.WriteLine("DAY18")
        ' special_day_18, parameter 24. Its records sit between DAY18 and DAY19.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_18, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twentieth section, for DAY19.
        sw3.WriteLine("DAY19")
        ' special_day_19, parameter 25. Its records end at the DAY20 label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_19, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' DAY20 to DAY29 take special_day_20 to special_day_29.
        sw3.WriteLine("DAY20")
        ' special_day_20, parameter 26, opens the third block of ten. Its records sit between
        ' DAY20 and DAY21.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_20, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twenty-second section, for DAY21.
        sw3.WriteLine("DAY21")
        ' special_day_21, parameter 27. Its records sit between DAY21 and DAY22.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_21, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twenty-third section, for DAY22.
        sw3.WriteLine("DAY22")
        ' special_day_22, parameter 28. Its records sit between DAY22 and DAY23.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_22, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twenty-fourth section, for DAY23.
        sw3.WriteLine("DAY23")
        ' special_day_23, parameter 29. Its records sit between DAY23 and DAY24.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_23, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twenty-fifth section, for DAY24.
        sw3.WriteLine("DAY24")
        ' special_day_24, parameter 30. Its records sit between DAY24 and DAY25.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_24, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twenty-sixth section, for DAY25.
        sw3.WriteLine("DAY25")
        ' special_day_25, parameter 31. Its records sit between DAY25 and DAY26.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_25, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twenty-seventh section, for DAY26.
        sw3.WriteLine("DAY26")
        ' special_day_26, parameter 32. Its records sit between DAY26 and DAY27.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_26, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twenty-eighth section, for DAY27.
        sw3.WriteLine("DAY27")
        ' special_day_27, parameter 33. Its records sit between DAY27 and DAY28.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_27, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Twenty-ninth section, for DAY28.
        sw3.WriteLine("DAY28")
        ' special_day_28, parameter 34. Its records sit between DAY28 and DAY29.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_28, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirtieth section, for DAY29, the last of this block.
        sw3.WriteLine("DAY29")
        ' special_day_29, parameter 35. Its records end at the DAY30 label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_29, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' DAY30 to DAY39 take special_day_30 to special_day_39.
        sw3.WriteLine("DAY30")
        ' special_day_30, parameter 36, opens the fourth block. Its records sit between DAY30 and
        ' DAY31.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_30, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirty-second section, for DAY31.
        sw3.WriteLine("DAY31")
        ' special_day_31, parameter 37. Its records sit between DAY31 and DAY32.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_31, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirty-third section, for DAY32.
        sw3.WriteLine("DAY32")
        ' special_day_32, parameter 38. Its records sit between DAY32 and DAY33.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_32, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirty-fourth section, for DAY33.
        sw3.WriteLine("DAY33")
        ' special_day_33, parameter 39. Its records sit between DAY33 and DAY34.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_33, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirty-fifth section, for DAY34.
        sw3.WriteLine("DAY34")
        ' special_day_34, parameter 40. Its records sit between DAY34 and DAY35.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_34, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirty-sixth section, for DAY35.
        sw3.WriteLine("DAY35")
        ' special_day_35, parameter 41. Its records sit between DAY35 and DAY36.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_35, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirty-seventh section, for DAY36.
        sw3.WriteLine("DAY36")
        ' special_day_36, parameter 42. Its records sit between DAY36 and DAY37.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_36, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirty-eighth section, for DAY37.
        sw3.WriteLine("DAY37")
        ' special_day_37, parameter 43. Its records sit between DAY37 and DAY38.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_37, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Thirty-ninth section, for DAY38.
        sw3.WriteLine("DAY38")
        ' special_day_38, parameter 44. Its records sit between DAY38 and DAY39.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_38, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fortieth section, for DAY39.
        sw3.WriteLine("DAY39")
        ' special_day_39, parameter 45. Its records end at the DAY40 label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_39, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' DAY40 to DAY49 take special_day_40 to special_day_49.
        sw3.WriteLine("DAY40")
        ' special_day_40, parameter 46, opens the fifth block. Its records sit between DAY40 and
        ' DAY41.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_40, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Forty-second section, for DAY41.
        sw3.WriteLine("DAY41")
        ' special_day_41, parameter 47. Its records sit between DAY41 and DAY42.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_41, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Forty-third section, for DAY42.
        sw3.WriteLine("DAY42")
        ' special_day_42, parameter 48. Its records sit between DAY42 and DAY43.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_42, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Forty-fourth section, for DAY43.
        sw3.WriteLine("DAY43")
        ' special_day_43, parameter 49. Its records sit between DAY43 and DAY44.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_43, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Forty-fifth section, for DAY44. It is the midpoint of the ninety, with forty-five
        ' sections before it counting this one and forty-five after.
        sw3.WriteLine("DAY44")
        ' special_day_44, parameter 50. Its records sit between DAY44 and DAY45.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_44, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Forty-sixth section, for DAY45.
        sw3.WriteLine("DAY45")
        ' special_day_45, parameter 51. Its records sit between DAY45 and DAY46.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_45, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Forty-seventh section, for DAY46.
        sw3.WriteLine("DAY46")
        ' special_day_46, parameter 52. Its records sit between DAY46 and DAY47.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_46, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Forty-eighth section, for DAY47.
        sw3.WriteLine("DAY47")
        ' special_day_47, parameter 53. Its records sit between DAY47 and DAY48.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_47, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Forty-ninth section, for DAY48.
        sw3.WriteLine("DAY48")
        ' special_day_48, parameter 54. Its records sit between DAY48 and DAY49.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_48, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fiftieth section, for DAY49.
        sw3.WriteLine("DAY49")
        ' special_day_49, parameter 55. Its records end at the DAY50 label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_49, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' DAY50 to DAY59 take special_day_50 to special_day_59.
        sw3.WriteLine("DAY50")
        ' special_day_50, parameter 56, opens the sixth block. Its records sit between DAY50 and
        ' DAY51.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_50, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifty-second section, for DAY51.
        sw3.WriteLine("DAY51")
        ' special_day_51, parameter 57. Its records sit between DAY51 and DAY52.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_51, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifty-third section, for DAY52.
        sw3.WriteLine("DAY52")
        ' special_day_52, parameter 58. Its records sit between DAY52 and DAY53.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_52, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifty-fourth section, for DAY53.
        sw3.WriteLine("DAY53")
        ' special_day_53, parameter 59. Its records sit between DAY53 and DAY54.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_53, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifty-fifth section, for DAY54.
        sw3.WriteLine("DAY54")
        ' special_day_54, parameter 60. Its records sit between DAY54 and DAY55.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_54, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifty-sixth section, for DAY55.
        sw3.WriteLine("DAY55")
        ' special_day_55, parameter 61. Its records sit between DAY55 and DAY56.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_55, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifty-seventh section, for DAY56.
        sw3.WriteLine("DAY56")
        ' special_day_56, parameter 62. Its records sit between DAY56 and DAY57.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_56, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifty-eighth section, for DAY57.
        sw3.WriteLine("DAY57")
        ' special_day_57, parameter 63. Its records sit between DAY57 and DAY58.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_57, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Fifty-ninth section, for DAY58.
        sw3.WriteLine("DAY58")
        ' special_day_58, parameter 64. Its records sit between DAY58 and DAY59.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_58, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixtieth section, for DAY59.
        sw3.WriteLine("DAY59")
        ' special_day_59, parameter 65. Its records end at the DAY60 label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_59, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' DAY60 to DAY69 take special_day_60 to special_day_69.
        sw3.WriteLine("DAY60")
        ' special_day_60, parameter 66, opens the seventh block. Its records sit between DAY60 and
        ' DAY61.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_60, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixty-second section, for DAY61.
        sw3.WriteLine("DAY61")
        ' special_day_61, parameter 67. Its records sit between DAY61 and DAY62.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_61, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixty-third section, for DAY62.
        sw3.WriteLine("DAY62")
        ' special_day_62, parameter 68. Its records sit between DAY62 and DAY63.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_62, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixty-fourth section, for DAY63.
        sw3.WriteLine("DAY63")
        ' special_day_63, parameter 69. Its records sit between DAY63 and DAY64.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_63, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixty-fifth section, for DAY64.
        sw3.WriteLine("DAY64")
        ' special_day_64, parameter 70. Its records sit between DAY64 and DAY65.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_64, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixty-sixth section, for DAY65.
        sw3.WriteLine("DAY65")
        ' special_day_65, parameter 71. Its records sit between DAY65 and DAY66.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_65, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixty-seventh section, for DAY66.
        sw3.WriteLine("DAY66")
        ' special_day_66, parameter 72. Its records sit between DAY66 and DAY67.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_66, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixty-eighth section, for DAY67.
        sw3.WriteLine("DAY67")
        ' special_day_67, parameter 73. Its records sit between DAY67 and DAY68.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_67, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Sixty-ninth section, for DAY68.
        sw3.WriteLine("DAY68")
        ' special_day_68, parameter 74. Its records sit between DAY68 and DAY69.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_68, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventieth section, for DAY69.
        sw3.WriteLine("DAY69")
        ' special_day_69, parameter 75. Its records end at the DAY70 label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_69, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' DAY70 to DAY79 take special_day_70 to special_day_79.
        sw3.WriteLine("DAY70")
        ' special_day_70, parameter 76, opens the eighth block. Its records sit between DAY70 and
        ' DAY71.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_70, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventy-second section, for DAY71.
        sw3.WriteLine("DAY71")
        ' special_day_71, parameter 77. Its records sit between DAY71 and DAY72.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_71, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventy-third section, for DAY72.
        sw3.WriteLine("DAY72")
        ' special_day_72, parameter 78. Its records sit between DAY72 and DAY73.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_72, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventy-fourth section, for DAY73.
        sw3.WriteLine("DAY73")
        ' special_day_73, parameter 79. Its records sit between DAY73 and DAY74.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_73, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventy-fifth section, for DAY74.
        sw3.WriteLine("DAY74")
        ' special_day_74, parameter 80. Its records sit between DAY74 and DAY75.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_74, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventy-sixth section, for DAY75.
        sw3.WriteLine("DAY75")
        ' special_day_75, parameter 81. Its records sit between DAY75 and DAY76.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_75, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventy-seventh section, for DAY76.
        sw3.WriteLine("DAY76")
        ' special_day_76, parameter 82. Its records sit between DAY76 and DAY77.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_76, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventy-eighth section, for DAY77.
        sw3.WriteLine("DAY77")
        ' special_day_77, parameter 83. Its records sit between DAY77 and DAY78.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_77, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Seventy-ninth section, for DAY78.
        sw3.WriteLine("DAY78")
        ' special_day_78, parameter 84. Its records sit between DAY78 and DAY79.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_78, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eightieth section, for DAY79.
        sw3.WriteLine("DAY79")
        ' special_day_79, parameter 85. Its records end at the DAY80 label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_79, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' DAY80 to DAY89 take special_day_80 to special_day_89.
        sw3.WriteLine("DAY80")
        ' special_day_80, parameter 86, opens the last block, which has ten labels like the
        ' others. Its records sit between DAY80 and DAY81.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_80, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighty-second section, for DAY81.
        sw3.WriteLine("DAY81")
        ' special_day_81, parameter 87. Its records sit between DAY81 and DAY82.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_81, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighty-third section, for DAY82.
        sw3.WriteLine("DAY82")
        ' special_day_82, parameter 88. Its records sit between DAY82 and DAY83.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_82, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighty-fourth section, for DAY83.
        sw3.WriteLine("DAY83")
        ' special_day_83, parameter 89. Its records sit between DAY83 and DAY84.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_83, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighty-fifth section, for DAY84.
        sw3.WriteLine("DAY84")
        ' special_day_84, parameter 90. Its records sit between DAY84 and DAY85.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_84, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighty-sixth section, for DAY85.
        sw3.WriteLine("DAY85")
        ' special_day_85, parameter 91. Its records sit between DAY85 and DAY86.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_85, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighty-seventh section, for DAY86.
        sw3.WriteLine("DAY86")
        ' special_day_86, parameter 92. Its records sit between DAY86 and DAY87.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_86, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighty-eighth section, for DAY87.
        sw3.WriteLine("DAY87")
        ' special_day_87, parameter 93. Its records sit between DAY87 and DAY88.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_87, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Eighty-ninth section, for DAY88.
        sw3.WriteLine("DAY88")
        ' special_day_88, parameter 94. Its records are the last ones followed by another label.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_88, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)
        ' Ninetieth and last label. The call after it takes special_day_89, parameter 95. Only
        ' bytes_of_months, parameter 96, comes after it in the parameter list, and it plays no
        ' part in the sections. A further day would need its own new parameter and its own
        ' label-and-call pair here.
        sw3.WriteLine("DAY89")
        ' DAY89 is the last section. With TODAY that makes ninety, one per day array parameter,
        ' and nothing follows it in the file.
        intervall_datalogger_save_days(bytes_of_datalogger_special_day_89, ALL_ACTUAL_SYSTEM_ADRESSES, sw3)

        ' Close flushes the writer's buffer and also closes Fs3. Until then, the last lines
        ' written, up to one buffer's worth, exist only in memory, so leaving this out would cut
        ' off the end of the file. The writer cannot be used after this line.
        sw3.Close()

    End Function
End Module
