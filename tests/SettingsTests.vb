Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' J4-J11 settings, relay settings, clock and resets, J29-J32 controller info, baud rate, link
''' check and version; the setting rules they rest on.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' At firmware 150 the settings reader takes the relays from the settings block, so a written
    ''' block read back shows relays 2-5 as they were set.
    ''' </summary>
    <Fact>
    Public Sub J4_J5_write_settings_that_read_back_unchanged()
        Using s As New StandIn("COM1")
            ' Set after the constructor's 207, firmware 150 selects the plain settings reader,
            ' whose name the next log line shows.
            MCU_Serialnumber = 150
            Assert.Contains("sending_bytes_in_setting_mcu_structure" & vbCrLf, s.Click(s.Window.Button_read_settings))
            Settings_Actual_MCU.battery_amperehours = 345
            Settings_Actual_MCU.relaise_2_battery_SOC_on = 71
            Settings_Actual_MCU.relaise_2_battery_SOC_off = 21
            Settings_Actual_MCU.relaise_5_battery_SOC_on = 75
            Settings_Actual_MCU.relaise_5_battery_SOC_off = 25
            Assert.Contains("mainexport_interface_settings: 0", s.Click(s.Window.Button_write_settings))

            ' Clearing the shared settings forces the read-back to refill every value, so stale
            ' values cannot pass the asserts.
            Settings_Actual_MCU = Nothing
            Assert.Contains("battery 345 Ah", s.Click(s.Window.Button_read_settings))
            Assert.Equal({71, 21, 75, 25}, {Settings_Actual_MCU.relaise_2_battery_SOC_on, Settings_Actual_MCU.relaise_2_battery_SOC_off,
                                          Settings_Actual_MCU.relaise_5_battery_SOC_on, Settings_Actual_MCU.relaise_5_battery_SOC_off})
        End Using
    End Sub

    <Fact>
    Public Sub J4_stops_before_decoding_when_the_read_fails()
        Using s As New StandIn("COM1")
            s.Unplug()
            ' The failed read logs its code 1 and nothing more: no reader line and no decoded
            ' battery line.
            Assert.Equal("maincall_interface_settings: 1" & vbCrLf, s.Click(s.Window.Button_read_settings))
        End Using
    End Sub

    ''' <summary>
    ''' Each case pairs a firmware number with the reader it must select: 209 takes _ab206, 150 the
    ''' plain reader, and 100 takes _alt.
    ''' </summary>
    <Theory>
    <InlineData(209, "sending_bytes_in_setting_mcu_structure_ab206")>
    <InlineData(150, "sending_bytes_in_setting_mcu_structure")>
    <InlineData(100, "sending_bytes_in_setting_mcu_structure_alt")>
    Public Sub J6_loads_the_defaults_with_the_reader_of_the_firmware(ByVal firmware As Integer, ByVal reader As String)
        Using s As New StandIn("COM1")
            MCU_Serialnumber = firmware
            Dim log As String = s.Click(s.Window.Button_default_settings)
            ' The reader name must sit on its own line directly before the battery line, so that
            ' reader is the one that decoded these defaults.
            Assert.Contains(vbCrLf & reader & vbCrLf & "battery 200 Ah, ", log)
        End Using
    End Sub

    <Fact>
    Public Sub J7_J8_write_relay_settings_that_read_back_unchanged()
        Using s As New StandIn("COM1")
            Assert.Contains("maincall_interface_relay_settings: 0", s.Click(s.Window.Button_read_relay_settings))
            Settings_Actual_Relay_MCU.relaise_2_battery_SOC_on = 72
            Settings_Actual_Relay_MCU.relaise_2_battery_SOC_off = 22
            Settings_Actual_Relay_MCU.relaise_3_Relay_normally_active = True
            Settings_Actual_Relay_MCU.relaise_4_Reset_only_after_Resetcommand = True
            Settings_Actual_Relay_MCU.relaise_5_event_MCU_power_up = True
            Assert.Contains("mainexport_interface_relay_settings: 0", s.Click(s.Window.Button_write_relay_settings))

            ' The shared relay structure is cleared so that every checked value comes back from
            ' the controller.
            Settings_Actual_Relay_MCU = Nothing
            Assert.Contains(", SOC on 72 off 22", s.Click(s.Window.Button_read_relay_settings))
            Assert.True(Settings_Actual_Relay_MCU.relaise_3_Relay_normally_active)
            Assert.True(Settings_Actual_Relay_MCU.relaise_4_Reset_only_after_Resetcommand)
            Assert.True(Settings_Actual_Relay_MCU.relaise_5_event_MCU_power_up)
            ' The devices-lost event was never set, so it must read back False; the write switched
            ' on only the flags set above.
            Assert.False(Settings_Actual_Relay_MCU.relaise_5_event_MCU_devices_lost)
        End Using
    End Sub

    ''' <summary>
    ''' J9's date form sends the clock and J9 keeps the firmware number that J1 read, so the day
    ''' export after it decodes records that start on that day.
    ''' </summary>
    <Fact>
    Public Sub J9_sets_the_controller_clock()
        Using s As New StandIn("COM1")
            ' The status read stores the firmware number that the later day export decodes with.
            s.Click(s.Window.Button_read_status)
            Dim sent As Boolean = False
            ' Click does not return while the date dialog is open. This UI timer, ticking inside
            ' the dialog's message loop every 200 ms, fills in the form and sends it.
            Dim driver As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler driver.Tick, Sub()
                                        ' The open forms are copied first, because closing one
                                        ' changes the collection being looped over.
                                        For Each form As Form In Application.OpenForms.OfType(Of Form)().ToArray()
                                            Dim dialog As Date_Time_setting = TryCast(form, Date_Time_setting)
                                            If dialog Is Nothing Then
                                                ' Every form except the main window is closed, so
                                                ' none can hold up the job.
                                                If form IsNot s.Window Then form.Close()
                                            ElseIf Not sent Then
                                                sent = True
                                                dialog.TextBox_send_date_day.Text = "15"
                                                dialog.TextBox_send_date_month.Text = "1"
                                                dialog.TextBox_send_date_year.Text = "2030"
                                                dialog.TextBox_send_time_hours.Text = "10"
                                                dialog.TextBox_send_time_minutes.Text = "20"
                                                dialog.DomainUpDown_Uhr.Text = "Uhr"
                                                ' The send click is queued, not called, so it runs
                                                ' after this tick handler has returned.
                                                dialog.BeginInvoke(New Action(AddressOf dialog.Button_send_date_time_to_mcu.PerformClick))
                                            End If
                                        Next
                                    End Sub
            driver.Start()
            s.Click(s.Window.Button_date_time)
            ' The timer is stopped at once so it cannot close forms opened by later steps.
            driver.Stop()

            s.Window.TextBox_file.Text = Path.Combine(temp_folder(), "days.csv")
            s.Click(s.Window.Button_export_day_average)
            Dim rows As String = IO.File.ReadAllText(s.Window.TextBox_file.Text)
            Assert.Contains(vbLf & "15.1.2030;", rows)
            ' The export must start on the day that was sent and hold no row with the zero date.
            Assert.DoesNotContain("0.0.2000;", rows)

            ' Letters in the hours field get message 9 and send nothing.
            Using dialog As New Date_Time_setting()
                dialog.Show()
                dialog.TextBox_send_time_hours.Text = "ab"
                ' number is the shared message code; resetting it first proves the 9 comes from
                ' this click.
                number = 0
                dialog.Button_send_date_time_to_mcu.PerformClick()
                Assert.Equal(9, number)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub J10_resets_the_relay()
        Using s As New StandIn("COM1")
            Assert.Equal("mainexport_Relay_reset: 0, firmware 209" & vbCrLf, s.Click(s.Window.Button_relay_reset))
        End Using
    End Sub

    <Fact>
    Public Sub J11_resets_the_controller()
        Using s As New StandIn("COM1")
            Assert.Equal("mainexport_MCU_reset: 0, firmware 209" & vbCrLf, s.Click(s.Window.Button_mcu_reset))
        End Using
    End Sub

    <Fact>
    Public Sub J29_reads_the_controller_info()
        Using s As New StandIn("COM1")
            ' The info job logs firmware 109, yet the settings read after it picks _ab206, the
            ' same reader J6 shows for firmware 209.
            Assert.Equal("maincall_interface_MCU_info: 0, info 2 9, firmware 109" & vbCrLf, s.Click(s.Window.Button_mcu_info))
            Assert.Contains("sending_bytes_in_setting_mcu_structure_ab206" & vbCrLf, s.Click(s.Window.Button_read_settings))
        End Using
    End Sub

    <Fact>
    Public Sub J30_switches_the_controller_baud_rate()
        Using s As New StandIn("COM1")
            s.Window.TextBox_value.Text = "9600"
            Assert.Equal("maincall_interface_change_MCU_baudrate 9600: 0, answer 128" & vbCrLf, s.Click(s.Window.Button_mcu_baudrate))
        End Using
    End Sub

    <Fact>
    Public Sub J31_checks_the_link()
        Using s As New StandIn("COM1")
            Dim log As String = s.Click(s.Window.Button_link_check)
            Assert.Equal("maincall_set_baudrate: 0" & vbCrLf & "maincall_interface_mcu_baudrate_setting: 0" & vbCrLf &
                         "maincall_interface_send_byte_until_answer: 1" & vbCrLf, log)
        End Using
    End Sub

    ''' <summary>
    ''' Over USB the E9 wait reads the whole day-data length; a device that sends it must fit the
    ''' reply buffer, and one that sends less fails the check.
    ''' </summary>
    <Fact>
    Public Sub J31_over_USB_takes_a_full_length_reply()
        Using s As New StandIn("USB")
            Dim device As New TcpListener(IPAddress.Loopback, 0)
            device.Start()
            Environment.SetEnvironmentVariable("DEVICE_STANDIN_ADDRESS", "127.0.0.1:" & CType(device.LocalEndpoint, IPEndPoint).Port)
            ' The echo, then a reply one byte short, then a full one.
            Dim answer As New Thread(Sub()
                                         ' One connection is served per call: first a 41665-byte
                                         ' reply, one byte short, then a full 41666-byte reply.
                                         For Each length As Integer In {41665, 41666}
                                             Using line As TcpClient = device.AcceptTcpClient()
                                                 Dim command As Integer = line.GetStream().ReadByte()
                                                 ' Each reply starts with the received command byte
                                                 ' as its echo; the rest stays zero.
                                                 Dim reply(length - 1) As Byte
                                                 reply(0) = CByte(command)
                                                 line.GetStream().Write(reply, 0, reply.Length)
                                                 ' The poll blocks until the client sends or closes,
                                                 ' keeping the connection open while the reply is
                                                 ' read.
                                                 line.Client.Poll(-1, SelectMode.SelectRead)
                                             End Using
                                         Next
                                     End Sub)
            answer.Start()
            ' The short reply fails the check with 1, and the full one passes with 0.
            Assert.Equal(1, maincall_interface_send_byte_until_answer("USB", True))
            Assert.Equal(0, maincall_interface_send_byte_until_answer("USB", True))
            GC.Collect()
            ' Join waits until both connections are served, so the listener is stopped only
            ' afterwards.
            answer.Join()
            device.Stop()
        End Using
    End Sub

    <Fact>
    Public Sub J32_shows_the_version()
        Using s As New StandIn("COM1")
            ' Click returns only once the version window closes, so this timer closes any
            ' Versionsinfo form it finds.
            Dim closer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each form As Form In Application.OpenForms.OfType(Of Versionsinfo)().ToArray()
                                            form.Close()
                                        Next
                                    End Sub
            closer.Start()
            Assert.Equal("Versionsinfo: Version 1.30.010, MCU 224 and lower" & vbCrLf, s.Click(s.Window.Button_version))
            closer.Stop()
        End Using
    End Sub

    <Fact>
    Public Sub System_voltage_is_individual_only_without_bits_0_to_2()
        ' 1, 3 and 7 give 12V, 24V and 48V. 0 and 64 both have bits 0 to 2 clear (64 sets bit 6
        ' only), so both give INDIVIDUAL.
        Assert.Equal({"12V", "24V", "48V", "INDIVIDUAL", "INDIVIDUAL"},
                     {return_system_voltage(1), return_system_voltage(3), return_system_voltage(7), return_system_voltage(0), return_system_voltage(64)})
    End Sub

    <Fact>
    Public Sub Old_firmware_reader_takes_every_load_SOC()
        ' Load records start at offset 121 and lie 18 bytes apart; bytes 13 and 14 of each hold
        ' the on and off SOC. Load 3, for example, gets 43 at 188 and 13 at 189. Load 15 ends at
        ' 405, inside the 409-byte block.
        Dim block(408) As Byte
        For load As Integer = 0 To 15
            block(121 + 18 * load + 13) = CByte(40 + load)
            block(121 + 18 * load + 14) = CByte(10 + load)
        Next
        Dim mcu As New SETTINGS_MCU
        Dim l(15) As SETTINGS_MPS_LOAD
        sending_bytes_in_setting_mcu_structure_alt(block, mcu, l(0), l(1), l(2), l(3), l(4), l(5), l(6), l(7), l(8), l(9), l(10), l(11), l(12), l(13), l(14), l(15))
        ' Load n must hold off 10+n and on 40+n for every n from 0 to 15, so no load record is
        ' skipped.
        Assert.Equal(Enumerable.Range(10, 16), l.Select(Function(x) x.off_SOC))
        Assert.Equal(Enumerable.Range(40, 16), l.Select(Function(x) x.on_SOC))
    End Sub

End Class
