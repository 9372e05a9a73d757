''' <summary>
''' J24-J28: setting up the modem, dialling the controller, and hanging up.
''' </summary>
Public Class ModemTests

    <Fact>
    Public Sub J24_sets_up_the_modem_by_command_name()
        Using s As New StandIn("COM1")
            s.Window.TextBox_value.Text = "Command_Default_setting"
            Assert.Equal("maincall_modem_settings Command_Default_setting: 0 OK" & vbCrLf, s.Click(s.Window.Button_modem_command))
        End Using
    End Sub

    <Fact>
    Public Sub J25_sets_up_the_modem_from_a_command_file()
        Using s As New StandIn("COM1")
            s.Window.TextBox_value.Text = "default"
            Dim log() As String = s.Click(s.Window.Button_modem_file).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(9, log.Length)
            Assert.All(log.Skip(1), Sub(line) Assert.Equal("maincall_modem_settings_AT_by_byte: 0 OK", line))
        End Using
    End Sub

    ''' <summary>
    ''' Dial, read the status through the call, switch to command mode, hang up; the hang-up log
    ''' shows the echo of ATH0 and the modem's OK.
    ''' </summary>
    <Fact>
    Public Sub J26_J27_J28_dial_read_and_hang_up()
        Using s As New StandIn("COM1")
            s.Window.TextBox_value.Text = "0123456"
            Assert.Equal("maincall_modem_interface: 0 CONNECT 19200" & vbCrLf, s.Click(s.Window.Button_modem_dial))
            Assert.False(Port_open_close_communication)
            Assert.Contains("firmware 209", s.Click(s.Window.Button_read_status))
            ' A second of silence before and after "+++" is the modem's guard time.
            Threading.Thread.Sleep(1200)
            Assert.Equal("maincall_modem_change_to_command_mode: 0" & vbCrLf, s.Click(s.Window.Button_modem_command_mode))
            Assert.Equal("maincall_modem_hang_up: 0 OK / ATH0 OK" & vbCrLf, s.Click(s.Window.Button_modem_hang_up))
            Assert.True(Port_open_close_communication)
        End Using
    End Sub

End Class
