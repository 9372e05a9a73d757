' Writes the daily datalogger records to a semicolon-separated text file. The file holds six fixed
' title and unit lines, a row of device addresses, a row of column names, and then one row per
' recorded day. The address helper supplies zaehler, the device count that picks one of seventeen
' fixed layouts (0 to 16 devices). The name row and the data rows each have their own ladder of If
' blocks for these layouts, so the two ladders must be changed together. Day rows come from a
' decoder that fills one structure per day index, starting at 0, until it reports no more data or
' 100 rows are written. The writer is closed inside the chosen data branch and again in Finally,
' so the file is released on both the normal and the failing path.
Partial Module interface_mainexport


    ''' <summary>
    ''' The declaration has no As clause, so the result type is Object. The file at Pfad_filename is
    ''' rebuilt from scratch on each call. The data rows are decoded from bytes_of_datalogger_days.
    ''' The address and name rows come from the helper calls further down, not from the byte arrays.
    ''' </summary>
    Public Function mainexport_comma_file_Day_average_Datalogger(ByVal Pfad_filename As String, ByVal bytes_of_status() As Byte, ByVal bytes_of_setting() As Byte, ByVal bytes_of_dataloggger_average() As Byte, ByVal bytes_of_datalogger_days() As Byte, ByVal bytes_of_datalogger_special_day() As Byte, ByVal bytes_of_months() As Byte)

        ' BT is one structure reused for every day. Each decode call fills it for the current
        ' day_count, and the row written right after reads whatever that latest call left in it.
        Dim BT As Variablen_Strukturen.AVERAGE_DAYVALUES
        ' zaehler is the device count that selects the row layout. Anzahl_Devices is handed to the
        ' first-day call and then, unchanged, to every decode call. day_count is both the day
        ' index passed to the decoder and the number of data rows written so far.
        Dim zaehler, Anzahl_Devices, day_count As Integer
        ' adressen has slots 0 to 100, but the header row reads only slots 0 to 16, one per
        ' possible device.
        Dim adressen(100) As String
        ' n2, n3 and n4 hold the three column names for each device, counted from 0. So n2(0) to
        ' n4(0) head the BT.device1_ fields and n2(15) to n4(15) head the device16 fields. Slots 0
        ' to 17 exist, and the name rows read at most 0 to 15.
        Dim n2(17) As String
        Dim n3(17) As String
        Dim n4(17) As String
        Dim n5(17) As String
        ' AHIN holds the MCU column names. Every name row writes slots 0 to 10 in order, so
        ' AHIN(k) sits above the (k+1)th cell of each data row, with AHIN(0) over BT.datum.
        Dim AHIN(17) As String
        ' test stays Nothing through the whole function and is what the function returns.
        Dim test As Object
        ' FileMode.Create makes a new file or truncates an existing one. An earlier export at the
        ' same path is therefore gone as soon as this line runs, before any data is decoded. The
        ' stream is opened before Try, so an error here (bad path, missing permission, file in
        ' use) reaches the caller directly with nothing to close.
        Dim FS As New System.IO.FileStream(Pfad_filename, IO.FileMode.Create, IO.FileAccess.Write)
        ' The writer buffers its text and uses the StreamWriter default encoding, UTF-8. Lines
        ' reach the file only when the buffer is flushed or the writer is closed, and closing the
        ' writer also closes FS.
        Dim sw2 As New System.IO.StreamWriter(FS)
        ' There is no Catch. An exception from a helper or a write goes to the caller once Finally
        ' has closed the writer. The file then keeps every line written before the exception,
        ' because Close flushes the buffer.
        Try

        '**************************************************************************
        'Spalten Adressen der Datalogger Ah ausgeben  
        '**************************************************************************

        zaehler = Nothing
        ' This call must come first: it supplies the addresses for the header row and zaehler,
        ' which selects every later layout. zaehler is set to 0 just above, so if the helper
        ' leaves it unchanged, the zero-device layout (MCU columns only) is used.
        Funktionen_6.adress_überschriften_ausgeben(ALL_ACTUAL_SYSTEM_ADRESSES, adressen, zaehler)
        'Da überschriften mit Anzhal 16  auch in draft erstellung benötig ,wird dieser Code dorthin verlegt .
        'hAUPTPROGRAMM
        test = Nothing
        ' Nothing between here and the day loop changes day_count, and it is set to 0 again just
        ' before the loops.
        day_count = 0
        sw2.WriteLine("Datalogger Daily recorded  ")
        sw2.WriteLine(" ")
        ' The unit notes describe the numbers in the data rows. This code writes each BT field
        ' exactly as the decoder left it and applies no scaling of its own.
        sw2.WriteLine("All Voltages in 10mV steps")
        sw2.WriteLine("All Currents in 1A steps ")
        sw2.WriteLine("All Energy in 1Ah steps ")
        sw2.WriteLine(" ")
        ' The address row is eleven "MCU" cells above the eleven MCU values, one empty cell, then
        ' for adressen(0) to adressen(16) three copies of the address followed by an empty spacer.
        ' For example, adressen(0) = "A1" gives "A1;A1;A1;;", filling columns 13 to 15 with column
        ' 16 empty. All seventeen groups are written whatever zaehler is, and a slot the helper
        ' left as Nothing becomes an empty cell through &.
        sw2.WriteLine("MCU" & ";" & "MCU" & ";" & "MCU" & ";" & "MCU" & ";" & "MCU" & ";" & "MCU" & ";" & "MCU" & ";" & "MCU" & ";" & "MCU" & ";" & "MCU" & ";" & "MCU" & ";" & ";" & adressen(0) & ";" & adressen(0) & ";" & adressen(0) & ";;" & adressen(1) & ";" & adressen(1) & ";" & adressen(1) & ";;" & adressen(2) & ";" & adressen(2) & ";" & adressen(2) & ";;" & adressen(3) & ";" & adressen(3) & ";" & adressen(3) & ";;" & adressen(4) & ";" & adressen(4) & ";" & adressen(4) & ";;" & adressen(5) & ";" & adressen(5) & ";" & adressen(5) & ";;" & adressen(6) & ";" & adressen(6) & ";" & adressen(6) & ";;" & adressen(7) & ";" & adressen(7) & ";" & adressen(7) & ";;" & adressen(8) & ";" & adressen(8) & ";" & adressen(8) & ";;" & adressen(9) & ";" & adressen(9) & ";" & adressen(9) & ";;" & adressen(10) & ";" & adressen(10) & ";" & adressen(10) & ";;" & adressen(11) & ";" & adressen(11) & ";" & adressen(11) & ";;" & adressen(12) & ";" & adressen(12) & ";" & adressen(12) & ";;" & adressen(13) & ";" & adressen(13) & ";" & adressen(13) & ";;" & adressen(14) & ";" & adressen(14) & ";" & adressen(14) & ";;" & adressen(15) & ";" & adressen(15) & ";" & adressen(15) & ";;" & adressen(16) & ";" & adressen(16) & ";" & adressen(16) & ";")

        '******************************************************************
        ' nun wird die Zeile eins der Draft erstellt . 
        '******************************************************************
        Call Umrechnung_Dataloggerbytes_in_Structure_NEU.give_overview_day_datalogger(adressen, AHIN, n2, n3, n4, n5)

        '  Certain name  widths need to be written dependening of  the number devices
        '**************************************************************************
        '  Certain name  widths need to be written dependening of  the number devices
        '**************************************************************************
        If zaehler = 0 Then
            ' give_overview_day_datalogger, called just above, fills AHIN and n2 to n4 before any
            ' of these branches reads them. The branches are separate If blocks testing the same
            ' value, so at most one runs. A zaehler below 0 or above 16 matches none, and the file
            ' then gets no name row. With no devices, only the eleven MCU names and a trailing
            ' empty cell are written.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;")
        End If
        '**************************************************************************
        If zaehler = 1 Then
            ' Each device adds n2(i);n3(i);n4(i) after a ";;" spacer, matching the empty column
            ' between groups in the address row. For zaehler = 1 the row ends
            ' "AHIN(10);;n2(0);n3(0);n4(0);", which puts the device names in columns 13 to 15.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";")
        End If
        '**************************************************************************
        If zaehler = 2 Then
            ' Each higher branch repeats the lower one and adds one more group. Device k starts at
            ' column 13 + 4×(k−1), so the second group fills columns 17 to 19. A change to the
            ' group pattern must be made in every branch here and in the matching data branch
            ' below, or names and values drift apart.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";")
        End If
        '**************************************************************************
        If zaehler = 3 Then
            ' Three devices: the third group, n2(2) to n4(2), fills columns 21 to 23.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";")
        End If
        '**************************************************************************
        If zaehler = 4 Then
            ' From this branch on, each line ends with & "", which adds no text. The fourth group
            ' sits in columns 25 to 27.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 5 Then
            ' Five devices: the fifth group, index 4, fills columns 29 to 31.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 6 Then
            ' Six devices: index 5 fills columns 33 to 35.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 7 Then
            ' Seven devices: index 6 fills columns 37 to 39.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 8 Then
            ' Eight devices: the last group, n2(7) to n4(7), fills columns 41 to 43, since 13 +
            ' 4×7 = 41.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 9 Then
            ' Nine devices: index 8 fills columns 45 to 47.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";;" & n2(8) & ";" & n3(8) & ";" & n4(8) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 10 Then
            ' Ten devices: index 9 fills columns 49 to 51.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";;" & n2(8) & ";" & n3(8) & ";" & n4(8) & ";;" & n2(9) & ";" & n3(9) & ";" & n4(9) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 11 Then
            ' Eleven devices: index 10 fills columns 53 to 55.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";;" & n2(8) & ";" & n3(8) & ";" & n4(8) & ";;" & n2(9) & ";" & n3(9) & ";" & n4(9) & ";;" & n2(10) & ";" & n3(10) & ";" & n4(10) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 12 Then
            ' Twelve devices: index 11 fills columns 57 to 59.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";;" & n2(8) & ";" & n3(8) & ";" & n4(8) & ";;" & n2(9) & ";" & n3(9) & ";" & n4(9) & ";;" & n2(10) & ";" & n3(10) & ";" & n4(10) & ";;" & n2(11) & ";" & n3(11) & ";" & n4(11) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 13 Then
            ' Thirteen devices: index 12 fills columns 61 to 63.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";;" & n2(8) & ";" & n3(8) & ";" & n4(8) & ";;" & n2(9) & ";" & n3(9) & ";" & n4(9) & ";;" & n2(10) & ";" & n3(10) & ";" & n4(10) & ";;" & n2(11) & ";" & n3(11) & ";" & n4(11) & ";;" & n2(12) & ";" & n3(12) & ";" & n4(12) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 14 Then
            ' Fourteen devices: index 13 fills columns 65 to 67.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";;" & n2(8) & ";" & n3(8) & ";" & n4(8) & ";;" & n2(9) & ";" & n3(9) & ";" & n4(9) & ";;" & n2(10) & ";" & n3(10) & ";" & n4(10) & ";;" & n2(11) & ";" & n3(11) & ";" & n4(11) & ";;" & n2(12) & ";" & n3(12) & ";" & n4(12) & ";;" & n2(13) & ";" & n3(13) & ";" & n4(13) & ";" & "")

        End If
        '**************************************************************************
        If zaehler = 15 Then
            ' Fifteen devices: index 14 fills columns 69 to 71.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";;" & n2(8) & ";" & n3(8) & ";" & n4(8) & ";;" & n2(9) & ";" & n3(9) & ";" & n4(9) & ";;" & n2(10) & ";" & n3(10) & ";" & n4(10) & ";;" & n2(11) & ";" & n3(11) & ";" & n4(11) & ";;" & n2(12) & ";" & n3(12) & ";" & n4(12) & ";;" & n2(13) & ";" & n3(13) & ";" & n4(13) & ";;" & n2(14) & ";" & n3(14) & ";" & n4(14) & ";" & "")
        End If
        '**************************************************************************
        If zaehler = 16 Then
            ' Sixteen devices, the largest layout. The spacer before n2(15) is written as ";" &
            ' ";", which yields the same ";;" as the other spacers, so the sixteenth group sits in
            ' columns 73 to 75.
            sw2.WriteLine(AHIN(0) & ";" & AHIN(1) & ";" & AHIN(2) & ";" & AHIN(3) & ";" & AHIN(4) & ";" & AHIN(5) & ";" & AHIN(6) & ";" & AHIN(7) & ";" & AHIN(8) & ";" & AHIN(9) & ";" & AHIN(10) & ";;" & n2(0) & ";" & n3(0) & ";" & n4(0) & ";;" & n2(1) & ";" & n3(1) & ";" & n4(1) & ";;" & n2(2) & ";" & n3(2) & ";" & n4(2) & ";;" & n2(3) & ";" & n3(3) & ";" & n4(3) & ";;" & n2(4) & ";" & n3(4) & ";" & n4(4) & ";;" & n2(5) & ";" & n3(5) & ";" & n4(5) & ";;" & n2(6) & ";" & n3(6) & ";" & n4(6) & ";;" & n2(7) & ";" & n3(7) & ";" & n4(7) & ";;" & n2(8) & ";" & n3(8) & ";" & n4(8) & ";;" & n2(9) & ";" & n3(9) & ";" & n4(9) & ";;" & n2(10) & ";" & n3(10) & ";" & n4(10) & ";;" & n2(11) & ";" & n3(11) & ";" & n4(11) & ";;" & n2(12) & ";" & n3(12) & ";" & n4(12) & ";;" & n2(13) & ";" & n3(13) & ";" & n4(13) & ";;" & n2(14) & ";" & n3(14) & ";" & n4(14) & ";" & ";" & n2(15) & ";" & n3(15) & ";" & n4(15) & ";" & "")

        End If

        ' The day loops ask the decoder for day index 0 first. Each pass then moves one index
        ' forward.
        day_count = 0

        '**************************************************************************
        '  Certain name  widths need to be written dependening of  the number devices
        '**************************************************************************
        Call Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_get_first_day(bytes_of_datalogger_days, Anzahl_Devices)
        ' datalogger_average_data_get_first_day, called just above, receives the days bytes and
        ' Anzahl_Devices before any decode call, so it must stay ahead of these loops. The row
        ' shape is chosen by zaehler, while the decoder is given Anzahl_Devices. These two counts
        ' come from different calls, and nothing here compares them. This branch writes only the
        ' eleven MCU values.
        If zaehler = 0 Then
            ' The test runs before each pass, so the loop stops when the decoder returns False for
            ' day_count or when 100 rows have been written; that allows days 0 to 99 at most. VB's
            ' Or evaluates both sides, so the decoder is still called once with day_count = 100,
            ' and BT is filled for that index, but no row follows. Example: the decoder returns
            ' True for days 0 to 4 and False for day 5, so five rows are written. If it returns
            ' False at day 0, no data rows follow the name row.
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The eleven MCU cells, BT.datum first, line up under the "MCU" header cells and
                ' AHIN(0) to AHIN(10). The closing ";;" adds the empty column 12 that the header
                ' rows also carry.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;")
                ' day_count rises once per written row, so after the loop it equals the number of
                ' day rows in the file.
                day_count = day_count + 1
            Loop
            ' Close flushes the buffered rows to disk and closes FS. The later Close in Finally
            ' then has nothing left to do.
            sw2.Close()
        End If

        '***************************************************************************************************************************************
        '   one Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 1 Then
            ' This loop has the same stop rules, decoder arguments and 100-row cap as the
            ' zero-device branch; only the row shape differs.
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' One device appends its three fields, each device in this fixed order, into
                ' columns 13 to 15, under n2(0), n3(0) and n4(0). Every higher branch writes
                ' devices 1 to k in the same order and with the same ";;" spacer.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;")
                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   two Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 2 Then
            ' Same loop as above. zaehler, not the decoder's result, decides how many device
            ' groups each row carries.
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device2 fields land in columns 17 to 19, under n2(1) to n4(1), the group the
                ' two-device name row wrote.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;")
                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   three Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 3 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device3 fields fill columns 21 to 23. The row keeps a trailing ";;", so it
                ' has one more empty cell at the end than the name row.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;")
                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   4 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 4 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device4 fields fill columns 25 to 27.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   5 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 5 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device5 fields fill columns 29 to 31.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   6 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 6 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device6 fields fill columns 33 to 35.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;")
                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   7 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 7 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device7 fields fill columns 37 to 39.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   8 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 8 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device8 fields fill columns 41 to 43, matching n2(7) to n4(7) in the
                ' eight-device name row.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   9 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 9 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device9 fields fill columns 45 to 47.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;" & BT.device9_PV_voltage__Ahout & ";" & BT.device9_day_Ah__Ahin & ";" & BT.device9_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   10 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 10 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device10 fields fill columns 49 to 51, since 13 + 4×9 = 49.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;" & BT.device9_PV_voltage__Ahout & ";" & BT.device9_day_Ah__Ahin & ";" & BT.device9_day_max_current & ";;" & BT.device10_PV_voltage__Ahout & ";" & BT.device10_day_Ah__Ahin & ";" & BT.device10_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   11 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 11 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device11 fields fill columns 53 to 55.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;" & BT.device9_PV_voltage__Ahout & ";" & BT.device9_day_Ah__Ahin & ";" & BT.device9_day_max_current & ";;" & BT.device10_PV_voltage__Ahout & ";" & BT.device10_day_Ah__Ahin & ";" & BT.device10_day_max_current & ";;" & BT.device11_PV_voltage__Ahout & ";" & BT.device11_day_Ah__Ahin & ";" & BT.device11_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   12 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 12 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device12 fields fill columns 57 to 59.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;" & BT.device9_PV_voltage__Ahout & ";" & BT.device9_day_Ah__Ahin & ";" & BT.device9_day_max_current & ";;" & BT.device10_PV_voltage__Ahout & ";" & BT.device10_day_Ah__Ahin & ";" & BT.device10_day_max_current & ";;" & BT.device11_PV_voltage__Ahout & ";" & BT.device11_day_Ah__Ahin & ";" & BT.device11_day_max_current & ";;" & BT.device12_PV_voltage__Ahout & ";" & BT.device12_day_Ah__Ahin & ";" & BT.device12_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   13 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 13 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device13 fields fill columns 61 to 63.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;" & BT.device9_PV_voltage__Ahout & ";" & BT.device9_day_Ah__Ahin & ";" & BT.device9_day_max_current & ";;" & BT.device10_PV_voltage__Ahout & ";" & BT.device10_day_Ah__Ahin & ";" & BT.device10_day_max_current & ";;" & BT.device11_PV_voltage__Ahout & ";" & BT.device11_day_Ah__Ahin & ";" & BT.device11_day_max_current & ";;" & BT.device12_PV_voltage__Ahout & ";" & BT.device12_day_Ah__Ahin & ";" & BT.device12_day_max_current & ";;" & BT.device13_PV_voltage__Ahout & ";" & BT.device13_day_Ah__Ahin & ";" & BT.device13_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   14 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 14 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device14 fields fill columns 65 to 67.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;" & BT.device9_PV_voltage__Ahout & ";" & BT.device9_day_Ah__Ahin & ";" & BT.device9_day_max_current & ";;" & BT.device10_PV_voltage__Ahout & ";" & BT.device10_day_Ah__Ahin & ";" & BT.device10_day_max_current & ";;" & BT.device11_PV_voltage__Ahout & ";" & BT.device11_day_Ah__Ahin & ";" & BT.device11_day_max_current & ";;" & BT.device12_PV_voltage__Ahout & ";" & BT.device12_day_Ah__Ahin & ";" & BT.device12_day_max_current & ";;" & BT.device13_PV_voltage__Ahout & ";" & BT.device13_day_Ah__Ahin & ";" & BT.device13_day_max_current & ";;" & BT.device14_PV_voltage__Ahout & ";" & BT.device14_day_Ah__Ahin & ";" & BT.device14_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   15 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 15 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device15 fields fill columns 69 to 71.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;" & BT.device9_PV_voltage__Ahout & ";" & BT.device9_day_Ah__Ahin & ";" & BT.device9_day_max_current & ";;" & BT.device10_PV_voltage__Ahout & ";" & BT.device10_day_Ah__Ahin & ";" & BT.device10_day_max_current & ";;" & BT.device11_PV_voltage__Ahout & ";" & BT.device11_day_Ah__Ahin & ";" & BT.device11_day_max_current & ";;" & BT.device12_PV_voltage__Ahout & ";" & BT.device12_day_Ah__Ahin & ";" & BT.device12_day_max_current & ";;" & BT.device13_PV_voltage__Ahout & ";" & BT.device13_day_Ah__Ahin & ";" & BT.device13_day_max_current & ";;" & BT.device14_PV_voltage__Ahout & ";" & BT.device14_day_Ah__Ahin & ";" & BT.device14_day_max_current & ";;" & BT.device15_PV_voltage__Ahout & ";" & BT.device15_day_Ah__Ahin & ";" & BT.device15_day_max_current & ";;")

                day_count = day_count + 1
            Loop
            sw2.Close()
        End If
        '***************************************************************************************************************************************
        '   16 Device  Voltage message so for !!
        '**************************************************************************************************************************************
        If zaehler = 16 Then
            Do Until Umrechnung_Dataloggerbytes_in_Structure_NEU.datalogger_average_data_in_structure(day_count, Anzahl_Devices, 1000, bytes_of_datalogger_days, BT) = False Or day_count = 100
                ' The device16 fields fill columns 73 to 75. This row ends with a single ";"
                ' instead of ";;", so it has no trailing empty cell, just like the sixteen-device
                ' name row.
                sw2.WriteLine(BT.datum & ";" & BT.day_ah_in & ";" & BT.day_ah_out & ";" & BT.ubat_min & ";" & BT.ubat_max & ";" & BT.soc_min & ";" & BT.soc_max & ";" & BT.temp_min & ";" & BT.temp_max & ";" & BT.number_LVD & ";" & BT.relay1_on_time & ";;" & BT.device1_PV_voltage__Ahout & ";" & BT.device1_day_Ah__Ahin & ";" & BT.device1_day_max_current & ";;" & BT.device2_PV_voltage__Ahout & ";" & BT.device2_day_Ah__Ahin & ";" & BT.device2_day_max_current & ";;" & BT.device3_PV_voltage__Ahout & ";" & BT.device3_day_Ah__Ahin & ";" & BT.device3_day_max_current & ";;" & BT.device4_PV_voltage__Ahout & ";" & BT.device4_day_Ah__Ahin & ";" & BT.device4_day_max_current & ";;" & BT.device5_PV_voltage__Ahout & ";" & BT.device5_day_Ah__Ahin & ";" & BT.device5_day_max_current & ";;" & BT.device6_PV_voltage__Ahout & ";" & BT.device6_day_Ah__Ahin & ";" & BT.device6_day_max_current & ";;" & BT.device7_PV_voltage__Ahout & ";" & BT.device7_day_Ah__Ahin & ";" & BT.device7_day_max_current & ";;" & BT.device8_PV_voltage__Ahout & ";" & BT.device8_day_Ah__Ahin & ";" & BT.device8_day_max_current & ";;" & BT.device9_PV_voltage__Ahout & ";" & BT.device9_day_Ah__Ahin & ";" & BT.device9_day_max_current & ";;" & BT.device10_PV_voltage__Ahout & ";" & BT.device10_day_Ah__Ahin & ";" & BT.device10_day_max_current & ";;" & BT.device11_PV_voltage__Ahout & ";" & BT.device11_day_Ah__Ahin & ";" & BT.device11_day_max_current & ";;" & BT.device12_PV_voltage__Ahout & ";" & BT.device12_day_Ah__Ahin & ";" & BT.device12_day_max_current & ";;" & BT.device13_PV_voltage__Ahout & ";" & BT.device13_day_Ah__Ahin & ";" & BT.device13_day_max_current & ";;" & BT.device14_PV_voltage__Ahout & ";" & BT.device14_day_Ah__Ahin & ";" & BT.device14_day_max_current & ";;" & BT.device15_PV_voltage__Ahout & ";" & BT.device15_day_Ah__Ahin & ";" & BT.device15_day_max_current & ";;" & BT.device16_PV_voltage__Ahout & ";" & BT.device16_day_Ah__Ahin & ";" & BT.device16_day_max_current & ";")

                day_count = day_count + 1
            Loop
            ' This is the last data branch. If none of the seventeen data branches matched, the
            ' writer is still open here and only Finally closes it.
            sw2.Close()
        End If

        Finally
            ' Finally runs on every exit from Try, including after an exception. When zaehler is
            ' outside 0 to 16, this is the only Close. It then writes out just the six preamble
            ' lines and the address row.
            sw2.Close()
        End Try
        ' test still holds Nothing, so every call returns Nothing, and the exported file is the
        ' only result a caller gets.
        Return test
    End Function

End Module
