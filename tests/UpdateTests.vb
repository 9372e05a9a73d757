''' <summary>
''' J20-J23 firmware updates of the controller and of its bus modules.
''' </summary>
Public Class UpdateTests

    <Fact>
    Public Sub J20_updates_the_controller()
        Using s As New StandIn("COM1")
            s.Window.TextBox_file.Text = firmware_file(temp_folder())
            ' Both file boxes get the same generated firmware path, so the update reads the same
            ' image whichever box it uses.
            s.Window.TextBox_file_2.Text = s.Window.TextBox_file.Text
            ' The whole reply must match exactly, trailing line break included, so any extra
            ' output fails the test.
            Assert.Equal("MCU_Bootloading_send_correct_enc_file: 0, MCU1.0 SUCCESSFULLY BOOTLOADED" & vbCrLf, s.Click(s.Window.Button_update_mcu))
            ' A status read after the update checks that the controller still answers with code 0.
            Assert.Contains("maincall_interface_status: 0", s.Click(s.Window.Button_read_status))
        End Using
    End Sub

    <Fact>
    Public Sub J21_finishes_an_update_on_a_controller_in_boot_mode()
        Using s As New StandIn("COM1", "--boot", "--mcu-variant=2")
            s.Window.TextBox_file.Text = firmware_file(temp_folder())
            s.Window.TextBox_file_2.Text = s.Window.TextBox_file.Text
            ' With --boot and --mcu-variant=2, only the reply's ending naming MCU2.0 is checked,
            ' not its leading code.
            Assert.EndsWith(", MCU2.0 SUCCESSFULLY BOOTLOADED" & vbCrLf, s.Click(s.Window.Button_update_mcu_bootmode))
        End Using
    End Sub

    ''' <summary>
    ''' Runs once for each variant, 1 and 2, passed as --mppt-variant.
    ''' </summary>
    <Theory>
    <InlineData("1")>
    <InlineData("2")>
    Public Sub J22_updates_an_MPPT(ByVal variant_ As String)
        Using s As New StandIn("COM1", "16", "--mppt-variant=" & variant_)
            s.Window.TextBox_file.Text = firmware_file(temp_folder())
            s.Window.TextBox_file_2.Text = s.Window.TextBox_file.Text
            ' The same 16 given to StandIn goes into TextBox_value.
            s.Window.TextBox_value.Text = "16"
            Assert.Contains("SUCCESSFULLY BOOTLOADED", s.Click(s.Window.Button_update_mppt))
        End Using
    End Sub

    <Fact>
    Public Sub J23_updates_an_MPS_and_fails_without_its_file()
        Using s As New StandIn("COM1", "32")
            s.Window.TextBox_value.Text = "32"
            s.Window.TextBox_file.Text = Path.Combine(temp_folder(), "missing.hex")
            ' A path to a file that was never written yields code 24 and a FAILED reply.
            Assert.Equal("MPS_Bootloading: 24, BOOTLOADING MPS LVD 00 FAILED" & vbCrLf, s.Click(s.Window.Button_update_mps))
            s.Window.TextBox_file.Text = firmware_file(temp_folder())
            ' The second click in the same session succeeds, so a failed attempt does not block a
            ' retry.
            Assert.Equal("MPS_Bootloading: 0, MPS LVD 00 SUCCESSFULLY BOOTLOADED" & vbCrLf, s.Click(s.Window.Button_update_mps))
        End Using
    End Sub

End Class
