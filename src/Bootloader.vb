''' <summary>
''' Uploads firmware pages, parsed from hex-text files, to MCU, MPS and MPPT devices, either over a
''' COM port or, when Port is "USB", through interface_communication_mcu. The dispatcher functions
''' send a start frame and read byte 3 of the reply (1 or 2) to choose a loader and its file. The
''' loaders turn 16 bytes per text line into CRC16-terminated pages, keeping three bytes of every
''' four, and send each page with an acknowledge check before sending a reset command. Results go to
''' the return values, to the shared bootload_status_text and bootload_status_of_all_text, and to
''' the COM handle held in handlenumber.
''' </summary>
Module Bootloader

    ''' <summary>
    ''' The two MCU dispatchers and the MPPT dispatcher set it to the detected variant ("MCU Pic24",
    ''' "MCU Pic48", "MPPT", "MPPT33") or to a "No Correct ..." text. The loaders leave it untouched
    ''' and report through bootload_status_text instead.
    ''' </summary>
    Public bootload_text As String                      'in diesem string Variablen sollen pic name und text für bootloadstatusinfo erscheinen

    ''' <summary>
    ''' Sends the five-byte start command to the MCU and uses the reply to choose a loader. Reply
    ''' byte 3 = 1 runs MCU_Bootloading with enc_filename_MCU24, and byte 3 = 2 runs
    ''' MCU_Bootloading_big_microcontroller with enc_filename_MCU48. The loader's own result is not
    ''' passed back. The returned Object is 3 when the reply's first three bytes are not 31, 122, 9,
    ''' and 0 otherwise, including after a transport failure. The upload outcome itself has to be
    ''' read from the shared status strings.
    ''' </summary>
    Public Function MCU_Bootloading_send_correct_enc_file(ByVal Port As String, ByVal enc_filename_MCU24 As String, ByVal enc_filename_MCU48 As String)
        Dim sourcefilenummer As Integer
        Dim returnvalue As Object = 0
        Dim loader_gestartet As Boolean = False
        ' For a COM port the handle is opened here and stays open into the loader. MCU_Bootloading
        ' and MCU_Bootloading_big_microcontroller never open it themselves, but they do close it
        ' when they finish.
        If Port <> "USB" Then
            interface_open_comport(Port, handlenumber) 'comport öffnen
        End If
        Dim bootloader_command_bytes(5) As Byte       'source und destaddress; payload
        Dim bootloader_acknowledge_bytes(5) As Byte   'quell und destaddress; payload
        Dim ACK_Answer(6) As Byte                         'quell und destaddress; payload
        Dim lines As String() = New String(3072) {}
        Dim linenr As Integer = 0
        Dim block_raw_data(64512) As Byte
        Dim block_64_crc(2500) As Byte
        Dim i, ii, iii As Integer
        Dim hexfile As System.IO.FileStream
        Dim crcstelle1, crcstelle2 As Integer

        'In Bootmodus schalten und zurücksetzen
        bootloader_command_bytes(0) = &H1F  '31
        ' The five command bytes go out exactly as set. Unlike the MPS and MPPT start frames, no
        ' CRC16 is computed or appended here. Bytes 0 to 2 are the same three values that are
        ' later required at the start of the reply.
        bootloader_command_bytes(1) = &H7A  '122
        bootloader_command_bytes(2) = &H9   '9
        bootloader_command_bytes(3) = &HA3  '163
        bootloader_command_bytes(4) = &H60  '96

        'In MCU MODUS SCHALTEN und ECHO auswerten
        If Port <> "USB" Then
            ' The code treats a nonzero Message_function result as a failed exchange. The jump
            ' skips detection and reaches ende with returnvalue still 0, and because no loader has
            ' started, the COM port is closed there. The reply is expected in ACK_Answer with
            ' length 6.
            If (Message_function(interface_communication_mcu_comport(bootloader_command_bytes, 5, bootloader_acknowledge_bytes, True, ACK_Answer, 6, False), number) <> 0) Then
                GoTo ende
            End If
        End If

        If Port = "USB" Then
            If (Message_function(interface_communication_mcu(bootloader_command_bytes, 5, bootloader_acknowledge_bytes, True, ACK_Answer, 6), number) <> 0) Then
                GoTo ende
            End If
        End If

        ' A reply of 31, 122, 9, 1 selects MCU_Bootloading. loader_gestartet is set before the
        ' call so that ende does not close the port again after the loader has already closed it.
        If (ACK_Answer(0) = &H1F And ACK_Answer(1) = &H7A And ACK_Answer(2) = &H9 And ACK_Answer(3) = 1) Then
            bootload_text = "MCU Pic24"
            loader_gestartet = True
            MCU_Bootloading(Port, enc_filename_MCU24)
        End If
        ' The two tests are separate Ifs, but they cannot both fire. The loaders receive only Port
        ' and a file name, so ACK_Answer is unchanged after the first call, and byte 3 cannot be
        ' both 1 and 2.
        If (ACK_Answer(0) = &H1F And ACK_Answer(1) = &H7A And ACK_Answer(2) = &H9 And ACK_Answer(3) = 2) Then
            bootload_text = "MCU Pic48"
            loader_gestartet = True
            MCU_Bootloading_big_microcontroller(Port, enc_filename_MCU48)
        End If
        ' Only bytes 0 to 2 decide the error result. A reply with the right header but a byte 3
        ' other than 1 or 2 starts no loader and returns 0, and ende then closes the port.
        If (ACK_Answer(0) <> &H1F) Or (ACK_Answer(1) <> &H7A) Or (ACK_Answer(2) <> &H9) Then
            bootload_text = "No Correct MCU"
            returnvalue = 3
        Else
            ACK_Answer(0) = Nothing : ACK_Answer(1) = Nothing : ACK_Answer(2) = Nothing : ACK_Answer(3) = Nothing : ACK_Answer(4) = Nothing : ACK_Answer(5) = Nothing
        End If
ende:
        ' Closes the port only when no loader has taken it over; both parts of the condition are
        ' evaluated, because And in VB does not short-circuit.
        If Port <> "USB" And Not loader_gestartet Then interface_close_comport(handlenumber) 'comport schliessen
        ' The return type is not declared, so the function returns Object; the value is the boxed
        ' Integer 0 or 3.
        MCU_Bootloading_send_correct_enc_file = returnvalue
    End Function

    ''' <summary>
    ''' Runs the same sequence as MCU_Bootloading_send_correct_enc_file, including the reply checks,
    ''' loader choice and port handling. The one difference is that the start command is exchanged
    ''' with False instead of True as the fourth argument of interface_communication_mcu_comport and
    ''' interface_communication_mcu.
    ''' </summary>
    Public Function MCU_Bootloading_send_correct_enc_file_when_MCU_already_in_bootmodus(ByVal Port As String, ByVal enc_filename_MCU24 As String, ByVal enc_filename_MCU48 As String)
        Dim sourcefilenummer As Integer
        Dim returnvalue As Object = 0
        Dim loader_gestartet As Boolean = False
        If Port <> "USB" Then
            interface_open_comport(Port, handlenumber) 'comport öffnen
        End If
        Dim bootloader_command_bytes(5) As Byte       'source und destaddress; payload
        Dim bootloader_acknowledge_bytes(5) As Byte   'quell und destaddress; payload
        Dim ACK_Answer(6) As Byte                         'quell und destaddress; payload
        Dim lines As String() = New String(3072) {}
        Dim linenr As Integer = 0
        Dim block_raw_data(64512) As Byte
        Dim block_64_crc(2500) As Byte
        Dim i, ii, iii As Integer
        Dim hexfile As System.IO.FileStream
        Dim crcstelle1, crcstelle2 As Integer

        'In Bootmodus schalten und zurücksetzen
        bootloader_command_bytes(0) = &H1F  '31
        bootloader_command_bytes(1) = &H7A  '122
        bootloader_command_bytes(2) = &H9   '9
        bootloader_command_bytes(3) = &HA3  '163
        bootloader_command_bytes(4) = &H60  '96

        'In MCU MODUS SCHALTEN und ECHO auswerten
        If Port <> "USB" Then
            ' A transport failure again leaves returnvalue at 0 and lets ende close the COM port,
            ' because loader_gestartet is still False.
            If (Message_function(interface_communication_mcu_comport(bootloader_command_bytes, 5, bootloader_acknowledge_bytes, False, ACK_Answer, 6, False), number) <> 0) Then
                GoTo ende
            End If
        End If

        If Port = "USB" Then
            If (Message_function(interface_communication_mcu(bootloader_command_bytes, 5, bootloader_acknowledge_bytes, False, ACK_Answer, 6), number) <> 0) Then
                GoTo ende
            End If
        End If

        ' Byte 3 = 1 runs MCU_Bootloading with the enc_filename_MCU24 file. The port opened above
        ' is handed over still open and is closed by the loader.
        If (ACK_Answer(0) = &H1F And ACK_Answer(1) = &H7A And ACK_Answer(2) = &H9 And ACK_Answer(3) = 1) Then
            bootload_text = "MCU Pic24"
            loader_gestartet = True
            MCU_Bootloading(Port, enc_filename_MCU24)
        End If
        If (ACK_Answer(0) = &H1F And ACK_Answer(1) = &H7A And ACK_Answer(2) = &H9 And ACK_Answer(3) = 2) Then
            bootload_text = "MCU Pic48"
            loader_gestartet = True
            MCU_Bootloading_big_microcontroller(Port, enc_filename_MCU48)
        End If
        ' As in the other dispatcher, a wrong header yields 3, while a right header with an
        ' unknown byte 3 yields 0 without any upload.
        If (ACK_Answer(0) <> &H1F) Or (ACK_Answer(1) <> &H7A) Or (ACK_Answer(2) <> &H9) Then
            bootload_text = "No Correct MCU"
            returnvalue = 3
        Else
            ACK_Answer(0) = Nothing : ACK_Answer(1) = Nothing : ACK_Answer(2) = Nothing : ACK_Answer(3) = Nothing : ACK_Answer(4) = Nothing : ACK_Answer(5) = Nothing
        End If
ende:
        If Port <> "USB" And Not loader_gestartet Then interface_close_comport(handlenumber) 'comport schliessen
        MCU_Bootloading_send_correct_enc_file_when_MCU_already_in_bootmodus = returnvalue
    End Function


    Public Function MCU_Bootloading(ByVal Port As String, ByVal enc_filename As String) As Integer
        ' This progress text is overwritten after every page and replaced by a final success or
        ' failure line at ende.
        bootload_status_text = "Bootloading MCU1.0" & vbLf
        Dim returnvalue As Integer
        Dim bootloader_CRC_bytes_send(5) As Byte      'source und destaddress und payload
        Dim bootloader_acknowledge_bytes(5) As Byte   'quell und destaddress; payload
        Dim ACK_Answer(6) As Byte
        ' Text lines are stored at indices 1 to 3072; index 0 is never filled.
        Dim lines As String() = New String(3072) {}
        Dim linenr As Integer = 0
        ' Parsed bytes start at index 1, which is why page n begins at n * 2048 + 1 below.
        Dim block_raw_data(64512) As Byte
        Dim block_64_crc(2500) As Byte
        returnvalue = 0

        Dim hexfile As System.IO.FileStream
        Dim StrmReader As System.IO.StreamReader

        Dim block_nr, adresscounter, value As Integer
        Dim zeilennr, snr, datenoffset, block_small_array_nr As Integer

        'MCU HEXFILE EINLESEN UND BLOCKARRAY DARAUS VORBEREITEN
        If System.IO.File.Exists(enc_filename) = True Then
            returnvalue = 0
        Else
            returnvalue = 23
            GoTo ende
        End If

        ACK_Answer(0) = &H0
        ACK_Answer(1) = &H0
        ACK_Answer(2) = &H0
        ACK_Answer(3) = &H0
        ACK_Answer(4) = &H0
        ACK_Answer(5) = &H0

        'EINLESEN DER STRINGS AUS ENC FILE
        linenr = 0
        If System.IO.File.Exists(enc_filename) Then
            hexfile = New System.IO.FileStream(enc_filename, IO.FileMode.Open, IO.FileAccess.Read)
            StrmReader = New System.IO.StreamReader(hexfile)
            ' Reads exactly 3072 lines. Past the end of the file ReadLine returns Nothing, so the
            ' file must hold at least 2688 lines, and each line from 129 to 2688 needs at least 41
            ' characters. Otherwise reading .Chars in the parse loop throws.
            While linenr <> 3072
                linenr = linenr + 1
                lines(linenr) = StrmReader.ReadLine()
            End While
            ' Closing the StreamReader also closes the FileStream it wraps.
            StrmReader.Close()
        Else
            returnvalue = 23
            GoTo ende
        End If
        '   vorbereitung nur der zu sendenden Daten in byte
        zeilennr = 129
        block_small_array_nr = 1
        While zeilennr <> 2689
            ' Characters 9 to 40 of a line are read as 16 pairs of hex digits, with the first
            ' character of each pair as the high nibble; the first nine characters are skipped.
            ' For example, "3f" at positions 9 and 10 gives 63.
            block_raw_data((block_small_array_nr + 0)) = (string_byte_wandler(lines(zeilennr).Chars(9), lines(zeilennr).Chars(10)))
            block_raw_data((block_small_array_nr + 1)) = (string_byte_wandler(lines(zeilennr).Chars(11), lines(zeilennr).Chars(12)))
            block_raw_data((block_small_array_nr + 2)) = (string_byte_wandler(lines(zeilennr).Chars(13), lines(zeilennr).Chars(14)))
            block_raw_data((block_small_array_nr + 3)) = (string_byte_wandler(lines(zeilennr).Chars(15), lines(zeilennr).Chars(16)))
            block_raw_data((block_small_array_nr + 4)) = (string_byte_wandler(lines(zeilennr).Chars(17), lines(zeilennr).Chars(18)))
            block_raw_data((block_small_array_nr + 5)) = (string_byte_wandler(lines(zeilennr).Chars(19), lines(zeilennr).Chars(20)))
            block_raw_data((block_small_array_nr + 6)) = (string_byte_wandler(lines(zeilennr).Chars(21), lines(zeilennr).Chars(22)))
            block_raw_data((block_small_array_nr + 7)) = (string_byte_wandler(lines(zeilennr).Chars(23), lines(zeilennr).Chars(24)))
            block_raw_data((block_small_array_nr + 8)) = (string_byte_wandler(lines(zeilennr).Chars(25), lines(zeilennr).Chars(26)))
            block_raw_data((block_small_array_nr + 9)) = (string_byte_wandler(lines(zeilennr).Chars(27), lines(zeilennr).Chars(28)))
            block_raw_data((block_small_array_nr + 10)) = (string_byte_wandler(lines(zeilennr).Chars(29), lines(zeilennr).Chars(30)))
            block_raw_data((block_small_array_nr + 11)) = (string_byte_wandler(lines(zeilennr).Chars(31), lines(zeilennr).Chars(32)))
            block_raw_data((block_small_array_nr + 12)) = (string_byte_wandler(lines(zeilennr).Chars(33), lines(zeilennr).Chars(34)))
            block_raw_data((block_small_array_nr + 13)) = (string_byte_wandler(lines(zeilennr).Chars(35), lines(zeilennr).Chars(36)))
            block_raw_data((block_small_array_nr + 14)) = (string_byte_wandler(lines(zeilennr).Chars(37), lines(zeilennr).Chars(38)))
            block_raw_data((block_small_array_nr + 15)) = (string_byte_wandler(lines(zeilennr).Chars(39), lines(zeilennr).Chars(40)))
            zeilennr = zeilennr + 1
            block_small_array_nr = block_small_array_nr + 16
        End While

        'BLOCKBUFFER VORBEREITEN
        datenoffset = 6
        adresscounter = 0
        block_nr = 0
        snr = 0
        ' Twenty pages of 2048 parsed bytes each, so pages 0 to 19 use exactly the 40960 bytes
        ' prepared above.
        While block_nr <> 20
            ' Page 0 starts at index 1, page 1 at 2049, and page 19 at 38913.
            adresscounter = ((block_nr * 2048) + 1)
            snr = 0
            ' Each of the 512 passes copies three bytes and skips the fourth. Source indices 1, 2,
            ' 3 go to frame positions 6, 7, 8, and source 5, 6, 7 go to 9, 10, 11, while source 4,
            ' 8, 12 and so on are dropped. The data ends up at positions 6 to 1541.
            While snr <> 1536                                                ' eine Bootblockseite   1536 = 3 * 512  3 crc Blöcke
                block_64_crc((datenoffset + snr + 0)) = (block_raw_data((adresscounter + 0)))
                block_64_crc((datenoffset + snr + 1)) = (block_raw_data((adresscounter + 1)))
                block_64_crc((datenoffset + snr + 2)) = (block_raw_data((adresscounter + 2)))
                snr = snr + 3
                adresscounter = adresscounter + 4
            End While

            ' The frame header's bytes 0 and 1 match the first two bytes of the MCU start command.
            ' Byte 2 = 3 is the page command, which the acknowledge must echo in its own byte 2.
            block_64_crc(0) = &H1F
            block_64_crc(1) = &H7A
            block_64_crc(2) = &H3
            'berechnung der adresse
            value = ((block_nr + 1) * 1024)
            ' The target address (block_nr + 1) * 1024 is split into a low byte at position 3 and
            ' a high byte at position 4. Page 0 gives 1024 = &H0400, so position 3 = 0 and
            ' position 4 = 4. Page 19 gives 20480 = &H5000, so the bytes are 0 and 80.
            dez_hex_byte_wandler((value), block_64_crc(4), block_64_crc(3))  'Platziere den adresszeiger an die richtige Stelle
            ' Position 5 is zero and, like the rest of the header, is covered by the CRC.
            block_64_crc(5) = 0
            ' The CRC covers positions 0 to 1541 and is stored low byte at 1542 and high byte at
            ' 1543, which gives the 1544 bytes sent below.
            CRC16(block_64_crc, 1542, block_64_crc(1542), block_64_crc(1543))

            ' The reply buffer is cleared before every page so that the previous page's
            ' acknowledge cannot pass the test for this one.
            ACK_Answer(0) = &H0
            ACK_Answer(1) = &H0
            ACK_Answer(2) = &H0
            ACK_Answer(3) = &H0
            ACK_Answer(4) = &H0
            ACK_Answer(5) = &H0

            If Port <> "USB" Then
                ' The COM and USB paths send the same 1544 bytes and expect the same 6-byte reply.
                ' A transport failure ends the upload with 3, no reset command is sent, and ende
                ' closes the port.
                If (Message_function(interface_communication_mcu_comport(block_64_crc, 1544, bootloader_acknowledge_bytes, False, ACK_Answer, 6, False), number) <> 0) Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If

            If Port = "USB" Then
                If (Message_function(interface_communication_mcu(block_64_crc, 1544, bootloader_acknowledge_bytes, False, ACK_Answer, 6), number) <> 0) Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If
            ' The reply must be 31, 122, 3, 1. Any other reply stops the upload at this page with
            ' 3 and no reset.
            If (ACK_Answer(0) <> &H1F Or ACK_Answer(1) <> &H7A Or ACK_Answer(2) <> &H3 Or ACK_Answer(3) <> 1) Then
                returnvalue = 3
                GoTo ende
            End If
            System.Diagnostics.Debug.WriteLine(" ")
            System.Diagnostics.Debug.WriteLine("MCU Bootblock: " & block_nr & " übertragen")
            System.Diagnostics.Debug.WriteLine(" ")
            ' The block number shown here is zero-based, so after the first page the text reads
            ' "Transmit Block 0 successfully".
            bootload_status_text = "Bootloading MCU1.0" & vbLf & "Transmit Block " & block_nr & " successfully" & vbLf
            block_nr = block_nr + 1
        End While

        'Reset Daten senden
        bootloader_CRC_bytes_send(0) = &H1F
        ' This five-byte reset command has no CRC. It is sent only after all 20 pages have been
        ' acknowledged.
        bootloader_CRC_bytes_send(1) = &H7A
        bootloader_CRC_bytes_send(2) = &H8
        bootloader_CRC_bytes_send(3) = &H62
        bootloader_CRC_bytes_send(4) = &HA0

        If Port <> "USB" Then
            ' The transport result is not tested here; only the reply decides. ACK_Answer is not
            ' cleared before this exchange and still holds the last page's 31, 122, 3, 1. If no
            ' new reply is written, byte 2 is therefore 3 and the test below fails.
            Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 5, bootloader_acknowledge_bytes, False, ACK_Answer, 6, False), number)
        End If
        If Port = "USB" Then
            Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 5, bootloader_acknowledge_bytes, False, ACK_Answer, 6), number)
        End If

        ' The reset is accepted only as 31, 122, 8, 1; the debug lines that follow just print that
        ' reply.
        If (ACK_Answer(0) <> &H1F Or ACK_Answer(1) <> &H7A Or ACK_Answer(2) <> &H8 Or ACK_Answer(3) <> 1) Then
            returnvalue = 3
        Else
            System.Diagnostics.Debug.WriteLine("MCU RESET ACK  bootloader_acknowledge_bytes(0): " & ACK_Answer(0))
            System.Diagnostics.Debug.WriteLine("MCU RESET ACK  bootloader_acknowledge_bytes(1): " & ACK_Answer(1))
            System.Diagnostics.Debug.WriteLine("MCU RESET ACK  bootloader_acknowledge_bytes(2): " & ACK_Answer(2))
            System.Diagnostics.Debug.WriteLine("MCU RESET ACK  bootloader_acknowledge_bytes(3): " & ACK_Answer(3))
            System.Diagnostics.Debug.WriteLine("MCU RESET ACK  bootloader_acknowledge_bytes(4): " & ACK_Answer(4))
            System.Diagnostics.Debug.WriteLine("MCU RESET ACK  bootloader_acknowledge_bytes(5): " & ACK_Answer(5))
        End If
ende:
        ' Runs on every path, including a missing file, so the COM handle opened by the dispatcher
        ' is released here.
        If Port <> "USB" Then
            interface_close_comport(handlenumber) 'comport schliessen
        End If

        ' Both status strings receive the final result. This method sets
        ' bootload_status_of_all_text only at this point.
        If returnvalue = 0 Then
            bootload_status_text = "BOOTLOADING MCU1.0 SUCCESSFULLY" & vbLf
        End If
        If returnvalue <> 0 Then
            bootload_status_text = "BOOTLOADING MCU1.0 FAILED" & vbLf
        End If

        If returnvalue = 0 Then
            bootload_status_of_all_text = "MCU1.0 SUCCESSFULLY BOOTLOADED"
        End If
        If returnvalue <> 0 Then
            bootload_status_of_all_text = "BOOTLOADING MCU1.0 FAILED"
        End If
        MCU_Bootloading = returnvalue
    End Function

    Public Function MCU_Bootloading_big_microcontroller(ByVal Port As String, ByVal enc_filename As String) As Integer
        bootload_status_text = "Bootloading MCU2.0" & vbLf
        Dim returnvalue As Integer
        Dim bootloader_CRC_bytes_send(5) As Byte      'source und destaddress und payload
        Dim bootloader_acknowledge_bytes(5) As Byte   'quell und destaddress; payload
        Dim ACK_Answer(6) As Byte
        ' The array has 14073 entries, but the read loop fills only indices 1 to 4225.
        Dim lines As String() = New String(14072) {}
        Dim linenr As Integer = 0
        Dim block_raw_data(64512) As Byte
        Dim block_64_crc(2500) As Byte
        returnvalue = 0

        Dim hexfile As System.IO.FileStream
        Dim StrmReader As System.IO.StreamReader

        Dim block_nr, adresscounter, value As Integer
        Dim zeilennr, snr, datenoffset, block_small_array_nr As Integer

        'MCU HEXFILE EINLESEN UND BLOCKARRAY DARAUS VORBEREITEN
        If System.IO.File.Exists(enc_filename) = True Then
            returnvalue = 0
        Else
            returnvalue = 23
            GoTo ende
        End If

        ACK_Answer(0) = &H0
        ACK_Answer(1) = &H0
        ACK_Answer(2) = &H0
        ACK_Answer(3) = &H0
        ACK_Answer(4) = &H0
        ACK_Answer(5) = &H0

        'EINLESEN DER STRINGS AUS ENC FILE
        linenr = 0
        If System.IO.File.Exists(enc_filename) Then
            hexfile = New System.IO.FileStream(enc_filename, IO.FileMode.Open, IO.FileAccess.Read)
            StrmReader = New System.IO.StreamReader(hexfile)

            While linenr <> 4225  '4225 = 64 (readcount) * 64 + 1
                linenr = linenr + 1
                lines(linenr) = StrmReader.ReadLine()
            End While
            StrmReader.Close()
        Else
            returnvalue = 23
            GoTo ende
        End If
        '   vorbereitung nur der zu sendenden Daten in byte
        zeilennr = 129
        block_small_array_nr = 1
        While zeilennr <> 4000
            block_raw_data((block_small_array_nr + 0)) = (string_byte_wandler(lines(zeilennr).Chars(9), lines(zeilennr).Chars(10)))
            block_raw_data((block_small_array_nr + 1)) = (string_byte_wandler(lines(zeilennr).Chars(11), lines(zeilennr).Chars(12)))
            block_raw_data((block_small_array_nr + 2)) = (string_byte_wandler(lines(zeilennr).Chars(13), lines(zeilennr).Chars(14)))
            block_raw_data((block_small_array_nr + 3)) = (string_byte_wandler(lines(zeilennr).Chars(15), lines(zeilennr).Chars(16)))
            block_raw_data((block_small_array_nr + 4)) = (string_byte_wandler(lines(zeilennr).Chars(17), lines(zeilennr).Chars(18)))
            block_raw_data((block_small_array_nr + 5)) = (string_byte_wandler(lines(zeilennr).Chars(19), lines(zeilennr).Chars(20)))
            block_raw_data((block_small_array_nr + 6)) = (string_byte_wandler(lines(zeilennr).Chars(21), lines(zeilennr).Chars(22)))
            block_raw_data((block_small_array_nr + 7)) = (string_byte_wandler(lines(zeilennr).Chars(23), lines(zeilennr).Chars(24)))
            block_raw_data((block_small_array_nr + 8)) = (string_byte_wandler(lines(zeilennr).Chars(25), lines(zeilennr).Chars(26)))
            block_raw_data((block_small_array_nr + 9)) = (string_byte_wandler(lines(zeilennr).Chars(27), lines(zeilennr).Chars(28)))
            block_raw_data((block_small_array_nr + 10)) = (string_byte_wandler(lines(zeilennr).Chars(29), lines(zeilennr).Chars(30)))
            block_raw_data((block_small_array_nr + 11)) = (string_byte_wandler(lines(zeilennr).Chars(31), lines(zeilennr).Chars(32)))
            block_raw_data((block_small_array_nr + 12)) = (string_byte_wandler(lines(zeilennr).Chars(33), lines(zeilennr).Chars(34)))
            block_raw_data((block_small_array_nr + 13)) = (string_byte_wandler(lines(zeilennr).Chars(35), lines(zeilennr).Chars(36)))
            block_raw_data((block_small_array_nr + 14)) = (string_byte_wandler(lines(zeilennr).Chars(37), lines(zeilennr).Chars(38)))
            block_raw_data((block_small_array_nr + 15)) = (string_byte_wandler(lines(zeilennr).Chars(39), lines(zeilennr).Chars(40)))
            zeilennr = zeilennr + 1
            block_small_array_nr = block_small_array_nr + 16
        End While

        'BLOCKBUFFER VORBEREITEN
        datenoffset = 6
        adresscounter = 0
        block_nr = 0
        snr = 0
        ' Thirty pages of 2048 source bytes each; page 29 reads indices 59393 to 61440.
        While block_nr <> 30
            adresscounter = ((block_nr * 2048) + 1)
            snr = 0
            While snr <> 1536                                                ' eine Bootblockseite   1536 = 3 * 512  3 crc Blöcke
                block_64_crc((datenoffset + snr + 0)) = (block_raw_data((adresscounter + 0)))
                block_64_crc((datenoffset + snr + 1)) = (block_raw_data((adresscounter + 1)))
                block_64_crc((datenoffset + snr + 2)) = (block_raw_data((adresscounter + 2)))
                snr = snr + 3
                adresscounter = adresscounter + 4
            End While

            block_64_crc(0) = &H1F
            block_64_crc(1) = &H7A
            block_64_crc(2) = &H3
            'berechnung der adresse
            value = ((block_nr + 1) * 1024)
            ' Page 29 has address 30 * 1024 = 30720 = &H7800, so position 3 = 0 and position 4 =
            ' 120.
            dez_hex_byte_wandler((value), block_64_crc(4), block_64_crc(3))  'Platziere den adresszeiger an die richtige Stelle
            block_64_crc(5) = 0
            ' The CRC is placed the same way as in MCU_Bootloading: it covers positions 0 to 1541
            ' and is stored at 1542 and 1543.
            CRC16(block_64_crc, 1542, block_64_crc(1542), block_64_crc(1543))

            ACK_Answer(0) = &H0
            ACK_Answer(1) = &H0
            ACK_Answer(2) = &H0
            ACK_Answer(3) = &H0
            ACK_Answer(4) = &H0
            ACK_Answer(5) = &H0

            If Port <> "USB" Then
                If (Message_function(interface_communication_mcu_comport(block_64_crc, 1544, bootloader_acknowledge_bytes, False, ACK_Answer, 6, False), number) <> 0) Then
                    ' Unlike MCU_Bootloading, this path returns the shared number as
                    ' Message_function leaves it, not a fixed code.
                    returnvalue = number
                    GoTo ende
                End If
            End If

            If Port = "USB" Then
                If (Message_function(interface_communication_mcu(block_64_crc, 1544, bootloader_acknowledge_bytes, False, ACK_Answer, 6), number) <> 0) Then
                    returnvalue = number
                    GoTo ende
                End If
            End If
            ' Prints reply bytes 0 to 4 before they are checked.
            System.Diagnostics.Debug.WriteLine(" ")
            System.Diagnostics.Debug.WriteLine(ACK_Answer(0))
            System.Diagnostics.Debug.WriteLine(ACK_Answer(1))
            System.Diagnostics.Debug.WriteLine(ACK_Answer(2))
            System.Diagnostics.Debug.WriteLine(ACK_Answer(3))
            System.Diagnostics.Debug.WriteLine(ACK_Answer(4))
            System.Diagnostics.Debug.WriteLine(" ")
            ' This variant must answer 31, 122, 3, 2. Byte 3 = 2 is the same value the dispatcher
            ' used to select this loader.
            If (ACK_Answer(0) <> &H1F Or ACK_Answer(1) <> &H7A Or ACK_Answer(2) <> &H3 Or ACK_Answer(3) <> 2) Then
                returnvalue = 3
                GoTo ende
            End If
            System.Diagnostics.Debug.WriteLine(" ")
            System.Diagnostics.Debug.WriteLine("MCU Bootblock: " & block_nr & " übertragen")
            System.Diagnostics.Debug.WriteLine(" ")
            ' The counter is increased before the status text is written, so the count is
            ' one-based here: after the first page the text reads "Transmit Block 1 successfully".
            block_nr = block_nr + 1
            bootload_status_text = "Bootloading MCU2.0" & vbLf & "Transmit Block " & block_nr & " successfully" & vbLf
        End While

        'Reset Daten senden
        bootloader_CRC_bytes_send(0) = &H1F
        bootloader_CRC_bytes_send(1) = &H7A
        bootloader_CRC_bytes_send(2) = &H8
        bootloader_CRC_bytes_send(3) = &H62
        bootloader_CRC_bytes_send(4) = &HA0

        If Port <> "USB" Then
            ' Here a transport failure on the reset command ends the method with number, whereas
            ' MCU_Bootloading ignores such a failure.
            If (Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 5, bootloader_acknowledge_bytes, False, ACK_Answer, 6, False), number) <> 0) Then
                returnvalue = number
                GoTo ende
            End If
        End If

        If Port = "USB" Then
            If (Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 5, bootloader_acknowledge_bytes, False, ACK_Answer, 6), number) <> 0) Then
                returnvalue = number
                GoTo ende
            End If
        End If

        ' The reset acknowledge must also end in 2; the empty Else keeps returnvalue at 0.
        If (ACK_Answer(0) <> &H1F Or ACK_Answer(1) <> &H7A Or ACK_Answer(2) <> &H8 Or ACK_Answer(3) <> 2) Then
            returnvalue = 3
        Else
        End If
ende:
        If Port <> "USB" Then
            interface_close_comport(handlenumber) 'comport schliessen
        End If

        ' The final texts name "MCU2.0", where MCU_Bootloading writes "MCU1.0".
        If returnvalue = 0 Then
            bootload_status_text = "MCU2.0 SUCCESSFULLY BOOTLOADED" & vbLf
        End If
        If returnvalue <> 0 Then
            bootload_status_text = "MCU2.0 BOOTLOADING FAILED" & vbLf
        End If

        If returnvalue = 0 Then
            bootload_status_of_all_text = "MCU2.0 SUCCESSFULLY BOOTLOADED"
        End If
        If returnvalue <> 0 Then
            bootload_status_of_all_text = "BOOTLOADING MCU2.0 FAILED"
        End If
        MCU_Bootloading_big_microcontroller = returnvalue
    End Function

    Public Function MPS_Bootloading(ByVal Port As String, ByVal mps_adress As Byte, ByVal enc_filename As String) As Integer
        Dim mps_name As String
        Dim value, adresscounter As Integer
        Dim block_nr, zeilennr, snr As Integer
        Dim returnvalue As Integer = 0
        Dim linenr, iii, datenoffset, block_small_array_nr As Integer
        Dim hexfile As System.IO.FileStream
        Dim StrmReader As System.IO.StreamReader

        ' Maps the two accepted address ranges to display names. Addresses 32 to 47 give "MPS LVD
        ' 00" to "MPS LVD 15", and 64 to 79 give "MPS OCP 00" to "MPS OCP 15". Any other address
        ' leaves mps_name as Nothing, which concatenates as an empty string in the status texts.
        If mps_adress = 32 Then
            mps_name = "MPS LVD 00"
        End If
        If mps_adress = 33 Then
            mps_name = "MPS LVD 01"
        End If
        If mps_adress = 34 Then
            mps_name = "MPS LVD 02"
        End If
        If mps_adress = 35 Then
            mps_name = "MPS LVD 03"
        End If
        If mps_adress = 36 Then
            mps_name = "MPS LVD 04"
        End If
        If mps_adress = 37 Then
            mps_name = "MPS LVD 05"
        End If
        If mps_adress = 38 Then
            mps_name = "MPS LVD 06"
        End If
        If mps_adress = 39 Then
            mps_name = "MPS LVD 07"
        End If
        If mps_adress = 40 Then
            mps_name = "MPS LVD 08"
        End If
        If mps_adress = 41 Then
            mps_name = "MPS LVD 09"
        End If
        If mps_adress = 42 Then
            mps_name = "MPS LVD 10"
        End If
        If mps_adress = 43 Then
            mps_name = "MPS LVD 11"
        End If
        If mps_adress = 44 Then
            mps_name = "MPS LVD 12"
        End If
        If mps_adress = 45 Then
            mps_name = "MPS LVD 13"
        End If
        If mps_adress = 46 Then
            mps_name = "MPS LVD 14"
        End If
        If mps_adress = 47 Then
            mps_name = "MPS LVD 15"
        End If
        If mps_adress = 64 Then
            mps_name = "MPS OCP 00"
        End If
        If mps_adress = 65 Then
            mps_name = "MPS OCP 01"
        End If
        If mps_adress = 66 Then
            mps_name = "MPS OCP 02"
        End If
        If mps_adress = 67 Then
            mps_name = "MPS OCP 03"
        End If
        If mps_adress = 68 Then
            mps_name = "MPS OCP 04"
        End If
        If mps_adress = 69 Then
            mps_name = "MPS OCP 05"
        End If
        If mps_adress = 70 Then
            mps_name = "MPS OCP 06"
        End If
        If mps_adress = 71 Then
            mps_name = "MPS OCP 07"
        End If
        If mps_adress = 72 Then
            mps_name = "MPS OCP 08"
        End If
        If mps_adress = 73 Then
            mps_name = "MPS OCP 09"
        End If
        If mps_adress = 74 Then
            mps_name = "MPS OCP 10"
        End If
        If mps_adress = 75 Then
            mps_name = "MPS OCP 11"
        End If
        If mps_adress = 76 Then
            mps_name = "MPS OCP 12"
        End If
        If mps_adress = 77 Then
            mps_name = "MPS OCP 13"
        End If
        If mps_adress = 78 Then
            mps_name = "MPS OCP 14"
        End If
        If mps_adress = 79 Then
            mps_name = "MPS OCP 15"
        End If

        ' This starting status is rewritten after every page and again at ende.
        bootload_status_text = "Bootloading " & mps_name & " (" & mps_adress & ")" & vbLf
        Dim infogebertext = bootload_status_text

        ' The file is checked before the port is opened, so a missing file returns 24 without
        ' sending anything.
        If System.IO.File.Exists(enc_filename) = True Then
            returnvalue = 0
        Else
            returnvalue = 24
            GoTo ende
        End If

        If Port <> "USB" Then
            interface_open_comport(Port, handlenumber) 'comport öffnen
        End If

        ' Only addresses 32 to 47 and 64 to 79 pass. Any other address returns 1 without sending
        ' anything, and ende still closes the port opened just above.
        If (mps_adress < 32 Or (mps_adress > 47 And mps_adress < 64) Or (mps_adress > 47 And mps_adress < 64) Or mps_adress > 79) Then
            returnvalue = 1
        Else
            Dim bootloader_command_bytes(8) As Byte         'source und destination adresse
            Dim bootloader_reset_bytes(8) As Byte
            Dim bootloader_CRC_bytes_send(8) As Byte
            ' Receives the raw bytes of the single-byte exchanges; the final &HA4 echo is read
            ' from its element 0.
            Dim MPPT_answer_bytes(1600) As Byte
            Dim bootloader_acknowledge_bytes(7) As Byte
            Dim block_send_bytes(2500) As Byte
            Dim block_64_crc(2500) As Byte
            ' Holds the single &HA3 byte that is sent on its own before each frame, with a reply
            ' length of 0 and True as the fourth argument.
            Dim bootloader_start(1) As Byte                     'enthält das bootloaderkomandobyte
            iii = 0
            Dim block_raw_data(64512) As Byte
            Dim lines As String() = New String(3072) {}
            linenr = 0

            '*****************************************************************************************
            'vorbereitung der Startsequenz zuerst die passende daten zusammenstellung

            bootloader_command_bytes(0) = mps_adress                     'Startadresse einsetzen
            ' The start frame body is the address, 122 and 9, followed by a CRC over these three
            ' bytes.
            bootloader_command_bytes(1) = &H7A              'immer 122
            bootloader_command_bytes(2) = &H9               'bootloader startkomando
            ' CRC16 writes the low byte to element 3 and the high byte to element 4.
            CRC16(bootloader_command_bytes, 3, bootloader_command_bytes(3), bootloader_command_bytes(4))

            bootloader_start(0) = &HA3
            ' Elements 0 and 1 form a little-endian count of the bytes that follow, here 5 + 0 *
            ' 256 = 5. Those five bytes are the address, 122, 9 and the two CRC bytes, so the
            ' frame sent is 7 bytes long.
            bootloader_CRC_bytes_send(0) = &H5            '5 Bytes für start senden
            bootloader_CRC_bytes_send(1) = &H0            'framecount low
            bootloader_CRC_bytes_send(2) = mps_adress       'Startadresse
            bootloader_CRC_bytes_send(3) = &H7A             'immer 122
            bootloader_CRC_bytes_send(4) = &H9              'bootloader startkomando
            bootloader_CRC_bytes_send(5) = bootloader_command_bytes(3)
            bootloader_CRC_bytes_send(6) = bootloader_command_bytes(4)

            'Boot Start senden
            If Port <> "USB" Then
                ' The order on the wire is the lone &HA3 byte first, then the 7-byte frame, whose
                ' 6-byte reply lands in bootloader_acknowledge_bytes. Any transport failure
                ' returns 3 before the file is read.
                If (Message_function(interface_communication_mcu_comport(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number) <> 0) Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If
            If Port <> "USB" Then
                If (Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 7, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6, False), number) <> 0) Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If

            ' The USB path uses the same two exchanges; only one of the two Port branches ever
            ' runs, because Port either equals "USB" or does not.
            If Port = "USB" Then
                If (Message_function(interface_communication_mcu(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number) <> 0) Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If

            If Port = "USB" Then
                If (Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 7, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6), number) <> 0) Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If

            ' The start is accepted only as mps_adress, 122, 9, 1. Otherwise 3 is set and the
            ' whole upload in the Else branch is skipped.
            If (bootloader_acknowledge_bytes(0) <> mps_adress Or bootloader_acknowledge_bytes(1) <> &H7A Or bootloader_acknowledge_bytes(2) <> &H9 Or bootloader_acknowledge_bytes(3) <> 1) Then
                returnvalue = 3
            Else
                System.Diagnostics.Debug.WriteLine("MPS STARTSEQUENZ bootloader_acknowledge_bytes(0): " & bootloader_acknowledge_bytes(0))
                System.Diagnostics.Debug.WriteLine("MPS STARTSEQUENZ bootloader_acknowledge_bytes(1): " & bootloader_acknowledge_bytes(1))
                System.Diagnostics.Debug.WriteLine("MPS STARTSEQUENZ bootloader_acknowledge_bytes(2): " & bootloader_acknowledge_bytes(2))
                System.Diagnostics.Debug.WriteLine("MPS STARTSEQUENZ bootloader_acknowledge_bytes(3): " & bootloader_acknowledge_bytes(3))
                System.Diagnostics.Debug.WriteLine("MPS STARTSEQUENZ bootloader_acknowledge_bytes(4): " & bootloader_acknowledge_bytes(4))
                System.Diagnostics.Debug.WriteLine("MPS STARTSEQUENZ bootloader_acknowledge_bytes(5): " & bootloader_acknowledge_bytes(5))
                ' Seven reply bytes are cleared once the start acknowledge has been accepted.
                bootloader_acknowledge_bytes(0) = &H0
                bootloader_acknowledge_bytes(1) = &H0
                bootloader_acknowledge_bytes(2) = &H0
                bootloader_acknowledge_bytes(3) = &H0
                bootloader_acknowledge_bytes(4) = &H0
                bootloader_acknowledge_bytes(5) = &H0
                bootloader_acknowledge_bytes(6) = &H0
                '**************************************************************************
                '   Prepare hexfile zum senden
                linenr = 0
                'EINLESEN DER STRINGS AUS ENC FILE HEX ASCII
                If System.IO.File.Exists(enc_filename) Then
                    hexfile = New System.IO.FileStream(enc_filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    StrmReader = New System.IO.StreamReader(hexfile)
                    While linenr <> 3072
                        linenr = linenr + 1
                        lines(linenr) = StrmReader.ReadLine()
                    End While
                    StrmReader.Close()
                Else
                    returnvalue = 24
                    GoTo ende
                End If

                zeilennr = 129
                block_small_array_nr = 1
                ' Same parse as in MCU_Bootloading: 2560 lines become 40960 bytes from
                ' block_raw_data(1) onward.
                While zeilennr <> 2689
                    block_raw_data((block_small_array_nr + 0)) = (string_byte_wandler(lines(zeilennr).Chars(9), lines(zeilennr).Chars(10)))
                    block_raw_data((block_small_array_nr + 1)) = (string_byte_wandler(lines(zeilennr).Chars(11), lines(zeilennr).Chars(12)))
                    block_raw_data((block_small_array_nr + 2)) = (string_byte_wandler(lines(zeilennr).Chars(13), lines(zeilennr).Chars(14)))
                    block_raw_data((block_small_array_nr + 3)) = (string_byte_wandler(lines(zeilennr).Chars(15), lines(zeilennr).Chars(16)))
                    block_raw_data((block_small_array_nr + 4)) = (string_byte_wandler(lines(zeilennr).Chars(17), lines(zeilennr).Chars(18)))
                    block_raw_data((block_small_array_nr + 5)) = (string_byte_wandler(lines(zeilennr).Chars(19), lines(zeilennr).Chars(20)))
                    block_raw_data((block_small_array_nr + 6)) = (string_byte_wandler(lines(zeilennr).Chars(21), lines(zeilennr).Chars(22)))
                    block_raw_data((block_small_array_nr + 7)) = (string_byte_wandler(lines(zeilennr).Chars(23), lines(zeilennr).Chars(24)))
                    block_raw_data((block_small_array_nr + 8)) = (string_byte_wandler(lines(zeilennr).Chars(25), lines(zeilennr).Chars(26)))
                    block_raw_data((block_small_array_nr + 9)) = (string_byte_wandler(lines(zeilennr).Chars(27), lines(zeilennr).Chars(28)))
                    block_raw_data((block_small_array_nr + 10)) = (string_byte_wandler(lines(zeilennr).Chars(29), lines(zeilennr).Chars(30)))
                    block_raw_data((block_small_array_nr + 11)) = (string_byte_wandler(lines(zeilennr).Chars(31), lines(zeilennr).Chars(32)))
                    block_raw_data((block_small_array_nr + 12)) = (string_byte_wandler(lines(zeilennr).Chars(33), lines(zeilennr).Chars(34)))
                    block_raw_data((block_small_array_nr + 13)) = (string_byte_wandler(lines(zeilennr).Chars(35), lines(zeilennr).Chars(36)))
                    block_raw_data((block_small_array_nr + 14)) = (string_byte_wandler(lines(zeilennr).Chars(37), lines(zeilennr).Chars(38)))
                    block_raw_data((block_small_array_nr + 15)) = (string_byte_wandler(lines(zeilennr).Chars(39), lines(zeilennr).Chars(40)))
                    zeilennr = zeilennr + 1
                    block_small_array_nr = block_small_array_nr + 16
                End While

                datenoffset = 6
                adresscounter = 0
                block_nr = 0
                snr = 0
                ' Sends 19 pages, numbered 0 to 18, each consuming 2048 parsed bytes. This means
                ' the first 38912 of the 40960 parsed bytes are sent.
                While block_nr <> 19
                    adresscounter = ((block_nr * 2048) + 1)
                    snr = 0
                    While snr <> 1536                                                ' eine Bootblockseite   1536 = 3 * 512  3 crc Blöcke
                        block_64_crc((datenoffset + snr + 0)) = (block_raw_data((adresscounter + 0)))
                        block_64_crc((datenoffset + snr + 1)) = (block_raw_data((adresscounter + 1)))
                        block_64_crc((datenoffset + snr + 2)) = (block_raw_data((adresscounter + 2)))
                        snr = snr + 3
                        adresscounter = adresscounter + 4
                    End While

                    ' The page header starts with the device address instead of the MCU's fixed
                    ' first byte, followed by 122 and the page command 3.
                    block_64_crc(0) = mps_adress            'Startadresse
                    block_64_crc(1) = &H7A
                    block_64_crc(2) = &H3
                    ' Page 0 goes to address 1024, and page 18 to 19 * 1024 = 19456 = &H4C00,
                    ' which splits into position 3 = 0 and position 4 = 76.
                    value = ((block_nr + 1) * 1024)
                    'Platziere den adresszeiger an die richtige Stelle
                    dez_hex_byte_wandler((value), block_64_crc(4), block_64_crc(3))

                    block_send_bytes(5) = 0
                    ' block_64_crc(5) is not assigned in this method. It keeps the 0 it had when
                    ' the array was created and is covered by the CRC over positions 0 to 1541.
                    CRC16(block_64_crc, 1542, block_64_crc(1542), block_64_crc(1543))

                    bootloader_start(0) = &HA3
                    ' The length prefix is 8 + 6 * 256 = 1544, the size of the page frame copied
                    ' after it.
                    block_send_bytes(0) = 8
                    block_send_bytes(1) = 6
                    iii = 0
                    ' Copies the 1544-byte page frame behind the prefix into positions 2 to 1545,
                    ' giving the 1546 bytes sent below.
                    While iii <> 1544
                        block_send_bytes(iii + 2) = block_64_crc(iii)
                        iii = iii + 1
                    End While

                    ' Clears the first six reply bytes before each page.
                    bootloader_acknowledge_bytes(0) = &H0
                    bootloader_acknowledge_bytes(1) = &H0
                    bootloader_acknowledge_bytes(2) = &H0
                    bootloader_acknowledge_bytes(3) = &H0
                    bootloader_acknowledge_bytes(4) = &H0
                    bootloader_acknowledge_bytes(5) = &H0

                    ' Each page uses the same two-step exchange as the start frame: the &HA3 byte,
                    ' then the prefixed frame with a 6-byte reply. A transport failure returns 3
                    ' without sending a reset.
                    If Port <> "USB" Then
                        If (Message_function(interface_communication_mcu_comport(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number) <> 0) Then
                            returnvalue = 3
                            GoTo ende
                        End If
                    End If

                    If Port <> "USB" Then
                        If (Message_function(interface_communication_mcu_comport(block_send_bytes, 1546, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6, False), number) <> 0) Then
                            returnvalue = 3
                            GoTo ende
                        End If
                    End If

                    If Port = "USB" Then
                        If (Message_function(interface_communication_mcu(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number) <> 0) Then
                            returnvalue = 3
                            GoTo ende
                        End If
                    End If

                    If Port = "USB" Then
                        If (Message_function(interface_communication_mcu(block_send_bytes, 1546, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6), number) <> 0) Then
                            returnvalue = 3
                            GoTo ende
                        End If
                    End If

                    ' A page is accepted only as mps_adress, 122, 3, 1. Otherwise the upload stops
                    ' with 3 and no reset.
                    If (bootloader_acknowledge_bytes(0) <> mps_adress Or bootloader_acknowledge_bytes(1) <> &H7A Or bootloader_acknowledge_bytes(2) <> &H3 Or bootloader_acknowledge_bytes(3) <> 1) Then
                        returnvalue = 3
                        GoTo ende
                    End If

                    System.Diagnostics.Debug.WriteLine(" ")
                    System.Diagnostics.Debug.WriteLine("MPS Bootloading Blocknr.: " & block_nr & " finished")
                    System.Diagnostics.Debug.WriteLine(" ")
                    block_nr = block_nr + 1
                    ' The counter is increased first, so the status count is one-based.
                    bootload_status_text = "Bootloading " & mps_name & " (" & mps_adress & ")" & vbLf & "Transmit Block " & block_nr & " successfully" & vbLf
                End While

                'Reset Daten senden
                bootloader_reset_bytes(0) = mps_adress
                ' The reset frame body is the address, 122 and 8, followed by a CRC16 in elements
                ' 3 and 4.
                bootloader_reset_bytes(1) = &H7A
                bootloader_reset_bytes(2) = &H8
                CRC16(bootloader_reset_bytes, 3, bootloader_reset_bytes(3), bootloader_reset_bytes(4))
                bootloader_start(0) = &HA3

                ' Uses the same 5-byte length prefix as the start frame.
                bootloader_CRC_bytes_send(0) = &H5
                bootloader_CRC_bytes_send(1) = &H0            'framecount low
                bootloader_CRC_bytes_send(2) = bootloader_reset_bytes(0)
                bootloader_CRC_bytes_send(3) = bootloader_reset_bytes(1)
                bootloader_CRC_bytes_send(4) = bootloader_reset_bytes(2)
                bootloader_CRC_bytes_send(5) = bootloader_reset_bytes(3)
                bootloader_CRC_bytes_send(6) = bootloader_reset_bytes(4)

                ' The reset uses the same &HA3-then-frame exchange. Transport failures here return
                ' 3 and skip the final byte.
                If Port <> "USB" Then
                    If (Message_function(interface_communication_mcu_comport(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number) <> 0) Then
                        returnvalue = 3
                        GoTo ende
                    End If
                End If

                If Port <> "USB" Then
                    If (Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 7, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6, False), number) <> 0) Then
                        returnvalue = 3
                        GoTo ende
                    End If
                End If

                If Port = "USB" Then
                    If (Message_function(interface_communication_mcu(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number) <> 0) Then
                        returnvalue = 3
                        GoTo ende
                    End If
                End If

                If Port = "USB" Then
                    If (Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 7, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6), number) <> 0) Then
                        returnvalue = 3
                        GoTo ende
                    End If
                End If

                ' The reset is accepted only as mps_adress, 122, 8, 1. Otherwise 3 is set and the
                ' &HA4 step is skipped.
                If (bootloader_acknowledge_bytes(0) <> mps_adress Or bootloader_acknowledge_bytes(1) <> &H7A Or bootloader_acknowledge_bytes(2) <> &H8 Or bootloader_acknowledge_bytes(3) <> 1) Then
                    returnvalue = 3
                Else
                    ' Reuses element 0 of the frame buffer for the final single byte, and only one
                    ' byte is sent.
                    bootloader_CRC_bytes_send(0) = &HA4

                    If Port <> "USB" Then
                        Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number)
                    End If

                    If Port = "USB" Then
                        Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number)
                    End If

                    If Port <> "USB" Then
                        ' If the first received byte is not &HA4, the byte is sent again, for up
                        ' to three sends in total across this and the following blocks.
                        If (MPPT_answer_bytes(0) <> &HA4) Then                                'es kann vorkommen das 2 mal der echo genommen wird
                            Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number)
                        End If
                    End If

                    If Port = "USB" Then
                        If (MPPT_answer_bytes(0) <> &HA4) Then
                            Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number)
                        End If
                    End If

                    If Port <> "USB" Then
                        If (MPPT_answer_bytes(0) <> &HA4) Then
                            Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number)
                        End If
                    End If

                    If Port = "USB" Then
                        If (MPPT_answer_bytes(0) <> &HA4) Then
                            Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number)
                        End If
                    End If

                    ' If there is still no &HA4 echo after the third send, the result is 3.
                    If (MPPT_answer_bytes(0) <> &HA4) Then
                        returnvalue = 3
                    End If

                    If (MPPT_answer_bytes(0) <> &HA4) Then
                        returnvalue = 3
                    End If
                End If
            End If
        End If
ende:
        'comport schliessen
        If Port <> "USB" Then
            interface_close_comport(handlenumber)
        End If

        ' The final status uses mps_name, which is empty for an unrecognised address.
        If returnvalue = 0 Then
            bootload_status_text = "BOOTLOADING " & mps_name & " SUCCESSFULLY" & vbLf
        End If
        If returnvalue <> 0 Then
            bootload_status_text = "BOOTLOADING " & mps_name & " FAILED" & vbLf
        End If

        If returnvalue = 0 Then
            bootload_status_of_all_text = mps_name & " SUCCESSFULLY BOOTLOADED"
        End If
        If returnvalue <> 0 Then
            bootload_status_of_all_text = "BOOTLOADING " & mps_name & " FAILED"
        End If
        MPS_Bootloading = returnvalue

    End Function

    ''' <summary>
    ''' Sends the MPPT boot start frame to mppt_adress and uses reply byte 3 to choose a loader. A
    ''' value of 1 runs MPPT_Bootloading with enc_filename_MPPT_klein, and 2 runs MPPT33_Bootloading
    ''' with enc_filename_MPPT_dspic33. Neither loader sends a start frame of its own, so both
    ''' depend on this one having been acknowledged first. Returns 3 when the reply's first three
    ''' bytes are not mppt_adress, 122, 9, and 0 otherwise. The loader's result is not passed back.
    ''' </summary>
    Public Function MPPT_Bootloading_send_correct_enc_file(ByVal Port As String, ByVal mppt_adress As Byte, ByVal enc_filename_MPPT_klein As String, ByVal enc_filename_MPPT_dspic33 As String) As Integer
        Dim sourcefilenummer As Integer
        Dim returnvalue As Integer = 0

        If Port <> "USB" Then
            interface_open_comport(Port, handlenumber) 'comport öffnen
        End If

        'In Bootmodus schalten und zurücksetzen
        Dim antwort As Integer = 0
        Dim raw_data(64512) As Byte
        Dim cmd_bootload(0) As Byte
        Dim cmd_msg1(8) As Byte
        Dim start_bytes(8) As Byte
        Dim r1(1600) As Byte
        Dim r_string1(7) As Byte
        Dim cmd_msgbase(8) As Byte
        Dim sync(300) As Byte
        Dim strcounter As Integer = 0
        Dim ii As Integer = 0
        Dim snr As Integer = 0
        Dim lines As String() = New String(3072) {}
        Dim ss2(15000) As Byte
        Dim ss1_sendestringbyte(2500) As Byte
        Dim r_string(200) As Byte
        Dim ss2_sendestringbyte(15000) As Byte
        Dim block_nr, adresscounter, value As Integer
        Dim hexfile As System.IO.FileStream

        '*****************************************************************************************
        'vorbereitung der Startsequenz zuerst die passende daten zusammenstellung
        start_bytes(0) = mppt_adress              'MPPT Startadresse einsetzen
        ' The start frame body is the address, 122 and 9, with a CRC over them in elements 3 and
        ' 4.
        start_bytes(1) = &H7A              'immer 122
        start_bytes(2) = &H9               'bootloader startkomando
        CRC16(start_bytes, 3, start_bytes(3), start_bytes(4))

        cmd_bootload(0) = &HA3
        ' A little-endian length prefix of 5 is followed by the five body bytes, 7 bytes in all.
        cmd_msg1(0) = &H5            '5 Bytes für start senden
        cmd_msg1(1) = &H0            'framecount low
        cmd_msg1(2) = mppt_adress    'MPPT Startadresse
        cmd_msg1(3) = &H7A           'immer 122
        cmd_msg1(4) = &H9            'bootloader startkomando
        cmd_msg1(5) = start_bytes(3)
        cmd_msg1(6) = start_bytes(4)

        'Boot Start senden
        If Port <> "USB" Then
            ' On a COM transport failure the port is closed right here, because nothing after ende
            ' closes it in this function; returnvalue stays 0.
            If Message_function(interface_communication_mcu_comport(cmd_bootload, 1, r1, True, r_string1, 0, False), number) <> 0 Then
                interface_close_comport(handlenumber) 'comport schliessen
                GoTo ende
            End If
        End If
        If Port <> "USB" Then
            If Message_function(interface_communication_mcu_comport(cmd_msg1, 7, r1, False, r_string1, 6, False), number) <> 0 Then
                interface_close_comport(handlenumber) 'comport schliessen
                GoTo ende
            End If
        End If

        ' On USB there is no port to close, so a failure simply jumps to ende with 0.
        If Port = "USB" Then
            If Message_function(interface_communication_mcu(cmd_bootload, 1, r1, True, r_string1, 0), number) <> 0 Then
                GoTo ende
            End If
        End If
        If Port = "USB" Then
            If Message_function(interface_communication_mcu(cmd_msg1, 7, r1, False, r_string1, 6), number) <> 0 Then
                GoTo ende
            End If
        End If

        ' The port is released before a loader runs, because MPPT_Bootloading and
        ' MPPT33_Bootloading open it again themselves.
        If Port <> "USB" Then
            interface_close_comport(handlenumber) 'comport schliessen
        End If

        System.Diagnostics.Debug.WriteLine(r_string1(0) & "sollte  " & mppt_adress)
        System.Diagnostics.Debug.WriteLine(r_string1(1) & "sollte 122")
        System.Diagnostics.Debug.WriteLine(r_string1(2) & "sollte 9")
        System.Diagnostics.Debug.WriteLine(r_string1(3) & "sollte 1")
        System.Diagnostics.Debug.WriteLine(r_string1(4) & "")
        System.Diagnostics.Debug.WriteLine(r_string1(5) & "")
        System.Diagnostics.Debug.WriteLine(r_string1(6) & "")


        ' A reply of mppt_adress, 122, 9, 1 runs MPPT_Bootloading with enc_filename_MPPT_klein.
        If (r_string1(0) = mppt_adress And r_string1(1) = &H7A And r_string1(2) = &H9 And r_string1(3) = 1) Then
            bootload_text = "MPPT"
            MPPT_Bootloading(Port, mppt_adress, enc_filename_MPPT_klein)
        End If

        ' Byte 3 = 2 runs MPPT33_Bootloading with enc_filename_MPPT_dspic33.
        If (r_string1(0) = mppt_adress And r_string1(1) = &H7A And r_string1(2) = &H9 And r_string1(3) = 2) Then
            bootload_text = "MPPT33"
            MPPT33_Bootloading(Port, mppt_adress, enc_filename_MPPT_dspic33)
        End If

        ' A right header with a byte 3 other than 1 or 2 starts no loader and still returns 0.
        ' This function checks no address range; that check happens inside the loaders.
        If (r_string1(0) <> mppt_adress) Or (r_string1(1) <> &H7A) Or (r_string1(2) <> &H9) Then
            bootload_text = "No Correct MPPT"
            returnvalue = 3
        Else
            r_string1(0) = Nothing : r_string1(1) = Nothing : r_string1(2) = Nothing : r_string1(3) = Nothing : r_string1(4) = Nothing : r_string1(5) = Nothing
        End If

ende:
        MPPT_Bootloading_send_correct_enc_file = returnvalue
    End Function

    Public Function MPPT_Bootloading(ByVal Port As String, ByVal mppt_adress As Byte, ByVal enc_filename As String) As Integer
        Dim adresswert, lastantworttime_USB2, lastantworttime_comport As Integer
        Dim bootload_name As String
        ' Sets the shared fortschrittsnummer to 1 on every call; this method does not read it.
        fortschrittsnummer = 1
        Dim adresscounter As Integer
        Dim block_nr, strcounter, snr As Integer
        Dim returnvalue As Integer = 0
        Dim linenr, copycounter, datenoffset, ii As Integer
        Dim hexfile As System.IO.FileStream
        Dim StrmReader As System.IO.StreamReader
        ' Names "MPPT 00" to "MPPT 15" for addresses 16 to 31. Other addresses leave bootload_name
        ' as Nothing, and the range check below returns 1 for them.
        If mppt_adress = 16 Then bootload_name = "MPPT 00"
        If mppt_adress = 17 Then bootload_name = "MPPT 01"
        If mppt_adress = 18 Then bootload_name = "MPPT 02"
        If mppt_adress = 19 Then bootload_name = "MPPT 03"
        If mppt_adress = 20 Then bootload_name = "MPPT 04"
        If mppt_adress = 21 Then bootload_name = "MPPT 05"
        If mppt_adress = 22 Then bootload_name = "MPPT 06"
        If mppt_adress = 23 Then bootload_name = "MPPT 07"
        If mppt_adress = 24 Then bootload_name = "MPPT 08"
        If mppt_adress = 25 Then bootload_name = "MPPT 09"
        If mppt_adress = 26 Then bootload_name = "MPPT 10"
        If mppt_adress = 27 Then bootload_name = "MPPT 11"
        If mppt_adress = 28 Then bootload_name = "MPPT 12"
        If mppt_adress = 29 Then bootload_name = "MPPT 13"
        If mppt_adress = 30 Then bootload_name = "MPPT 14"
        If mppt_adress = 31 Then bootload_name = "MPPT 15"
        bootload_status_text = "Bootloading" & bootload_name & "(" & mppt_adress & ")" & vbLf & "Transmit Block  successfully" & vbLf
        ' Snapshot of the starting text. Each page's status is rebuilt from this snapshot, so the
        ' updates replace each other rather than accumulate.
        Dim bootload_statusinfo As String = bootload_status_text
        ' Both values are saved before any exit path, so ende can restore them even when the file
        ' is missing.
        lastantworttime_comport = antwortwartezeit_vorgabe
        lastantworttime_USB2 = antwortwartezeit_vorgabe_USB
        If System.IO.File.Exists(enc_filename) = True Then
            returnvalue = 0
        Else
            returnvalue = 25
            GoTo ende
        End If

        ' Sets antwortwartezeit_vorgabe to 5000 and antwortwartezeit_vorgabe_USB to 10000000 for
        ' every exchange of this upload; ende puts the saved values back.
        antwortwartezeit_vorgabe = 5000
        antwortwartezeit_vorgabe_USB = 10000000

        If Port <> "USB" Then
            interface_open_comport(Port, handlenumber) 'comport öffnen
        End If

        ' Addresses outside 16 to 31 return 1 without sending anything, and the port opened just
        ' above is closed at ende.
        If (mppt_adress < 16 Or mppt_adress > 31) Then
            returnvalue = 1
        Else
            Dim cmd_bootload(0) As Byte
            Dim cmd_msg1(8) As Byte
            Dim sync(8) As Byte
            Dim r1(1600) As Byte
            Dim ackmsg(7) As Byte
            Dim reset_bytes(8) As Byte
            Dim ss2(300) As Byte
            strcounter = 0
            ii = 0
            copycounter = 0
            linenr = 0
            Dim lines As String() = New String(3072) {}
            Dim ss1(15000) As Byte
            Dim sendebuffer(2500) As Byte
            Dim ss2_block(200) As Byte
            Dim ss1_block(15000) As Byte

            ' Clears seven reply bytes once, before the pages.
            ackmsg(0) = &H0
            ackmsg(1) = &H0
            ackmsg(2) = &H0
            ackmsg(3) = &H0
            ackmsg(4) = &H0
            ackmsg(5) = &H0
            ackmsg(6) = &H0

            '   Prepare hexfile zum senden
            linenr = 0
            If System.IO.File.Exists(enc_filename) Then
                hexfile = New System.IO.FileStream(enc_filename, IO.FileMode.Open, IO.FileAccess.Read)
                StrmReader = New System.IO.StreamReader(hexfile)

                While linenr <> 1025
                    linenr = linenr + 1
                    lines(linenr) = StrmReader.ReadLine()
                End While
                StrmReader.Close()
            Else
                returnvalue = 25
                GoTo ende
            End If

            strcounter = 17
            ii = 1

            While strcounter <> 33
                ss2(ii + 0) = (string_byte_wandler(lines(strcounter).Chars(9), lines(strcounter).Chars(10)))
                ss2(ii + 1) = (string_byte_wandler(lines(strcounter).Chars(11), lines(strcounter).Chars(12)))
                ss2(ii + 2) = (string_byte_wandler(lines(strcounter).Chars(13), lines(strcounter).Chars(14)))
                ss2(ii + 3) = (string_byte_wandler(lines(strcounter).Chars(15), lines(strcounter).Chars(16)))
                ss2(ii + 4) = (string_byte_wandler(lines(strcounter).Chars(17), lines(strcounter).Chars(18)))
                ss2(ii + 5) = (string_byte_wandler(lines(strcounter).Chars(19), lines(strcounter).Chars(20)))
                ss2(ii + 6) = (string_byte_wandler(lines(strcounter).Chars(21), lines(strcounter).Chars(22)))
                ss2(ii + 7) = (string_byte_wandler(lines(strcounter).Chars(23), lines(strcounter).Chars(24)))
                ss2(ii + 8) = (string_byte_wandler(lines(strcounter).Chars(25), lines(strcounter).Chars(26)))
                ss2(ii + 9) = (string_byte_wandler(lines(strcounter).Chars(27), lines(strcounter).Chars(28)))
                ss2(ii + 10) = (string_byte_wandler(lines(strcounter).Chars(29), lines(strcounter).Chars(30)))
                ss2(ii + 11) = (string_byte_wandler(lines(strcounter).Chars(31), lines(strcounter).Chars(32)))
                ss2(ii + 12) = (string_byte_wandler(lines(strcounter).Chars(33), lines(strcounter).Chars(34)))
                ss2(ii + 13) = (string_byte_wandler(lines(strcounter).Chars(35), lines(strcounter).Chars(36)))
                ss2(ii + 14) = (string_byte_wandler(lines(strcounter).Chars(37), lines(strcounter).Chars(38)))
                ss2(ii + 15) = (string_byte_wandler(lines(strcounter).Chars(39), lines(strcounter).Chars(40)))
                strcounter = strcounter + 1
                ii = ii + 16
            End While

            strcounter = 129
            ii = 1
            While strcounter <> 1009
                ss1(ii + 0) = (string_byte_wandler(lines(strcounter).Chars(9), lines(strcounter).Chars(10)))
                ss1(ii + 1) = (string_byte_wandler(lines(strcounter).Chars(11), lines(strcounter).Chars(12)))
                ss1(ii + 2) = (string_byte_wandler(lines(strcounter).Chars(13), lines(strcounter).Chars(14)))
                ss1(ii + 3) = (string_byte_wandler(lines(strcounter).Chars(15), lines(strcounter).Chars(16)))
                ss1(ii + 4) = (string_byte_wandler(lines(strcounter).Chars(17), lines(strcounter).Chars(18)))
                ss1(ii + 5) = (string_byte_wandler(lines(strcounter).Chars(19), lines(strcounter).Chars(20)))
                ss1(ii + 6) = (string_byte_wandler(lines(strcounter).Chars(21), lines(strcounter).Chars(22)))
                ss1(ii + 7) = (string_byte_wandler(lines(strcounter).Chars(23), lines(strcounter).Chars(24)))
                ss1(ii + 8) = (string_byte_wandler(lines(strcounter).Chars(25), lines(strcounter).Chars(26)))
                ss1(ii + 9) = (string_byte_wandler(lines(strcounter).Chars(27), lines(strcounter).Chars(28)))
                ss1(ii + 10) = (string_byte_wandler(lines(strcounter).Chars(29), lines(strcounter).Chars(30)))
                ss1(ii + 11) = (string_byte_wandler(lines(strcounter).Chars(31), lines(strcounter).Chars(32)))
                ss1(ii + 12) = (string_byte_wandler(lines(strcounter).Chars(33), lines(strcounter).Chars(34)))
                ss1(ii + 13) = (string_byte_wandler(lines(strcounter).Chars(35), lines(strcounter).Chars(36)))
                ss1(ii + 14) = (string_byte_wandler(lines(strcounter).Chars(37), lines(strcounter).Chars(38)))
                ss1(ii + 15) = (string_byte_wandler(lines(strcounter).Chars(39), lines(strcounter).Chars(40)))
                strcounter = strcounter + 1
                ii = ii + 16
            End While

            ' Page data starts at position 6, after the six header bytes.
            datenoffset = 6
            adresscounter = 0
            block_nr = 0
            snr = 0

            ' Sends 110 pages: pages 0 and 1 come from ss2, and pages 2 to 109 from ss1.
            While block_nr <> 110
                If block_nr = 0 Or block_nr = 1 Then
                    ' Each of these two pages takes 128 source bytes: page 0 reads ss2(1) to (128)
                    ' and page 1 reads (129) to (256). Thirty-two passes copy three bytes and drop
                    ' the fourth, filling positions 6 to 101 with 96 bytes.
                    adresscounter = ((block_nr * 128) + 1)
                    snr = 0
                    While snr <> 96
                        ss2_block((datenoffset + snr + 0)) = (ss2((adresscounter + 0)))
                        ss2_block((datenoffset + snr + 1)) = (ss2((adresscounter + 1)))
                        ss2_block((datenoffset + snr + 2)) = (ss2((adresscounter + 2)))
                        snr = snr + 3
                        adresscounter = adresscounter + 4
                    End While
                End If

                If block_nr >= 2 Then
                    ' Page 2 starts at ss1(1), and page 109 at 107 * 128 + 1 = 13697. The last
                    ' byte read is 13824 of the 14080 parsed.
                    adresscounter = (((block_nr - 2) * 128) + 1)
                    snr = 0
                    While snr <> 96
                        ss1_block((datenoffset + snr + 0)) = (ss1((adresscounter + 0)))
                        ss1_block((datenoffset + snr + 1)) = (ss1((adresscounter + 1)))
                        ss1_block((datenoffset + snr + 2)) = (ss1((adresscounter + 2)))
                        snr = snr + 3
                        adresscounter = adresscounter + 4
                    End While
                End If

                ' Both buffers get the header on every pass, although only one of them is sent for
                ' a given page.
                ss2_block(0) = mppt_adress            'MPPTstartadresse
                ss2_block(1) = &H7A
                ss2_block(2) = &H3
                ss1_block(0) = mppt_adress            'MPPTstartadresse
                ss1_block(1) = &H7A
                ss1_block(2) = &H3

                ' Target addresses: page 0 gives 128, page 1 gives 192, and a page n of 2 or more
                ' gives 1024 + (n - 2) * 64. So page 2 gives 1024 and page 109 gives 7872.
                If (block_nr = 0) Then adresswert = 128
                If (block_nr = 1) Then adresswert = 192
                If (block_nr >= 2) Then adresswert = 1024 + ((block_nr - 2) * 64)

                cmd_bootload(0) = &HA3
                ' The length prefix is 104 + 0 * 256 = 104, the size of the frame copied after it.
                sendebuffer(0) = 104
                sendebuffer(1) = 0
                copycounter = 0

                ' For page 0, address 128 splits into position 3 = 128 and position 4 = 0.
                ' Position 5 of both buffers is never written and keeps its initial 0.
                If block_nr = 0 Or block_nr = 1 Then
                    'Platziere den adresszeiger an die richtige Stelle
                    dez_hex_byte_wandler((adresswert), ss2_block(4), ss2_block(3))
                    sendebuffer(5) = 0
                    ' The CRC covers positions 0 to 101 and is stored low byte at 102 and high
                    ' byte at 103.
                    CRC16(ss2_block, 102, ss2_block(102), ss2_block(103))
                    ' Copies the 104-byte frame to sendebuffer(2) to (105), giving the 106 bytes
                    ' sent below.
                    While copycounter <> 104
                        sendebuffer(copycounter + 2) = ss2_block(copycounter)
                        copycounter = copycounter + 1
                    End While
                End If

                If block_nr >= 2 Then
                    dez_hex_byte_wandler((adresswert), ss1_block(4), ss1_block(3))
                    sendebuffer(5) = 0
                    ' The ss1 pages use the same CRC placement. Page 2's address 1024 gives
                    ' position 3 = 0 and position 4 = 4.
                    CRC16(ss1_block, 102, ss1_block(102), ss1_block(103))
                    While copycounter <> 104
                        sendebuffer(copycounter + 2) = ss1_block(copycounter)
                        copycounter = copycounter + 1
                    End While
                End If

                'erster echo wird verschluckt pro kommando
                If Port <> "USB" Then
                    ' A transport failure sets 3 and jumps to reset_senden rather than ende, so
                    ' the device still receives the reset frame and the &HA4 byte.
                    If Message_function(interface_communication_mcu_comport(cmd_bootload, 1, r1, True, ackmsg, 0, False), number) <> 0 Then
                        returnvalue = 3
                        GoTo reset_senden
                    End If
                End If

                If Port <> "USB" Then
                    If Message_function(interface_communication_mcu_comport(sendebuffer, 106, r1, False, ackmsg, 6, False), number) <> 0 Then
                        returnvalue = 3
                        GoTo reset_senden
                    End If
                End If

                If Port = "USB" Then
                    If Message_function(interface_communication_mcu(cmd_bootload, 1, r1, True, ackmsg, 0), number) <> 0 Then
                        returnvalue = 3
                        GoTo reset_senden
                    End If
                End If

                If Port = "USB" Then
                    If Message_function(interface_communication_mcu(sendebuffer, 106, r1, False, ackmsg, 6), number) <> 0 Then
                        returnvalue = 3
                        GoTo reset_senden
                    End If
                End If

                ' A wrong page reply sets 3, calls Message_function with 4 and the shared number,
                ' and jumps to ende without sending the reset.
                If (ackmsg(0) <> mppt_adress Or ackmsg(1) <> &H7A Or ackmsg(2) <> &H3 Or ackmsg(3) <> 1) Then
                    returnvalue = 3
                    Message_function(4, number)
                    GoTo ende
                End If
                System.Diagnostics.Debug.WriteLine(" ")
                System.Diagnostics.Debug.WriteLine("MPPT Bootblock " & block_nr & " übertragen")
                System.Diagnostics.Debug.WriteLine(" ")

                block_nr = block_nr + 1
                ' Appends the one-based block count to the starting text after a line break.
                bootload_status_text = bootload_statusinfo & vbLf & "Transmit Block " & block_nr & " successfully" & vbLf
            End While
            System.Diagnostics.Debug.WriteLine(" ")
            System.Diagnostics.Debug.WriteLine("MPPT  Bootblöcke übertragung fertig ")
            System.Diagnostics.Debug.WriteLine(" ")

            'Reset Daten senden
reset_senden:
            ' Reached after all 110 pages or from a transport failure. It builds the reset body
            ' from the address, 122 and 8, followed by its CRC.
            reset_bytes(0) = mppt_adress
            reset_bytes(1) = &H7A
            reset_bytes(2) = &H8

            CRC16(reset_bytes, 3, reset_bytes(3), reset_bytes(4))

            cmd_bootload(0) = &HA3

            ' The reset frame is the prefix 5, 0 followed by the five body bytes.
            cmd_msg1(0) = &H5
            cmd_msg1(1) = &H0            'framecount low
            cmd_msg1(2) = reset_bytes(0)
            cmd_msg1(3) = reset_bytes(1)
            cmd_msg1(4) = reset_bytes(2)
            cmd_msg1(5) = reset_bytes(3)
            cmd_msg1(6) = reset_bytes(4)

            ' Transport results of the reset are not checked; only the reply decides. After the
            ' last page ackmsg holds mppt_adress, 122, 3, 1, so if no new reply is written, byte 2
            ' = 3 fails the test below.
            If Port <> "USB" Then
                Message_function(interface_communication_mcu_comport(cmd_bootload, 1, r1, True, ackmsg, 0, False), number)
            End If

            If Port <> "USB" Then
                Message_function(interface_communication_mcu_comport(cmd_msg1, 7, r1, False, ackmsg, 6, False), number)
            End If

            If Port = "USB" Then
                Message_function(interface_communication_mcu(cmd_bootload, 1, r1, True, ackmsg, 0), number)
            End If

            If Port = "USB" Then
                Message_function(interface_communication_mcu(cmd_msg1, 7, r1, False, ackmsg, 6), number)
            End If

            ' The reset is accepted only as mppt_adress, 122, 8, 1. Otherwise 3 is set and the
            ' &HA4 step is skipped.
            If (ackmsg(0) <> mppt_adress Or ackmsg(1) <> &H7A Or ackmsg(2) <> &H8 Or ackmsg(3) <> 1) Then
                returnvalue = 3
            Else
                System.Diagnostics.Debug.WriteLine(" ")
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(0): " & ackmsg(0))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(1): " & ackmsg(1))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(2): " & ackmsg(2))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(3): " & ackmsg(3))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(4): " & ackmsg(4))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(5): " & ackmsg(5))
                System.Diagnostics.Debug.WriteLine(" ")

                ' Element 0 of the frame buffer now carries the single &HA4 byte.
                cmd_msg1(0) = &HA4

                If Port <> "USB" Then
                    Message_function(interface_communication_mcu_comport(cmd_msg1, 1, r1, True, ackmsg, 0, False), number)
                End If

                If Port = "USB" Then
                    Message_function(interface_communication_mcu(cmd_msg1, 1, r1, True, ackmsg, 0), number)
                End If

                ' Resends the byte whenever r1(0) is not the &HA4 echo, for up to three sends in
                ' all across the COM and USB branches.
                If Port <> "USB" Then
                    If (r1(0) <> &HA4) Then                                'es kann vorkommen das 2 mal der echo genommen wird
                        Message_function(interface_communication_mcu_comport(cmd_msg1, 1, r1, True, ackmsg, 0, False), number)
                    End If
                End If

                If Port = "USB" Then
                    If (r1(0) <> &HA4) Then
                        Message_function(interface_communication_mcu(cmd_msg1, 1, r1, True, ackmsg, 0), number)
                    End If
                End If

                If Port <> "USB" Then
                    If (r1(0) <> &HA4) Then
                        Message_function(interface_communication_mcu_comport(cmd_msg1, 1, r1, True, ackmsg, 0, False), number)
                    End If
                End If

                If Port = "USB" Then
                    If (r1(0) <> &HA4) Then
                        Message_function(interface_communication_mcu(cmd_msg1, 1, r1, True, ackmsg, 0), number)
                    End If
                End If

                ' If there is still no echo after the third send, the result is 3.
                If (r1(0) <> &HA4) Then
                    returnvalue = 3
                End If
                System.Diagnostics.Debug.WriteLine("bootloader_command_bytes(0):  " & cmd_msg1(0))
                System.Diagnostics.Debug.WriteLine("Letzes ECHO MPPT Programming:  " & r1(0))
                System.Diagnostics.Debug.WriteLine(" ")
            End If
        End If
ende:
        If Port <> "USB" Then
            interface_close_comport(handlenumber) 'comport schliessen
        End If
        ' Restores the two waiting values saved on entry; this runs on every path through ende.
        antwortwartezeit_vorgabe = lastantworttime_comport
        antwortwartezeit_vorgabe_USB = lastantworttime_USB2
        ' The final status replaces the progress text.
        If returnvalue = 0 Then
            bootload_status_text = "BOOTLOADING " & bootload_name & " SUCCESSFULLY" & vbLf
        End If
        If returnvalue <> 0 Then
            bootload_status_text = "BOOTLOADING " & bootload_name & " FAILED" & vbLf
        End If

        If returnvalue = 0 Then
            bootload_status_of_all_text = bootload_name & " SUCCESSFULLY BOOTLOADED"
        End If
        If returnvalue <> 0 Then
            bootload_status_of_all_text = "BOOTLOADING " & bootload_name & " FAILED"
        End If
        MPPT_Bootloading = returnvalue
    End Function

    Public Function MPPT33_Bootloading(ByVal Port As String, ByVal mppt33_adress As Byte, ByVal enc_filename As String) As Integer
        Dim bootload_name As String
        Dim value, adresscounter As Integer
        Dim block_nr, zeilennr, snr As Integer
        Dim returnvalue As Integer = 0
        Dim linenr, iii, datenoffset, block_small_array_nr As Integer
        Dim hexfile As System.IO.FileStream
        Dim StrmReader As System.IO.StreamReader
        ' Names "MPPT2.0 00" to "MPPT2.0 15" for addresses 16 to 31; other addresses leave
        ' bootload_name as Nothing.
        If mppt33_adress = 16 Then bootload_name = "MPPT2.0 00"
        If mppt33_adress = 17 Then bootload_name = "MPPT2.0 01"
        If mppt33_adress = 18 Then bootload_name = "MPPT2.0 02"
        If mppt33_adress = 19 Then bootload_name = "MPPT2.0 03"
        If mppt33_adress = 20 Then bootload_name = "MPPT2.0 04"
        If mppt33_adress = 21 Then bootload_name = "MPPT2.0 05"
        If mppt33_adress = 22 Then bootload_name = "MPPT2.0 06"
        If mppt33_adress = 23 Then bootload_name = "MPPT2.0 07"
        If mppt33_adress = 24 Then bootload_name = "MPPT2.0 08"
        If mppt33_adress = 25 Then bootload_name = "MPPT2.0 09"
        If mppt33_adress = 26 Then bootload_name = "MPPT2.0 10"
        If mppt33_adress = 27 Then bootload_name = "MPPT2.0 11"
        If mppt33_adress = 28 Then bootload_name = "MPPT2.0 12"
        If mppt33_adress = 29 Then bootload_name = "MPPT2.0 13"
        If mppt33_adress = 30 Then bootload_name = "MPPT2.0 14"
        If mppt33_adress = 31 Then bootload_name = "MPPT2.0 15"
        bootload_status_text = "Bootloading " & bootload_name & vbLf

        ' The starting text is kept so that each page's status can be rebuilt from it.
        Dim bootload_statusinfo As String = bootload_status_text

        ' A missing file returns 25 before the port is opened.
        If System.IO.File.Exists(enc_filename) = True Then
            returnvalue = 0
        Else
            returnvalue = 25
            GoTo ende
        End If

        If Port <> "USB" Then
            interface_open_comport(Port, handlenumber) 'comport öffnen
        End If
        ' Any address outside 16 to 31 returns 1, and ende closes the port opened just above.
        If (mppt33_adress < 16 Or mppt33_adress > 31) Then
            returnvalue = 1
        Else
            Dim bootloader_command_bytes(8) As Byte
            Dim bootloader_reset_bytes(8) As Byte
            Dim bootloader_CRC_bytes_send(8) As Byte
            Dim MPPT_answer_bytes(1600) As Byte
            Dim bootloader_acknowledge_bytes(7) As Byte
            Dim block_send_bytes(2500) As Byte
            Dim block_64_crc(2500) As Byte
            Dim bootloader_start(1) As Byte
            iii = 0
            Dim block_raw_data(64512) As Byte
            Dim lines As String() = New String(3072) {}
            linenr = 0

            bootloader_acknowledge_bytes(0) = &H0
            bootloader_acknowledge_bytes(1) = &H0
            bootloader_acknowledge_bytes(2) = &H0
            bootloader_acknowledge_bytes(3) = &H0
            bootloader_acknowledge_bytes(4) = &H0
            bootloader_acknowledge_bytes(5) = &H0
            bootloader_acknowledge_bytes(6) = &H0

            '   Prepare hexfile zum senden
            linenr = 0
            If System.IO.File.Exists(enc_filename) Then
                hexfile = New System.IO.FileStream(enc_filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                StrmReader = New System.IO.StreamReader(hexfile)
                While linenr <> 3072
                    linenr = linenr + 1
                    lines(linenr) = StrmReader.ReadLine()
                End While
                StrmReader.Close()
            Else
                returnvalue = 25
                GoTo ende
            End If

            zeilennr = 257
            block_small_array_nr = 1
            While zeilennr <> 1537
                block_raw_data((block_small_array_nr + 0)) = (string_byte_wandler(lines(zeilennr).Chars(9), lines(zeilennr).Chars(10)))
                block_raw_data((block_small_array_nr + 1)) = (string_byte_wandler(lines(zeilennr).Chars(11), lines(zeilennr).Chars(12)))
                block_raw_data((block_small_array_nr + 2)) = (string_byte_wandler(lines(zeilennr).Chars(13), lines(zeilennr).Chars(14)))
                block_raw_data((block_small_array_nr + 3)) = (string_byte_wandler(lines(zeilennr).Chars(15), lines(zeilennr).Chars(16)))
                block_raw_data((block_small_array_nr + 4)) = (string_byte_wandler(lines(zeilennr).Chars(17), lines(zeilennr).Chars(18)))
                block_raw_data((block_small_array_nr + 5)) = (string_byte_wandler(lines(zeilennr).Chars(19), lines(zeilennr).Chars(20)))
                block_raw_data((block_small_array_nr + 6)) = (string_byte_wandler(lines(zeilennr).Chars(21), lines(zeilennr).Chars(22)))
                block_raw_data((block_small_array_nr + 7)) = (string_byte_wandler(lines(zeilennr).Chars(23), lines(zeilennr).Chars(24)))
                block_raw_data((block_small_array_nr + 8)) = (string_byte_wandler(lines(zeilennr).Chars(25), lines(zeilennr).Chars(26)))
                block_raw_data((block_small_array_nr + 9)) = (string_byte_wandler(lines(zeilennr).Chars(27), lines(zeilennr).Chars(28)))
                block_raw_data((block_small_array_nr + 10)) = (string_byte_wandler(lines(zeilennr).Chars(29), lines(zeilennr).Chars(30)))
                block_raw_data((block_small_array_nr + 11)) = (string_byte_wandler(lines(zeilennr).Chars(31), lines(zeilennr).Chars(32)))
                block_raw_data((block_small_array_nr + 12)) = (string_byte_wandler(lines(zeilennr).Chars(33), lines(zeilennr).Chars(34)))
                block_raw_data((block_small_array_nr + 13)) = (string_byte_wandler(lines(zeilennr).Chars(35), lines(zeilennr).Chars(36)))
                block_raw_data((block_small_array_nr + 14)) = (string_byte_wandler(lines(zeilennr).Chars(37), lines(zeilennr).Chars(38)))
                block_raw_data((block_small_array_nr + 15)) = (string_byte_wandler(lines(zeilennr).Chars(39), lines(zeilennr).Chars(40)))
                zeilennr = zeilennr + 1
                block_small_array_nr = block_small_array_nr + 16
            End While

            datenoffset = 6
            adresscounter = 0
            block_nr = 0
            snr = 0
            ' Eight pages of 2048 source bytes each, packed three bytes of every four into
            ' positions 6 to 1541.
            While block_nr <> 8
                adresscounter = ((block_nr * 2048) + 1)
                snr = 0
                While snr <> 1536                                                ' eine Bootblockseite   1536 = 3 * 512  3 crc Blöcke
                    block_64_crc((datenoffset + snr + 0)) = (block_raw_data((adresscounter + 0)))
                    block_64_crc((datenoffset + snr + 1)) = (block_raw_data((adresscounter + 1)))
                    block_64_crc((datenoffset + snr + 2)) = (block_raw_data((adresscounter + 2)))
                    snr = snr + 3
                    adresscounter = adresscounter + 4
                End While

                block_64_crc(0) = mppt33_adress            'MPPTstartadresse
                block_64_crc(1) = &H7A
                block_64_crc(2) = &H3
                ' Addresses start one page higher than in MPS_Bootloading. Page 0 gives 2 * 1024 =
                ' 2048 = &H0800, so position 3 = 0 and position 4 = 8. Page 7 gives 9216, so
                ' position 4 = 36.
                value = ((block_nr + 2) * 1024)
                'Platziere den adresszeiger an die richtige Stelle
                dez_hex_byte_wandler((value), block_64_crc(4), block_64_crc(3))

                block_send_bytes(5) = 0
                ' block_64_crc(5) is not assigned here and keeps its initial 0 inside the CRC
                ' range.
                CRC16(block_64_crc, 1542, block_64_crc(1542), block_64_crc(1543))

                bootloader_start(0) = &HA3
                ' The length prefix is 8 + 6 * 256 = 1544.
                block_send_bytes(0) = 8
                block_send_bytes(1) = 6
                iii = 0
                While iii <> 1544
                    block_send_bytes(iii + 2) = block_64_crc(iii)
                    iii = iii + 1
                End While

                bootloader_acknowledge_bytes(0) = &H0
                bootloader_acknowledge_bytes(1) = &H0
                bootloader_acknowledge_bytes(2) = &H0
                bootloader_acknowledge_bytes(3) = &H0
                bootloader_acknowledge_bytes(4) = &H0
                bootloader_acknowledge_bytes(5) = &H0

                ' Uses the same &HA3-then-frame exchange as MPS_Bootloading. Transport failures
                ' return 3 with no reset.
                If Port <> "USB" Then
                    If Message_function(interface_communication_mcu_comport(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number) <> 0 Then
                        returnvalue = 3
                        GoTo ende
                    End If
                End If

                If Port <> "USB" Then
                    If Message_function(interface_communication_mcu_comport(block_send_bytes, 1546, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6, False), number) <> 0 Then
                        returnvalue = 3
                        GoTo ende
                    End If
                End If

                If Port = "USB" Then
                    If Message_function(interface_communication_mcu(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number) <> 0 Then
                        returnvalue = 3
                        GoTo ende
                    End If
                End If

                If Port = "USB" Then
                    If Message_function(interface_communication_mcu(block_send_bytes, 1546, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6), number) <> 0 Then
                        returnvalue = 3
                        GoTo ende
                    End If
                End If

                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(0): " & bootloader_acknowledge_bytes(0))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(1): " & bootloader_acknowledge_bytes(1))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(2): " & bootloader_acknowledge_bytes(2))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(3): " & bootloader_acknowledge_bytes(3))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(4): " & bootloader_acknowledge_bytes(4))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(5): " & bootloader_acknowledge_bytes(5))
                System.Diagnostics.Debug.WriteLine(" ")
                ' This variant must answer mppt33_adress, 122, 3, 2.
                If (bootloader_acknowledge_bytes(0) <> mppt33_adress Or bootloader_acknowledge_bytes(1) <> &H7A Or bootloader_acknowledge_bytes(2) <> &H3 Or bootloader_acknowledge_bytes(3) <> 2) Then
                    returnvalue = 3
                    GoTo ende
                End If

                block_nr = block_nr + 1
                ' The status is rebuilt from the starting text using the one-based count.
                bootload_status_text = bootload_statusinfo & "Block " & block_nr & "Transmit Block " & block_nr & " successfully" & vbLf
            End While

            'Reset Daten senden
            bootloader_reset_bytes(0) = mppt33_adress
            ' The reset body is the address, 122 and 8, with a CRC in elements 3 and 4.
            bootloader_reset_bytes(1) = &H7A
            bootloader_reset_bytes(2) = &H8
            CRC16(bootloader_reset_bytes, 3, bootloader_reset_bytes(3), bootloader_reset_bytes(4))

            bootloader_start(0) = &HA3

            bootloader_CRC_bytes_send(0) = &H5
            bootloader_CRC_bytes_send(1) = &H0            'framecount low
            bootloader_CRC_bytes_send(2) = bootloader_reset_bytes(0)
            bootloader_CRC_bytes_send(3) = bootloader_reset_bytes(1)
            bootloader_CRC_bytes_send(4) = bootloader_reset_bytes(2)
            bootloader_CRC_bytes_send(5) = bootloader_reset_bytes(3)
            bootloader_CRC_bytes_send(6) = bootloader_reset_bytes(4)

            ' Reset transport results are not checked; the reply printed below decides.
            If Port <> "USB" Then
                Message_function(interface_communication_mcu_comport(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number)
            End If

            If Port <> "USB" Then
                Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 7, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6, False), number)
            End If

            If Port = "USB" Then
                Message_function(interface_communication_mcu(bootloader_start, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number)
            End If

            If Port = "USB" Then
                Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 7, MPPT_answer_bytes, False, bootloader_acknowledge_bytes, 6), number)
            End If

            System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(0): " & bootloader_acknowledge_bytes(0))
            System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(1): " & bootloader_acknowledge_bytes(1))
            System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(2): " & bootloader_acknowledge_bytes(2))
            System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(3): " & bootloader_acknowledge_bytes(3))
            System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(4): " & bootloader_acknowledge_bytes(4))
            System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(5): " & bootloader_acknowledge_bytes(5))
            System.Diagnostics.Debug.WriteLine(" ")
            ' The reset is accepted only as mppt33_adress, 122, 8, 2.
            If (bootloader_acknowledge_bytes(0) <> mppt33_adress Or bootloader_acknowledge_bytes(1) <> &H7A Or bootloader_acknowledge_bytes(2) <> &H8 Or bootloader_acknowledge_bytes(3) <> 2) Then
                returnvalue = 3
            Else
                ' Element 0 now carries the final single &HA4 byte.
                bootloader_CRC_bytes_send(0) = &HA4

                If Port <> "USB" Then
                    Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number)
                End If

                If Port = "USB" Then
                    Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number)
                End If

                ' Resends the byte until MPPT_answer_bytes(0) is the &HA4 echo, for up to three
                ' sends in total.
                If Port <> "USB" Then
                    If (MPPT_answer_bytes(0) <> &HA4) Then
                        Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number)
                    End If
                End If

                If Port = "USB" Then
                    If (MPPT_answer_bytes(0) <> &HA4) Then
                        Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number)
                    End If
                End If

                If Port <> "USB" Then
                    If (MPPT_answer_bytes(0) <> &HA4) Then
                        Message_function(interface_communication_mcu_comport(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0, False), number)
                    End If
                End If

                If Port = "USB" Then
                    If (MPPT_answer_bytes(0) <> &HA4) Then
                        Message_function(interface_communication_mcu(bootloader_CRC_bytes_send, 1, MPPT_answer_bytes, True, bootloader_acknowledge_bytes, 0), number)
                    End If
                End If

                ' If there is still no echo after three sends, the result is 3.
                If (MPPT_answer_bytes(0) <> &HA4) Then
                    returnvalue = 3
                End If

                If (MPPT_answer_bytes(0) <> &HA4) Then
                    returnvalue = 3
                End If
            End If
        End If
ende:
        'comport schliessen
        If Port <> "USB" Then
            interface_close_comport(handlenumber)
        End If

        ' The final status replaces the progress text and uses the MPPT2.0 name.
        If returnvalue = 0 Then
            bootload_status_text = "BOOTLOADING " & bootload_name & " SUCCESSFULLY" & vbLf
        End If
        If returnvalue <> 0 Then
            bootload_status_text = "BOOTLOADING " & bootload_name & " FAILED" & vbLf
        End If

        If returnvalue = 0 Then
            bootload_status_of_all_text = bootload_name & " SUCCESSFULLY BOOTLOADED"
        End If
        If returnvalue <> 0 Then
            bootload_status_of_all_text = "BOOTLOADING " & bootload_name & " FAILED"
        End If
        MPPT33_Bootloading = returnvalue

    End Function

    ''' <summary>
    ''' Computes the CRC-16/MODBUS checksum (start value &amp;HFFFF, reflected polynomial
    ''' &amp;HA001) over MB_aray(0) to MB_aray(mNum - 1). It returns the 16-bit value and also
    ''' writes the low byte to crc_stelle1 and the high byte to crc_stelle2. Callers pass arr(n) and
    ''' arr(n + 1) for these ByRef arguments, so the CRC lands low byte first right after the
    ''' covered bytes. VB copies the Integer results back into those Byte elements after the call.
    ''' </summary>
    Public Function CRC16(ByVal MB_aray() As Byte, ByVal mNum As Integer, ByRef crc_stelle1 As Integer, ByRef crc_stelle2 As Integer) As Long

        Dim aCRC16 As Integer
        Dim Result, test2 As Long
        Dim tmp As Long = 0
        Dim i1, i2, i3, i4, i5 As Integer

        Dim Hold As Integer = 0
        aCRC16 = &HFFFF    'crc
        i1 = 0

        For tmp = 0 To mNum - 1
            Hold = aCRC16
            ' XORs the next byte into the low eight bits of the running value.
            aCRC16 = Hold Xor MB_aray(tmp)

            ' Runs eight shift steps per byte; whenever the bit shifted out is 1, &HA001 is XORed
            ' in. The value never exceeds 16 bits, because it starts at &HFFFF and only ever
            ' shifts right.
            For i1 = 0 To 7
                If (aCRC16 And &H1) Then
                    aCRC16 = (aCRC16 >> 1) Xor &HA001
                Else
                    aCRC16 = (aCRC16 >> 1)
                End If
            Next i1

        Next tmp

        ' Result and test2 hold the same 16-bit value; test2 is the one split into digits below.
        Result = aCRC16 And &HFFFF
        test2 = aCRC16 And &HFFFF

        'Zerlegen des Ergebnisses in hexziffern und bytes
        Dim test1a, nbyte_bigblockhighfrequency, test1b, block As Integer

        ' Splits the CRC into four hex digits using Mod and division. For &H1234 (4660), this
        ' gives i2 = 1, i3 = 2, i4 = 3 and i5 = 4.
        i2 = CInt(((test2 - test2 Mod 4096) / 4096))  'eine der hexziffern
        test1a = CInt(test2 Mod 4096)

        i3 = CInt(((test1a - test1a Mod 256) / 256))
        nbyte_bigblockhighfrequency = CInt((test2 Mod 4096 Mod 256))

        i4 = CInt(((nbyte_bigblockhighfrequency - nbyte_bigblockhighfrequency Mod 16) / 16))
        test1b = CInt((test2 Mod 4096 Mod 256 Mod 16))
        i5 = test1b

        ' From those digits, crc_stelle2 = 1 * 16 + 2 = 18 (&H12), the high byte, and crc_stelle1
        ' = 3 * 16 + 4 = 52 (&H34), the low byte.
        crc_stelle2 = i2 * 16 + i3
        crc_stelle1 = i4 * 16 + i5
        CRC16 = Result
    End Function

    ''' <summary>
    ''' Turns two hex-digit characters into one byte, with a as the high nibble and b as the low
    ''' one. It recognises only "0" to "9" and lowercase "a" to "f". Any other character, including
    ''' uppercase "A" to "F", leaves its nibble at the default 0. The loaders' parse loops pass it
    ''' the character pairs of each text line.
    ''' </summary>
    Public Function string_byte_wandler(ByVal a As Char, ByVal b As Char) As Byte
        Dim d As Integer
        Dim e As Integer

        If (a = "0") Then
            d = 0
        End If
        If (a = "1") Then
            d = 1
        End If
        If (a = "2") Then
            d = 2
        End If
        If (a = "3") Then
            d = 3
        End If
        If (a = "4") Then
            d = 4
        End If
        If (a = "5") Then
            d = 5
        End If
        If (a = "6") Then
            d = 6
        End If
        If (a = "7") Then
            d = 7
        End If
        If (a = "8") Then
            d = 8
        End If
        If (a = "9") Then
            d = 9
        End If
        If (a = "a") Then
            d = 10
        End If
        If (a = "b") Then
            d = 11
        End If
        If (a = "c") Then
            d = 12
        End If
        If (a = "d") Then
            d = 13
        End If
        If (a = "e") Then
            d = 14
        End If
        If (a = "f") Then
            d = 15
        End If

        If (b = "0") Then
            e = 0
        End If
        If (b = "1") Then
            e = 1
        End If
        If (b = "2") Then
            e = 2
        End If
        If (b = "3") Then
            e = 3
        End If
        If (b = "4") Then
            e = 4
        End If
        If (b = "5") Then
            e = 5
        End If
        If (b = "6") Then
            e = 6
        End If
        If (b = "7") Then
            e = 7
        End If
        If (b = "8") Then
            e = 8
        End If
        If (b = "9") Then
            e = 9
        End If
        If (b = "a") Then
            e = 10
        End If
        If (b = "b") Then
            e = 11
        End If
        If (b = "c") Then
            e = 12
        End If
        If (b = "d") Then
            e = 13
        End If
        If (b = "e") Then
            e = 14
        End If
        If (b = "f") Then
            e = 15
        End If


        ' For "a" and "5" the result is 10 * 16 + 5 = 165, and for "F" and "F" it is 0. The
        ' largest possible sum, 255, still fits Convert.ToByte.
        string_byte_wandler = (Convert.ToByte(d * 16 + e * 1))
    End Function

    ''' <summary>
    ''' Splits dezwert into its high byte, written to byte_1, and its low byte, written to byte_2,
    ''' using the same digit steps as CRC16. The loaders pass position 4 as byte_1 and position 3 as
    ''' byte_2, so page addresses are stored low byte first. The high byte fits in one byte only for
    ''' values below 65536, and the callers pass at most 30720. Results come back only through the
    ''' ByRef arguments.
    ''' </summary>
    Public Function dez_hex_byte_wandler(ByVal dezwert As Long, ByRef byte_1 As Integer, ByRef byte_2 As Integer)

        Dim zahl_digit1, zahl_digit2, zahl_digit3, zahl_digit4, zahl_digit5, zahl_digit6, zahl_digit7, zahl_digit8 As Integer
        ' For 19456 (&H4C00): zahl_digit1 = 4, zahl_digit4 = 12, and zahl_digit3 and zahl_digit2
        ' are both 0. So byte_1 = 4 * 16 + 12 = 76 and byte_2 = 0.
        zahl_digit1 = CInt(((dezwert - dezwert Mod 4096) / 4096))
        zahl_digit5 = CInt(dezwert Mod 4096)

        zahl_digit4 = CInt(((zahl_digit5 - zahl_digit5 Mod 256) / 256))
        zahl_digit8 = CInt((dezwert Mod 4096 Mod 256))

        zahl_digit3 = CInt(((zahl_digit8 - zahl_digit8 Mod 16) / 16))
        zahl_digit7 = CInt((dezwert Mod 4096 Mod 256 Mod 16))
        zahl_digit2 = zahl_digit7

        byte_1 = zahl_digit1 * 16 + zahl_digit4
        byte_2 = zahl_digit3 * 16 + zahl_digit2

    End Function

    ''' <summary>
    ''' An MPPT upload that sends its own start frame and checks the acknowledge (mppt_adress, 122,
    ''' 9, 1) before reading the file. After that, the pages, addresses, reset and final &amp;HA4
    ''' step match MPPT_Bootloading, and it saves, changes and restores antwortwartezeit_vorgabe and
    ''' antwortwartezeit_vorgabe_USB the same way. Its status texts differ: progress starts as
    ''' "Found MPPT" with the address, and the final line is appended to bootload_status_text rather
    ''' than replacing it. Returns 0, 25 for a missing file, 1 for an address outside 16 to 31, or
    ''' 3.
    ''' </summary>
    Public Function MPPT_Bootloading_old(ByVal Port As String, ByVal mppt_adress As Byte, ByVal enc_filename As String) As Integer
        Dim adresswert, lastantworttime_USB2, lastantworttime_comport As Integer
        fortschrittsnummer = 1
        Dim adresscounter As Integer
        Dim block_nr, strcounter, snr As Integer
        Dim returnvalue As Integer = 0
        ' The starting text is also kept in bootload_statusinfo, so that each page's status can be
        ' rebuilt from it.
        bootload_status_text = "Found MPPT" & mppt_adress & " successfully" & vbLf
        Dim linenr, copycounter, datenoffset, ii As Integer
        Dim hexfile As System.IO.FileStream
        Dim bootload_statusinfo As String = bootload_status_text
        Dim StrmReader As System.IO.StreamReader

        ' The values are saved before the file check, so ende restores them on every path.
        lastantworttime_comport = antwortwartezeit_vorgabe
        lastantworttime_USB2 = antwortwartezeit_vorgabe_USB
        If System.IO.File.Exists(enc_filename) = True Then
            returnvalue = 0
        Else
            returnvalue = 25
            GoTo ende
        End If

        antwortwartezeit_vorgabe = 5000
        antwortwartezeit_vorgabe_USB = 10000000

        If Port <> "USB" Then
            interface_open_comport(Port, handlenumber) 'comport öffnen
        End If
        ' Any address outside 16 to 31 returns 1 with nothing sent.
        If (mppt_adress < 16 Or mppt_adress > 31) Then
            returnvalue = 1
        Else
            Dim cmd_bootload(0) As Byte
            Dim cmd_msg1(8) As Byte
            Dim start_bytes(8) As Byte
            Dim r1(1600) As Byte
            Dim ackmsg(7) As Byte
            Dim reset_bytes(8) As Byte
            Dim ss2(300) As Byte
            strcounter = 0
            ii = 0
            copycounter = 0
            linenr = 0
            Dim lines As String() = New String(3072) {}
            Dim ss1(15000) As Byte
            Dim sendebuffer(2500) As Byte
            Dim ss2_block(200) As Byte
            Dim ss1_block(15000) As Byte

            '*****************************************************************************************
            'vorbereitung der Startsequenz zuerst die passende daten zusammenstellung
            start_bytes(0) = mppt_adress              'MPPT Startadresse einsetzen
            ' The start frame body is the address, 122 and 9, then a CRC over these three bytes in
            ' elements 3 and 4.
            start_bytes(1) = &H7A              'immer 122
            start_bytes(2) = &H9               'bootloader startkomando
            CRC16(start_bytes, 3, start_bytes(3), start_bytes(4))

            cmd_bootload(0) = &HA3
            ' The prefix 5, 0 comes before the five body bytes, 7 bytes in all, and the lone &HA3
            ' byte precedes the whole frame on the wire.
            cmd_msg1(0) = &H5            '5 Bytes für start senden
            cmd_msg1(1) = &H0            'framecount low
            cmd_msg1(2) = mppt_adress               'MPPT Startadresse
            cmd_msg1(3) = &H7A             'immer 122
            cmd_msg1(4) = &H9              'bootloader startkomando
            cmd_msg1(5) = start_bytes(3)
            cmd_msg1(6) = start_bytes(4)

            'Boot Start senden
            If Port <> "USB" Then
                ' A transport failure during the start jumps to ende with returnvalue 3.
                If Message_function(interface_communication_mcu_comport(cmd_bootload, 1, r1, True, ackmsg, 0, False), number) <> 0 Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If
            If Port <> "USB" Then
                If Message_function(interface_communication_mcu_comport(cmd_msg1, 7, r1, False, ackmsg, 6, False), number) <> 0 Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If

            If Port = "USB" Then
                If Message_function(interface_communication_mcu(cmd_bootload, 1, r1, True, ackmsg, 0), number) <> 0 Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If
            If Port = "USB" Then
                If Message_function(interface_communication_mcu(cmd_msg1, 7, r1, False, ackmsg, 6), number) <> 0 Then
                    returnvalue = 3
                    GoTo ende
                End If
            End If

            ' A wrong start reply sets 3 and calls Message_function with 4. The Else branch, which
            ' holds the whole upload and the reset, is then skipped.
            If (ackmsg(0) <> mppt_adress Or ackmsg(1) <> &H7A Or ackmsg(2) <> &H9 Or ackmsg(3) <> 1) Then
                returnvalue = 3
                Message_function(4, number)
            Else
                System.Diagnostics.Debug.WriteLine(" ")
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(0): " & ackmsg(0))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(1): " & ackmsg(1))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(2): " & ackmsg(2))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(3): " & ackmsg(3))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(4): " & ackmsg(4))
                System.Diagnostics.Debug.WriteLine("bootloader_acknowledge_bytes(5): " & ackmsg(5))
                System.Diagnostics.Debug.WriteLine(" ")

                ' Clears the reply before the pages.
                ackmsg(0) = &H0
                ackmsg(1) = &H0
                ackmsg(2) = &H0
                ackmsg(3) = &H0
                ackmsg(4) = &H0
                ackmsg(5) = &H0
                ackmsg(6) = &H0

                'EINLESEN DER STRINGS AUS ENC FILE
                linenr = 0
                If System.IO.File.Exists(enc_filename) Then
                    hexfile = New System.IO.FileStream(enc_filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    StrmReader = New System.IO.StreamReader(hexfile)

                    While linenr <> 1025
                        linenr = linenr + 1
                        lines(linenr) = StrmReader.ReadLine()
                    End While
                    StrmReader.Close()
                Else
                    returnvalue = 25
                    GoTo ende
                End If

                strcounter = 17
                ii = 1

                While strcounter <> 33
                    ss2(ii + 0) = (string_byte_wandler(lines(strcounter).Chars(9), lines(strcounter).Chars(10)))
                    ss2(ii + 1) = (string_byte_wandler(lines(strcounter).Chars(11), lines(strcounter).Chars(12)))
                    ss2(ii + 2) = (string_byte_wandler(lines(strcounter).Chars(13), lines(strcounter).Chars(14)))
                    ss2(ii + 3) = (string_byte_wandler(lines(strcounter).Chars(15), lines(strcounter).Chars(16)))
                    ss2(ii + 4) = (string_byte_wandler(lines(strcounter).Chars(17), lines(strcounter).Chars(18)))
                    ss2(ii + 5) = (string_byte_wandler(lines(strcounter).Chars(19), lines(strcounter).Chars(20)))
                    ss2(ii + 6) = (string_byte_wandler(lines(strcounter).Chars(21), lines(strcounter).Chars(22)))
                    ss2(ii + 7) = (string_byte_wandler(lines(strcounter).Chars(23), lines(strcounter).Chars(24)))
                    ss2(ii + 8) = (string_byte_wandler(lines(strcounter).Chars(25), lines(strcounter).Chars(26)))
                    ss2(ii + 9) = (string_byte_wandler(lines(strcounter).Chars(27), lines(strcounter).Chars(28)))
                    ss2(ii + 10) = (string_byte_wandler(lines(strcounter).Chars(29), lines(strcounter).Chars(30)))
                    ss2(ii + 11) = (string_byte_wandler(lines(strcounter).Chars(31), lines(strcounter).Chars(32)))
                    ss2(ii + 12) = (string_byte_wandler(lines(strcounter).Chars(33), lines(strcounter).Chars(34)))
                    ss2(ii + 13) = (string_byte_wandler(lines(strcounter).Chars(35), lines(strcounter).Chars(36)))
                    ss2(ii + 14) = (string_byte_wandler(lines(strcounter).Chars(37), lines(strcounter).Chars(38)))
                    ss2(ii + 15) = (string_byte_wandler(lines(strcounter).Chars(39), lines(strcounter).Chars(40)))
                    strcounter = strcounter + 1
                    ii = ii + 16
                End While

                strcounter = 129
                ii = 1
                While strcounter <> 1009
                    ss1(ii + 0) = (string_byte_wandler(lines(strcounter).Chars(9), lines(strcounter).Chars(10)))
                    ss1(ii + 1) = (string_byte_wandler(lines(strcounter).Chars(11), lines(strcounter).Chars(12)))
                    ss1(ii + 2) = (string_byte_wandler(lines(strcounter).Chars(13), lines(strcounter).Chars(14)))
                    ss1(ii + 3) = (string_byte_wandler(lines(strcounter).Chars(15), lines(strcounter).Chars(16)))
                    ss1(ii + 4) = (string_byte_wandler(lines(strcounter).Chars(17), lines(strcounter).Chars(18)))
                    ss1(ii + 5) = (string_byte_wandler(lines(strcounter).Chars(19), lines(strcounter).Chars(20)))
                    ss1(ii + 6) = (string_byte_wandler(lines(strcounter).Chars(21), lines(strcounter).Chars(22)))
                    ss1(ii + 7) = (string_byte_wandler(lines(strcounter).Chars(23), lines(strcounter).Chars(24)))
                    ss1(ii + 8) = (string_byte_wandler(lines(strcounter).Chars(25), lines(strcounter).Chars(26)))
                    ss1(ii + 9) = (string_byte_wandler(lines(strcounter).Chars(27), lines(strcounter).Chars(28)))
                    ss1(ii + 10) = (string_byte_wandler(lines(strcounter).Chars(29), lines(strcounter).Chars(30)))
                    ss1(ii + 11) = (string_byte_wandler(lines(strcounter).Chars(31), lines(strcounter).Chars(32)))
                    ss1(ii + 12) = (string_byte_wandler(lines(strcounter).Chars(33), lines(strcounter).Chars(34)))
                    ss1(ii + 13) = (string_byte_wandler(lines(strcounter).Chars(35), lines(strcounter).Chars(36)))
                    ss1(ii + 14) = (string_byte_wandler(lines(strcounter).Chars(37), lines(strcounter).Chars(38)))
                    ss1(ii + 15) = (string_byte_wandler(lines(strcounter).Chars(39), lines(strcounter).Chars(40)))
                    strcounter = strcounter + 1
                    ii = ii + 16
                End While

                datenoffset = 6
                adresscounter = 0
                block_nr = 0
                snr = 0

                ' Same 110-page loop as in MPPT_Bootloading. Each page has 96 data bytes at
                ' positions 6 to 101 and its CRC at 102 and 103, and is sent as 106 bytes behind
                ' the prefix 104, 0.
                While block_nr <> 110
                    If block_nr = 0 Or block_nr = 1 Then
                        adresscounter = ((block_nr * 128) + 1)
                        snr = 0
                        While snr <> 96
                            ss2_block((datenoffset + snr + 0)) = (ss2((adresscounter + 0)))
                            ss2_block((datenoffset + snr + 1)) = (ss2((adresscounter + 1)))
                            ss2_block((datenoffset + snr + 2)) = (ss2((adresscounter + 2)))
                            snr = snr + 3
                            adresscounter = adresscounter + 4
                        End While
                    End If

                    If block_nr >= 2 Then
                        adresscounter = (((block_nr - 2) * 128) + 1)
                        snr = 0
                        While snr <> 96
                            ss1_block((datenoffset + snr + 0)) = (ss1((adresscounter + 0)))
                            ss1_block((datenoffset + snr + 1)) = (ss1((adresscounter + 1)))
                            ss1_block((datenoffset + snr + 2)) = (ss1((adresscounter + 2)))
                            snr = snr + 3
                            adresscounter = adresscounter + 4
                        End While
                    End If

                    ss2_block(0) = mppt_adress            'MPPTstartadresse
                    ss2_block(1) = &H7A
                    ss2_block(2) = &H3
                    ss1_block(0) = mppt_adress            'MPPTstartadresse
                    ss1_block(1) = &H7A
                    ss1_block(2) = &H3

                    ' Page 0 goes to address 128, page 1 to 192, and a page n of 2 or more to 1024
                    ' + (n - 2) * 64. Page 50 thus goes to 1024 + 48 * 64 = 4096 (&H1000), giving
                    ' position 3 = 0 and position 4 = 16.
                    If (block_nr = 0) Then adresswert = 128
                    If (block_nr = 1) Then adresswert = 192
                    If (block_nr >= 2) Then adresswert = 1024 + ((block_nr - 2) * 64)

                    cmd_bootload(0) = &HA3
                    sendebuffer(0) = 104
                    sendebuffer(1) = 0
                    copycounter = 0

                    If block_nr = 0 Or block_nr = 1 Then
                        dez_hex_byte_wandler((adresswert), ss2_block(4), ss2_block(3))
                        sendebuffer(5) = 0
                        CRC16(ss2_block, 102, ss2_block(102), ss2_block(103))
                        While copycounter <> 104
                            sendebuffer(copycounter + 2) = ss2_block(copycounter)
                            copycounter = copycounter + 1
                        End While
                    End If

                    If block_nr >= 2 Then
                        dez_hex_byte_wandler((adresswert), ss1_block(4), ss1_block(3))
                        sendebuffer(5) = 0
                        CRC16(ss1_block, 102, ss1_block(102), ss1_block(103))
                        While copycounter <> 104
                            sendebuffer(copycounter + 2) = ss1_block(copycounter)
                            copycounter = copycounter + 1
                        End While
                    End If

                    ' A transport failure jumps to reset_senden, so the reset and &HA4 steps are
                    ' still attempted.
                    If Port <> "USB" Then
                        If Message_function(interface_communication_mcu_comport(cmd_bootload, 1, r1, True, ackmsg, 0, False), number) <> 0 Then
                            ' As in MPPT_Bootloading, returnvalue is set to 3 here, so after a
                            ' transport failure the result stays 3 whatever the reset and &HA4
                            ' replies are.
                            returnvalue = 3
                            GoTo reset_senden
                        End If
                    End If

                    If Port <> "USB" Then
                        If Message_function(interface_communication_mcu_comport(sendebuffer, 106, r1, False, ackmsg, 6, False), number) <> 0 Then
                            returnvalue = 3
                            GoTo reset_senden
                        End If
                    End If

                    If Port = "USB" Then
                        If Message_function(interface_communication_mcu(cmd_bootload, 1, r1, True, ackmsg, 0), number) <> 0 Then
                            returnvalue = 3
                            GoTo reset_senden
                        End If
                    End If

                    If Port = "USB" Then
                        If Message_function(interface_communication_mcu(sendebuffer, 106, r1, False, ackmsg, 6), number) <> 0 Then
                            returnvalue = 3
                            GoTo reset_senden
                        End If
                    End If

                    ' A wrong page reply sets 3, calls Message_function with 4, and jumps to ende,
                    ' skipping the reset.
                    If (ackmsg(0) <> mppt_adress Or ackmsg(1) <> &H7A Or ackmsg(2) <> &H3 Or ackmsg(3) <> 1) Then
                        returnvalue = 3
                        Message_function(4, number)
                        GoTo ende
                    End If
                    System.Diagnostics.Debug.WriteLine(" ")
                    System.Diagnostics.Debug.WriteLine("MPPT Bootblock " & block_nr & " übertragen")
                    System.Diagnostics.Debug.WriteLine(" ")

                    block_nr = block_nr + 1
                    ' The progress text is the "Found MPPT" snapshot followed by the one-based
                    ' page count.
                    bootload_status_text = bootload_statusinfo & "Block " & block_nr & " successfully" & vbLf
                End While

                System.Diagnostics.Debug.WriteLine(" ")
                System.Diagnostics.Debug.WriteLine("MPPT  Bootblöcke übertragung fertig ")
                System.Diagnostics.Debug.WriteLine(" ")

                'Reset Daten senden
reset_senden:
                ' Reached after page 109 or after a transport failure. The reset body is the
                ' address, 122 and 8, with a CRC in elements 3 and 4.
                reset_bytes(0) = mppt_adress
                reset_bytes(1) = &H7A
                reset_bytes(2) = &H8

                CRC16(reset_bytes, 3, reset_bytes(3), reset_bytes(4))

                cmd_bootload(0) = &HA3

                cmd_msg1(0) = &H5
                cmd_msg1(1) = &H0            'framecount low
                cmd_msg1(2) = reset_bytes(0)
                cmd_msg1(3) = reset_bytes(1)
                cmd_msg1(4) = reset_bytes(2)
                cmd_msg1(5) = reset_bytes(3)
                cmd_msg1(6) = reset_bytes(4)

                ' The reset exchanges are not tested for transport errors. Unless a new reply is
                ' written, ackmsg still holds the last page's reply, whose byte 2 = 3 fails the
                ' test for 8.
                If Port <> "USB" Then
                    Message_function(interface_communication_mcu_comport(cmd_bootload, 1, r1, True, ackmsg, 0, False), number)
                End If

                If Port <> "USB" Then
                    Message_function(interface_communication_mcu_comport(cmd_msg1, 7, r1, False, ackmsg, 6, False), number)
                End If

                If Port = "USB" Then
                    Message_function(interface_communication_mcu(cmd_bootload, 1, r1, True, ackmsg, 0), number)
                End If

                If Port = "USB" Then
                    Message_function(interface_communication_mcu(cmd_msg1, 7, r1, False, ackmsg, 6), number)
                End If

                ' The reset is accepted only as mppt_adress, 122, 8, 1. Otherwise 3 is set and the
                ' &HA4 step is skipped.
                If (ackmsg(0) <> mppt_adress Or ackmsg(1) <> &H7A Or ackmsg(2) <> &H8 Or ackmsg(3) <> 1) Then
                    returnvalue = 3
                Else
                    'Startbyte senden for mppt
                    cmd_msg1(0) = &HA4

                    ' Sends the single &HA4 byte and expects its echo in r1(0).
                    If Port <> "USB" Then
                        Message_function(interface_communication_mcu_comport(cmd_msg1, 1, r1, True, ackmsg, 0, False), number)
                    End If

                    If Port = "USB" Then
                        Message_function(interface_communication_mcu(cmd_msg1, 1, r1, True, ackmsg, 0), number)
                    End If

                    ' Resends the byte while r1(0) is not &HA4, for up to three sends in all.
                    If Port <> "USB" Then
                        If (r1(0) <> &HA4) Then                                'es kann vorkommen das 2 mal der echo genommen wird
                            Message_function(interface_communication_mcu_comport(cmd_msg1, 1, r1, True, ackmsg, 0, False), number)
                        End If
                    End If

                    If Port = "USB" Then
                        If (r1(0) <> &HA4) Then
                            Message_function(interface_communication_mcu(cmd_msg1, 1, r1, True, ackmsg, 0), number)
                        End If
                    End If

                    If Port <> "USB" Then
                        If (r1(0) <> &HA4) Then
                            Message_function(interface_communication_mcu_comport(cmd_msg1, 1, r1, True, ackmsg, 0, False), number)
                        End If
                    End If

                    If Port = "USB" Then
                        If (r1(0) <> &HA4) Then
                            Message_function(interface_communication_mcu(cmd_msg1, 1, r1, True, ackmsg, 0), number)
                        End If
                    End If

                    ' If there is still no echo, the result is 3.
                    If (r1(0) <> &HA4) Then
                        returnvalue = 3
                    End If
                    System.Diagnostics.Debug.WriteLine("bootloader_command_bytes(0):  " & cmd_msg1(0))
                    System.Diagnostics.Debug.WriteLine("Letzes ECHO MPPT Programming:  " & r1(0))
                    System.Diagnostics.Debug.WriteLine(" ")
                End If
            End If
        End If
ende:
        'comport schliessen
        If Port <> "USB" Then
            interface_close_comport(handlenumber)
        End If
        ' Restores the two waiting values saved at entry.
        antwortwartezeit_vorgabe = lastantworttime_comport
        antwortwartezeit_vorgabe_USB = lastantworttime_USB2
        ' Appends the result line to whatever bootload_status_text holds, here the last progress
        ' text, rather than replacing it. These texts use the numeric address, not a name.
        If returnvalue = 0 Then
            bootload_status_text = bootload_status_text & "BOOTLOADING MPPT" & mppt_adress & " SUCCESSFULLY" & vbLf
        End If
        If returnvalue <> 0 Then
            bootload_status_text = bootload_status_text & "BOOTLOADING MPPT" & mppt_adress & " FAILED" & vbLf
        End If

        ' This method sets bootload_status_of_all_text only at this point.
        If returnvalue = 0 Then
            bootload_status_of_all_text = "BOOTLOADING MPPT" & mppt_adress & " SUCCESSFULLY"
        End If
        If returnvalue <> 0 Then
            bootload_status_of_all_text = "BOOTLOADING MPPT" & mppt_adress & " FAILED"
        End If
        MPPT_Bootloading_old = returnvalue
    End Function

End Module
