''' <summary>
''' J1 read the system status, J2 compare, J3 scan, J17 create a system; the serial transport and
''' the status decoder they rest on.
''' </summary>
Public Class StatusTests

    <Theory>
    <InlineData("COM1")>
    <InlineData("USB")>
    Public Sub J1_reads_the_devices_and_firmware_and_decodes_the_status(ByVal port As String)
        Using s As New StandIn(port, "16", "32", "48", "64")
            Dim log As String = s.Click(s.Window.Button_read_status)
            Assert.Contains("maincall_interface_status: 0", log)
            Assert.Contains("firmware 209, 4 devices: 16;32;48;64;", log)
            Assert.Equal("PV", status_mps_charger_00.Dump_or_Direct)
            Assert.Equal(0, ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_00)
            Assert.Equal(999, ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_01)
        End Using
    End Sub

End Class
