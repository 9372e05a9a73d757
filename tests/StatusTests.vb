''' <summary>
''' J1 read the system status, J2 compare, J3 scan, J17 create a system; the messages, the serial
''' transport and the status decoder they rest on.
''' </summary>
Public Class StatusTests

    <Theory>
    <InlineData("COM1")>
    <InlineData("USB")>
    Public Sub J1_reads_the_devices_and_firmware_and_decodes_the_status(ByVal port As String)
        ' There is one address per family: 16 MPPT, 32 load, 48 MCS and 64 charger, as the J2, J3
        ' and J17 asserts bear out.
        Using s As New StandIn(port, "16", "32", "48", "64")
            Dim log As String = s.Click(s.Window.Button_read_status)
            Assert.Contains("maincall_interface_status: 0", log)
            Assert.Contains("firmware 209, 4 devices: 16;32;48;64;", log)
            Assert.Contains("charger 00: PV PWM NEGATIVE, load 00: NEGATIVE, MCS 00: 100mA NEGATIVE 100", log)
            ' A present device holds its index within its family, so the first MPPT gets 0, while
            ' an empty slot holds 999.
            Assert.Equal(0, ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_00)
            Assert.Equal(999, ALL_ACTUAL_SYSTEM_ADRESSES.adress_mppt_01)
        End Using
    End Sub

    <Fact>
    Public Sub J1_stops_before_decoding_when_nothing_answers()
        Using s As New StandIn("COM1")
            s.Unplug()
            ' The default echo wait is noted so the test can check that the shortened probe waits
            ' are put back afterwards.
            Dim waits As Integer = echowartezeit_vorgabe
            Dim started As DateTime = DateTime.Now
            Dim log As String = s.Click(s.Window.Button_read_status)
            ' With nothing answering, the job logs code 1, decodes nothing, and must give up
            ' within five seconds.
            Assert.Equal("maincall_interface_status: 1" & vbCrLf, log)
            Assert.True((DateTime.Now - started).TotalSeconds < 5)
            ' The short probe waits do not outlast the failed probe.
            Assert.Equal(waits, echowartezeit_vorgabe)
        End Using
    End Sub

    <Fact>
    Public Sub J2_compares_the_configured_system_with_the_hardware()
        Using s As New StandIn("COM1", "16", "32")
            s.Click(s.Window.Button_read_status)
            Dim log As String = s.Click(s.Window.Button_compare_system)
            Assert.Contains("system_comparation: True", log)
            Assert.Contains("COMPARATION SUCCESSFULLY", log)

            ' 33 is the second load address, which the bus lacks, so the compare fails and names
            ' MPS LVD 01.
            s.Window.TextBox_value.Text = "16;33"
            s.Click(s.Window.Button_create_system)
            log = s.Click(s.Window.Button_compare_system)
            Assert.Contains("system_comparation: False", log)
            Assert.Contains("MPS LVD 01 not found", log)
        End Using
    End Sub

    <Fact>
    Public Sub J3_scans_the_bus_and_reports_found_and_missing_devices()
        Using s As New StandIn("COM1", "16", "64")
            ' The configuration asks for 16, 17 and 64, but the bus has only 16 and 64, so MPPT 01
            ' is the missing device.
            s.Window.TextBox_value.Text = "16;17;64"
            s.Click(s.Window.Button_create_system)
            Dim log As String = s.Click(s.Window.Button_scan_bus)
            Assert.Contains("function_devices_on_the_bus: 0", log)
            Assert.Contains("compare_devices_found: False", log)
            ' The found and not-found lines are spaced differently, and each assert uses the log's
            ' own spelling.
            Assert.Contains("MPPT 00  -- > found", log)
            Assert.Contains("MPPT 01  --> not found", log)
            Assert.Contains("MPS CHARGER 00  -- > found", log)
        End Using
    End Sub

    <Fact>
    Public Sub J17_creates_a_system_from_typed_addresses()
        Using s As New StandIn("COM1")
            s.Window.TextBox_value.Text = "16;32;48;64;65"
            Dim log As String = s.Click(s.Window.Button_create_system)
            Assert.Contains("structure_values_in_status_mcu_only_for_create_system: 16;32;48;64;65;", log)
            Assert.True(create_system_modus)
            ' 65 is the second charger address, so charger slot 01 holds index 1 and slot 02 keeps
            ' the 999 of an absent device.
            Assert.Equal(1, ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_01)
            Assert.Equal(999, ALL_ACTUAL_SYSTEM_ADRESSES.adress_mps_charger_02)
        End Using
    End Sub

    <Fact>
    Public Sub Message_function_hands_on_the_code_and_shows_nothing_without_a_window()
        ' answer starts at 7, so matching values after each call show that it is overwritten with
        ' the returned code, 0 and 103 alike.
        Dim answer As Integer = 7
        Assert.Equal(0, Message_function(0, answer))
        Assert.Equal(0, answer)
        Assert.Equal(103, Message_function(103, answer))
        Assert.Equal(103, answer)
    End Sub

    <Fact>
    Public Sub Serial_transport_fails_without_an_open_port_and_without_a_listener()
        Dim handle As IntPtr
        Dim echo(5) As Byte
        Dim reply(5) As Byte
        Environment.SetEnvironmentVariable("DEVICE_STANDIN_ADDRESS", "127.0.0.1:1")
        ' Closing first ensures no port is open, so the first exchange fails for want of one.
        interface_close_comport(handle)
        Assert.Equal(1, interface_communication_mcu_comport({&HF8}, 1, echo, True, reply, 0, False))
        ' USB, the empty name and COM9 all fail to open, and after these failed opens the exchange
        ' still fails.
        Assert.Equal(1, interface_open_comport("USB", handle))
        Assert.Equal(1, interface_open_comport("", handle))
        Assert.Equal(1, interface_open_comport("COM9", handle))
        Assert.Equal(1, interface_communication_mcu_comport({&HF8}, 1, echo, True, reply, 0, False))
    End Sub

    ''' <summary>
    ''' A status block built for a mixed system is decoded back, block by block, in the builder's
    ''' family order and strides.
    ''' </summary>
    <Fact>
    Public Sub Status_decoder_reads_back_what_the_builder_lays_out()
        Dim adresses As DEVICE_ADRESSES
        Dim mppt(20), charger(20), load(20), mcs(20) As Integer
        ' This splits MPPT 16 and 17, load 32, chargers 64 and 65 and MCS 48 into their families,
        ' giving the address record that both builder and decoder use.
        Adress_seperatation_3({16, 17, 32, 64, 65, 48, 0}, mppt, charger, load, mcs, adresses)
        Dim c(15) As STATUS_VALUES_MPS_CHARGER
        Dim l(15) As STATUS_VALUES_MPS_LOAD
        Dim m(15) As STATUS_VALUES_MCS
        Dim p(15) As STATUS_VALUES_MPPT
        Dim mcu As New STATUS_VALUES_MCU
        c(0).Dump_or_Direct = "DUMP" : c(0).bank_or_pwm = "PWM" : c(0).grounding = "POSITIVE"
        c(1).Dump_or_Direct = "PV" : c(1).bank_or_pwm = "BANK" : c(1).grounding = "NEGATIVE"
        l(0).grounding = "POSITIVE"
        m(0).grounding = "POSITIVE" : m(0).resolution = "100mA" : m(0).current_range = 250
        Dim block(3000) As Byte
        structure_values_in_status_mcu_only_for_create_system(block, adresses, mcu, c(0), c(1), c(2), c(3), c(4), c(5), c(6), c(7), c(8), c(9), c(10), c(11), c(12), c(13), c(14), c(15),
            l(0), l(1), l(2), l(3), l(4), l(5), l(6), l(7), l(8), l(9), l(10), l(11), l(12), l(13), l(14), l(15),
            p(0), p(1), p(2), p(3), p(4), p(5), p(6), p(7), p(8), p(9), p(10), p(11), p(12), p(13), p(14), p(15),
            m(0), m(1), m(2), m(3), m(4), m(5), m(6), m(7), m(8), m(9), m(10), m(11), m(12), m(13), m(14), m(15))

        Dim dc(15) As STATUS_VALUES_MPS_CHARGER
        Dim dl(15) As STATUS_VALUES_MPS_LOAD
        Dim dm(15) As STATUS_VALUES_MCS
        ' The decoder writes into fresh charger, load and MCS arrays, so the asserts check values
        ' it actually read back. The MPPT slots are shared with the builder and left unchecked.
        Dim decode = Function(data() As Byte) status_mcu_values_in_structure(data, adresses, mcu, dc(0), dc(1), dc(2), dc(3), dc(4), dc(5), dc(6), dc(7), dc(8), dc(9), dc(10), dc(11), dc(12), dc(13), dc(14), dc(15),
            dl(0), dl(1), dl(2), dl(3), dl(4), dl(5), dl(6), dl(7), dl(8), dl(9), dl(10), dl(11), dl(12), dl(13), dl(14), dl(15),
            p(0), p(1), p(2), p(3), p(4), p(5), p(6), p(7), p(8), p(9), p(10), p(11), p(12), p(13), p(14), p(15),
            dm(0), dm(1), dm(2), dm(3), dm(4), dm(5), dm(6), dm(7), dm(8), dm(9), dm(10), dm(11), dm(12), dm(13), dm(14), dm(15))

        MCU_Serialnumber = 105
        ' At firmware 105 the decoder returns False and leaves every output field unset.
        Assert.False(decode(block))
        Assert.Null(dc(0).Dump_or_Direct)

        MCU_Serialnumber = 224
        ' At 224 the decode succeeds and each field set above comes back as built, the current
        ' range of 250 included.
        Assert.True(decode(block))
        Assert.Equal({"DUMP", "PWM", "POSITIVE"}, {dc(0).Dump_or_Direct, dc(0).bank_or_pwm, dc(0).grounding})
        Assert.Equal({"PV", "BANK", "NEGATIVE"}, {dc(1).Dump_or_Direct, dc(1).bank_or_pwm, dc(1).grounding})
        Assert.Equal("POSITIVE", dl(0).grounding)
        Assert.Equal({"100mA", "POSITIVE", "250"}, {dm(0).resolution, dm(0).grounding, CStr(dm(0).current_range)})

        ' The MCS block ends at 72 + 2*35 + 33 + 2*39 + 34 = 287: a shorter block stops the walk.
        dm(0).resolution = Nothing
        ' 286 bytes is one short of the 287 the walk needs, so it returns False and leaves the
        ' cleared resolution unset.
        Assert.False(decode(block.Take(286).ToArray()))
        Assert.Null(dm(0).resolution)
    End Sub

End Class
