''' <summary>
''' J12-J14 the datalogger exports, J15 the status log, J16 importing a saved data file, J18-J19
''' printing.
''' </summary>
Public Class DataloggerTests

    ''' <summary>
    ''' Built once for the class as line feed, day, dot, month, dot, year, semicolon. Now.Day and
    ''' Now.Month are plain integers, so a single-digit day or month has no leading zero. The
    ''' leading line feed means only a row whose first cell is today's date matches.
    ''' </summary>
    Private Shared ReadOnly today As String = vbLf & Now.Day & "." & Now.Month & "." & Now.Year & ";"

    <Fact>
    Public Sub J12_exports_the_day_averages()
        Using s As New StandIn("COM1")
            s.Click(s.Window.Button_read_status)
            s.Window.TextBox_file.Text = Path.Combine(temp_folder(), "days.csv")
            ' Click returns only the log text written during this click, so the asserts see this
            ' export's lines alone.
            Dim log As String = s.Click(s.Window.Button_export_day_average)
            Assert.Contains("maincall_interface_average_day_data: 0, 93 days", log)
            Assert.Contains(today, IO.File.ReadAllText(s.Window.TextBox_file.Text))
        End Using
    End Sub

    ''' <summary>
    ''' With 16 devices every row carries all 16 device groups; the MCS come last.
    ''' </summary>
    <Fact>
    Public Sub J13_exports_the_90_day_detail_log()
        Using s As New StandIn("COM1", "16", "17", "18", "19", "32", "33", "34", "35", "48", "49", "50", "51", "64", "65", "66", "67")
            s.Click(s.Window.Button_read_status)
            s.Window.TextBox_file.Text = Path.Combine(temp_folder(), "detail.csv")
            Assert.Contains("maincall_interface_special_day 0-89: 0", s.Click(s.Window.Button_export_detail))
            Dim lines() As String = IO.File.ReadAllLines(s.Window.TextBox_file.Text)
            ' The first data row is the line after the TODAY marker. If the marker were missing,
            ' IndexOf would give -1 and the check would fall on the file's first line.
            Dim first_row As String = lines(Array.IndexOf(lines, "TODAY") + 1)
            ' J2 and J3 place 32-35 with the loads and 64 upwards with the chargers, which leaves
            ' 48-51 as the four MCS. Each of them reports 100mA, so the row must carry exactly
            ' four such cells.
            Assert.Equal(4, first_row.Split(";"c).Count(Function(cell) cell = "100mA"))
            Assert.Contains("DAY89", lines)
        End Using
    End Sub

    <Fact>
    Public Sub J14_exports_the_months_with_the_system_counters()
        Using s As New StandIn("COM1")
            s.Click(s.Window.Button_read_status)
            s.Window.TextBox_file.Text = Path.Combine(temp_folder(), "months.csv")
            Assert.Contains("maincall_interface_system_data, maincall_interface_months_data: 0", s.Click(s.Window.Button_export_months))
            Dim text As String = IO.File.ReadAllText(s.Window.TextBox_file.Text)
            ' system_data is the shared structure the export fills, so the file must show the same
            ' operating-day count.
            Assert.Contains("System Operating Days:;" & system_data.Number_of_days, text)
            ' Month rows start with year.month, year first and unpadded.
            Assert.Contains(vbLf & Now.Year & "." & Now.Month & ";", text)
        End Using
    End Sub

    ''' <summary>
    ''' Every heading of the status log stands over its value.
    ''' </summary>
    <Fact>
    Public Sub J15_appends_the_status_under_matching_headings()
        Using s As New StandIn("COM1")
            s.Click(s.Window.Button_read_status)
            ' The file box holds a folder here, and the status log is written to status_final.txt
            ' inside it.
            s.Window.TextBox_file.Text = temp_folder()
            s.Window.TextBox_value.Text = "status"
            s.Click(s.Window.Button_save_status)
            ' Two saves give one heading line and two numbered rows, which the length and the
            ' leading 2 check.
            s.Click(s.Window.Button_save_status)
            Dim lines() As String = IO.File.ReadAllLines(Path.Combine(s.Window.TextBox_file.Text, "status_final.txt"))
            Assert.Equal(3, lines.Length)
            Assert.StartsWith("2" & vbTab, lines(2))
            Assert.Equal(lines(0).Split(vbTab(0)).Length, lines(2).Split(vbTab(0)).Length)
            Dim heading As Integer = Array.IndexOf(lines(0).Split(vbTab(0)), "mps_charger_00 Dump_or_Direct")
            Assert.Equal("PV", lines(2).Split(vbTab(0))(heading))
        End Using
    End Sub

    ''' <summary>
    ''' A saved data file replaces the controller: its status, addresses and day records serve the
    ''' exports.
    ''' </summary>
    <Fact>
    Public Sub J16_imports_a_saved_data_file_for_the_exports()
        Using s As New StandIn("COM1")
            s.Unplug()
            ' The status block stays all zero, which the import decodes as charger 00 DUMP BANK
            ' NEGATIVE.
            Dim status(141) As Byte
            Dim days(448) As Byte
            days(0) = 1
            days(1) = 16
            days(2) = 64
            days(273) = &H32 ' 7.6.2025: (25 << 9) Or (6 << 5) Or 7
            ' The value is stored high byte first. 0x32C7 is 12999, with the year from bit 9, the
            ' month in bits 5 to 8 and the day in the low five bits.
            days(274) = &HC7
            Dim folder As String = temp_folder()
            s.Window.TextBox_file.Text = Path.Combine(folder, "saved.txt")
            ' The helper writes firmware 209 and the addresses 16 and 64 with both blocks,
            ' matching the import log asserted next.
            saved_data_file(s.Window.TextBox_file.Text, 209, {16, 64}, status, days)
            Dim log As String = s.Click(s.Window.Button_import_file)
            Assert.Contains("firmware 209, 2 devices: 16;64;", log)
            Assert.Contains("charger 00: DUMP BANK NEGATIVE", log)

            s.Window.TextBox_file.Text = Path.Combine(folder, "days.csv")
            ' With no controller call, the export logs only its own line with the target path, so
            ' the whole log is compared.
            Assert.Equal("mainexport_comma_file_Day_average_Datalogger: " & s.Window.TextBox_file.Text & vbCrLf, s.Click(s.Window.Button_export_day_average))
            Assert.Contains(vbLf & "7.6.2025;", IO.File.ReadAllText(s.Window.TextBox_file.Text))
        End Using
    End Sub

    <Fact>
    Public Sub J18_J19_print_the_installation_plan_and_the_charger_sheet()
        Dim folder As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Process.Start("sh", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/printer.sh")).WaitForExit()
        ' Earlier runs may have left PDFs, so only new files are counted; a missing folder counts
        ' as zero.
        Dim before As Integer = If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf").Length, 0)
        Using s As New StandIn("COM1")
            s.Window.TextBox_value.Text = "16;32;48;64"
            s.Click(s.Window.Button_create_system)
            s.Click(s.Window.Button_default_settings)
            Assert.Contains("System_installation_print: printed on ", s.Click(s.Window.Button_print_system))
            Assert.Contains("MPS_installation_print: printed on ", s.Click(s.Window.Button_print_mps))
            ' A positively grounded charger beside a negatively grounded load still prints.
            status_mps_charger_00.grounding = "POSITIVE"
            Assert.Contains("System_installation_print: printed on ", s.Click(s.Window.Button_print_system))
            ' A positive charger and load beside the MPPT: the plan is drawn as positively grounded
            ' (red plus pole), not in the black of an unknown grounding.
            status_mps_load_00.grounding = "POSITIVE"
            Dim red As Boolean = False
            Using page As New Drawing.Bitmap(850, 1150), g As Drawing.Graphics = Drawing.Graphics.FromImage(page)
                ' The plan is drawn straight into a bitmap, which adds no PDF. Column 400 is then
                ' scanned for any pixel in the colour rot.
                System_installation_print(g, New Drawing.Rectangle(0, 0, 850, 1150), ALL_ACTUAL_SYSTEM_ADRESSES)
                For y As Integer = 0 To page.Height - 1
                    If page.GetPixel(400, y).ToArgb() = rot.ToArgb() Then red = True
                Next
            End Using
            Assert.True(red)
        End Using
        Dim waited As Integer = 0
        ' The loop waits up to 61 half-second sleeps, about 30 seconds, for the three print jobs
        ' (system, MPS, system again) to appear as PDFs.
        Do Until (Directory.Exists(folder) AndAlso Directory.GetFiles(folder, "*.pdf").Length >= before + 3) Or waited > 60
            Threading.Thread.Sleep(500)
            waited += 1
        Loop
        Assert.Equal(before + 3, Directory.GetFiles(folder, "*.pdf").Length)
    End Sub

End Class
