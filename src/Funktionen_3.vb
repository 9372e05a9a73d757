''' <summary>
''' Builds single-command frames for a serial link to a controller and converts bus device addresses
''' between a per-slot structure and a flat byte list. Send_Commands_MCU writes an opcode, plus a
''' fixed payload for some commands, into the caller's buffer and reports how many bytes to send and
''' how many to read back; the transfer itself is done by the caller. Each device address is a type
''' base plus a slot index 0..15: MPPT from 16, MPS load from 32, MCS from 48 and MPS charger from
''' 64. Adress_assignment turns the structure into a list and a count, while the three separation
''' functions go the other way, each filling a different set of outputs. Nothing is kept at module
''' level, so every result flows through ByRef arguments and the caller's arrays.
''' </summary>
Module Funktionen_3
#Region "Befehle für den Datenversand über serielle Schnittstelle"
    ''' <summary>
    ''' Maps a command name to its opcode in output_byte(0) and sets how many bytes go out and how
    ''' many come back. Results return only through the ByRef arguments; the function result itself
    ''' is never set. The name must match exactly, including case and spacing. An unknown name
    ''' leaves the buffer and both counts as the caller passed them.
    ''' </summary>
    Public Function Send_Commands_MCU(ByVal Sendebefehl As String, ByRef output_byte() As Byte, ByRef number_bytes_receiving As Integer, ByRef number_bytes_sending As Integer)
        ' Each block is a separate If rather than ElseIf. The names are all distinct, so at most
        ' one block runs per call.
        If Sendebefehl = "NUMBER OF DEVICES ON THE BUS" Then
            ' This frame is byte for byte the same as the one for DEVICE ADRESS BLINKING at the
            ' end: opcode &HD, one byte out and one byte back. The two names therefore put
            ' identical bytes on the wire.
            number_bytes_sending = 1
            number_bytes_receiving = 1
            output_byte(0) = &HD                                         ' 1 byte was sending
        End If
        If Sendebefehl = "ADRESSES OF ALL DEVICES" Then
            ' Only output_byte(0) is written for this name, as for every one-byte command, so one
            ' buffer element is enough. This is the only name with a six-byte read length.
            number_bytes_sending = 1
            number_bytes_receiving = 6
            ' A six-byte reply is expected for this single-byte request.
            output_byte(0) = &H1
        End If
        If Sendebefehl = "DATE TIME SETTING" Then
            ' Six bytes are sent but only the opcode is written here. Bytes 1 to 5 go out as they
            ' already stand in the buffer.
            number_bytes_sending = 6
            number_bytes_receiving = 0
            ' For this name the buffer needs at least six elements, and the function never checks
            ' the length. A buffer holding {x, a, b, c, d, e} before the call goes out as &H2, a,
            ' b, c, d, e.
            output_byte(0) = &H2
        End If
        ' The name must include the parentheses, the word usw. and the space before the closing
        ' parenthesis. "SEND ALL (CALIB usw.)" without that space matches nothing and leaves the
        ' buffer and both counts unchanged.
        If Sendebefehl = "SEND ALL (CALIB usw. )" Then
            number_bytes_sending = 1
            number_bytes_receiving = 0
            output_byte(0) = &H3
        End If
        ' Long-time logging uses opcode &H4 and short-time logging uses &H6. No name in this
        ' function produces opcode &H5.
        If Sendebefehl = "DATALOGGER LONG TIME" Then
            number_bytes_sending = 1
            number_bytes_receiving = 0
            output_byte(0) = &H4
        End If
        If Sendebefehl = "DATALOGGER SHORT TIME" Then
            ' The four trailing zeros are written explicitly, so a reused buffer does not send
            ' leftover bytes from an earlier, longer command.
            number_bytes_sending = 5
            number_bytes_receiving = 0
            ' This name writes indexes 0 to 4, so the buffer must have at least five elements.
            output_byte(0) = &H6
            output_byte(1) = &H0
            output_byte(2) = &H0
            output_byte(3) = &H0
            output_byte(4) = &H0
        End If
        If Sendebefehl = "STATUS VALUES" Then
            number_bytes_sending = 1             '1 byte was sending!!
            ' The reply is 93 bytes, the largest read length set in this function.
            number_bytes_receiving = 93
            ' The read lengths set in this function are 0, 1, 6 and 93. Only this name and
            ' ADRESSES OF ALL DEVICES expect more than one byte back.
            output_byte(0) = &H7
        End If

        If Sendebefehl = "SET MCU SETTINGS" Then
            ' output_byte must hold at least 58 elements, or the write to index 57 throws
            ' IndexOutOfRangeException. After opcode 8, the 57 payload bytes run 1 through 9 six
            ' times (54 bytes) and then 1, 2, 3.
            number_bytes_sending = 58
            ' A single reply byte comes back after the 58-byte write.
            number_bytes_receiving = 1
            ' The opcode in element 0 plus the 57 payload bytes after it make up the 58 bytes in
            ' number_bytes_sending.
            output_byte(0) = &H8
            output_byte(1) = &H1
            output_byte(2) = &H2
            output_byte(3) = &H3
            output_byte(4) = &H4
            output_byte(5) = &H5
            output_byte(6) = &H6
            output_byte(7) = &H7
            output_byte(8) = &H8
            output_byte(9) = &H9
            ' Each run of nine fills indexes 9k+1 to 9k+9 for k = 0..5. The second run therefore
            ' begins here at index 10, and the sixth run ends at index 54.
            output_byte(10) = &H1
            output_byte(11) = &H2
            output_byte(12) = &H3
            output_byte(13) = &H4
            output_byte(14) = &H5
            output_byte(15) = &H6
            output_byte(16) = &H7
            output_byte(17) = &H8
            output_byte(18) = &H9
            output_byte(19) = &H1
            output_byte(20) = &H2
            output_byte(21) = &H3
            output_byte(22) = &H4
            output_byte(23) = &H5
            output_byte(24) = &H6
            output_byte(25) = &H7
            output_byte(26) = &H8
            output_byte(27) = &H9
            output_byte(28) = &H1
            output_byte(29) = &H2
            output_byte(30) = &H3
            output_byte(31) = &H4
            output_byte(32) = &H5
            output_byte(33) = &H6
            output_byte(34) = &H7
            output_byte(35) = &H8
            output_byte(36) = &H9
            output_byte(37) = &H1
            output_byte(38) = &H2
            output_byte(39) = &H3
            output_byte(40) = &H4
            output_byte(41) = &H5
            output_byte(42) = &H6
            output_byte(43) = &H7
            output_byte(44) = &H8
            output_byte(45) = &H9
            output_byte(46) = &H1
            output_byte(47) = &H2
            output_byte(48) = &H3
            output_byte(49) = &H4
            output_byte(50) = &H5
            output_byte(51) = &H6
            output_byte(52) = &H7
            output_byte(53) = &H8
            output_byte(54) = &H9
            ' Index 55 = 9 × 6 + 1 starts a seventh run, which stops after the three values 1, 2
            ' and 3 at index 57.
            output_byte(55) = &H1
            output_byte(56) = &H2
            output_byte(57) = &H3
        End If
        ' The two ACTUAL DATA names differ only in opcode, &H9 versus &HA (10). Both send one byte
        ' and set the read length to 0.
        If Sendebefehl = "ACTUAL DATA MPPT ADRESS" Then
            number_bytes_sending = 1
            number_bytes_receiving = 0
            output_byte(0) = &H9
        End If
        If Sendebefehl = "ACTUAL DATA MPS ADRESS" Then
            number_bytes_sending = 1
            number_bytes_receiving = 0
            output_byte(0) = &HA
        End If
        If Sendebefehl = "CLEAR DATALOGGER SHORT TIME" Then
            number_bytes_sending = 1
            ' Both clear commands expect a one-byte reply.
            number_bytes_receiving = 1
            output_byte(0) = &HB
        End If
        ' &HC is 12, one above the short-time clear opcode &HB. Both clear commands send only the
        ' opcode.
        If Sendebefehl = "CLEAR DATALOGGER LONG TIME" Then
            number_bytes_sending = 1
            number_bytes_receiving = 1
            output_byte(0) = &HC
        End If
        ' &HD is 13. Across all names the opcodes run from &H1 to &HD, with &H5 unused and &HD
        ' used twice.
        If Sendebefehl = "DEVICE ADRESS BLINKING" Then
            number_bytes_sending = 1
            number_bytes_receiving = 1
            output_byte(0) = &HD
        End If
    End Function
#End Region

#Region "Zuweisung der Geräteadressen in Byte"
    ''' <summary>
    ''' Counts the devices marked present in bus_adresses and writes their bus addresses into
    ''' adressbyte. A slot counts as present only when its field equals its own index, for example
    ''' adress_mppt_03 = 3. Any other value, such as the 999 set by Adress_seperatation_3, means
    ''' absent. The count goes to number_of_devices(0).
    ''' </summary>
    Public Function Adress_assignment(ByVal bus_adresses As Brivinor.Variablen_Strukturen.DEVICE_ADRESSES, ByRef adressbyte() As Byte, ByRef number_of_devices() As Byte)
        'Gathering the Adresses
        Dim iter2 As Integer
        ' There are 64 slots at most (4 types of 16), so the count always fits in the Byte it is
        ' converted to below.
        Dim number_of_devices1 As Integer = 0

        ' A structure whose fields were never assigned reads 0, so the 00 slot of each type counts
        ' as present unless it was set to 999 beforehand.
        If bus_adresses.adress_mcs_00 = 0 Then
            ' MCS slots are counted first here, but the counting order has no effect; only the
            ' listing pass below decides the order of entries. The function result is never set,
            ' so it returns Nothing, and the real results are number_of_devices(0) and the entries
            ' in adressbyte.
            number_of_devices1 += 1
        End If
        ' A slot counts only on an exact match. adress_mcs_01 = 1 counts, while 17 or 999 do not,
        ' even though 17 is the MPPT address for slot 1.
        If bus_adresses.adress_mcs_01 = 1 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_02 = 2 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_03 = 3 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_04 = 4 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_05 = 5 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_06 = 6 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_07 = 7 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_08 = 8 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_09 = 9 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_10 = 10 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_11 = 11 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_12 = 12 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_13 = 13 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_14 = 14 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mcs_15 = 15 Then
            number_of_devices1 += 1
        End If
        ' MPPT slots are counted next. adress_mppt_00 = 0 counts in the same way as adress_mcs_00
        ' = 0, so two zero-valued fields add two devices.
        If bus_adresses.adress_mppt_00 = 0 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_01 = 1 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_02 = 2 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_03 = 3 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_04 = 4 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_05 = 5 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_06 = 6 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_07 = 7 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_08 = 8 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_09 = 9 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_10 = 10 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_11 = 11 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_12 = 12 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_13 = 13 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_14 = 14 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mppt_15 = 15 Then
            number_of_devices1 += 1
        End If
        ' Charger slots are counted third, before loads, whereas in the listing pass chargers come
        ' last.
        If bus_adresses.adress_mps_charger_00 = 0 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_01 = 1 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_02 = 2 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_03 = 3 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_04 = 4 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_05 = 5 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_06 = 6 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_07 = 7 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_08 = 8 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_09 = 9 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_10 = 10 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_11 = 11 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_12 = 12 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_13 = 13 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_14 = 14 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_charger_15 = 15 Then
            number_of_devices1 += 1
        End If
        ' Load slots finish the count. A slot that was set twice, from a list with a repeated
        ' address, still holds its index only once, so it counts once here.
        If bus_adresses.adress_mps_load_00 = 0 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_01 = 1 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_02 = 2 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_03 = 3 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_04 = 4 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_05 = 5 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_06 = 6 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_07 = 7 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_08 = 8 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_09 = 9 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_10 = 10 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_11 = 11 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_12 = 12 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_13 = 13 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_14 = 14 Then
            number_of_devices1 += 1
        End If
        If bus_adresses.adress_mps_load_15 = 15 Then
            number_of_devices1 += 1
        End If

        ' Only element 0 of number_of_devices is written, so the array needs one element and any
        ' others keep their values. tempsensor is neither counted nor listed, so address 5 never
        ' appears in adressbyte.
        number_of_devices(0) = CByte(number_of_devices1)

        ' Bus address = type base + slot index. The bases are MPPT 16, MPS load 32, MCS 48 and MPS
        ' charger 64; adress_mcs_05 = 5 gives 48 + 5 = 53. The conditions here must stay identical
        ' to the counting pass above, or number_of_devices(0) no longer matches the number of
        ' entries written.
        If bus_adresses.adress_mppt_00 = 0 Then
            ' iter2 starts at 0 as the Integer default. adressbyte needs room for every device
            ' counted above, up to 64 entries. Entries are written in the order MPPT, MCS, load,
            ' charger, which is not ascending address order.
            adressbyte(iter2) = 16
            ' After each write, iter2 equals the number of entries written so far, so it is always
            ' the index of the next free element.
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_01 = 1 Then
            ' 17 = 16 + 1 for slot 01. Every MPPT block follows the same rule of base 16 plus slot
            ' index.
            adressbyte(iter2) = 17
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_02 = 2 Then
            adressbyte(iter2) = 18
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_03 = 3 Then
            adressbyte(iter2) = 19
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_04 = 4 Then
            adressbyte(iter2) = 20
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_05 = 5 Then
            adressbyte(iter2) = 21
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_06 = 6 Then
            adressbyte(iter2) = 22
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_07 = 7 Then
            adressbyte(iter2) = 23
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_08 = 8 Then
            adressbyte(iter2) = 24
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_09 = 9 Then
            adressbyte(iter2) = 25
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_10 = 10 Then
            adressbyte(iter2) = 26
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_11 = 11 Then
            adressbyte(iter2) = 27
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_12 = 12 Then
            adressbyte(iter2) = 28
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_13 = 13 Then
            adressbyte(iter2) = 29
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_14 = 14 Then
            adressbyte(iter2) = 30
            iter2 += 1
        End If
        If bus_adresses.adress_mppt_15 = 15 Then
            ' 31 = 16 + 15 is the last MPPT address. iter2 now equals the number of MPPT devices,
            ' so the first MCS entry lands directly after them.
            adressbyte(iter2) = 31
            iter2 += 1

        End If
        '-------------------------------------------------------------------------------
        If bus_adresses.adress_mcs_00 = 0 Then
            ' 48 + 0 = 48. The MCS block reads the same fields that were counted first above, so
            ' its conditions and those of the count must be edited together.
            adressbyte(iter2) = 48

            iter2 += 1
        End If
        If bus_adresses.adress_mcs_01 = 1 Then
            adressbyte(iter2) = 49
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_02 = 2 Then
            adressbyte(iter2) = 50
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_03 = 3 Then
            adressbyte(iter2) = 51
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_04 = 4 Then
            adressbyte(iter2) = 52
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_05 = 5 Then
            adressbyte(iter2) = 53
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_06 = 6 Then
            adressbyte(iter2) = 54
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_07 = 7 Then
            adressbyte(iter2) = 55
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_08 = 8 Then
            adressbyte(iter2) = 56
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_09 = 9 Then
            adressbyte(iter2) = 57
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_10 = 10 Then
            adressbyte(iter2) = 58
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_11 = 11 Then
            adressbyte(iter2) = 59
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_12 = 12 Then
            adressbyte(iter2) = 60
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_13 = 13 Then
            adressbyte(iter2) = 61
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_14 = 14 Then
            adressbyte(iter2) = 62
            iter2 += 1
        End If
        If bus_adresses.adress_mcs_15 = 15 Then
            ' 63 = 48 + 15 closes the MCS block.
            adressbyte(iter2) = 63
            iter2 += 1
        End If
        '----------------------------------------------------------------------------
        If bus_adresses.adress_mps_load_00 = 0 Then
            ' Loads are listed third even though their addresses 32..47 lie below the MCS range.
            ' With one MPPT at slot 00, one MCS at slot 00, one load at slot 00 and all other
            ' slots at 999, adressbyte starts 16, 48, 32 and the count is 3.
            adressbyte(iter2) = 32
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_01 = 1 Then
            adressbyte(iter2) = 33
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_02 = 2 Then
            adressbyte(iter2) = 34
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_03 = 3 Then
            adressbyte(iter2) = 35
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_04 = 4 Then
            adressbyte(iter2) = 36
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_05 = 5 Then
            adressbyte(iter2) = 37
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_06 = 6 Then
            adressbyte(iter2) = 38
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_07 = 7 Then
            adressbyte(iter2) = 39
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_08 = 8 Then
            adressbyte(iter2) = 40
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_09 = 9 Then
            adressbyte(iter2) = 41
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_10 = 10 Then
            adressbyte(iter2) = 42
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_11 = 11 Then
            adressbyte(iter2) = 43
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_12 = 12 Then
            adressbyte(iter2) = 44
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_13 = 13 Then
            adressbyte(iter2) = 45
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_14 = 14 Then
            adressbyte(iter2) = 46
            iter2 += 1
        End If
        If bus_adresses.adress_mps_load_15 = 15 Then
            ' 47 = 32 + 15 is the last load address.
            adressbyte(iter2) = 47
            iter2 += 1
        End If
        '----------------------------------------------------------
        If bus_adresses.adress_mps_charger_00 = 0 Then
            ' Chargers use 64..79 and are listed last. With all 64 slots present, the last charger
            ' entry sits at index 63.
            adressbyte(iter2) = 64
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_01 = 1 Then
            adressbyte(iter2) = 65
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_02 = 2 Then
            adressbyte(iter2) = 66
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_03 = 3 Then
            adressbyte(iter2) = 67
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_04 = 4 Then
            adressbyte(iter2) = 68
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_05 = 5 Then
            adressbyte(iter2) = 69
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_06 = 6 Then
            adressbyte(iter2) = 70
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_07 = 7 Then
            adressbyte(iter2) = 71
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_08 = 8 Then
            adressbyte(iter2) = 72
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_09 = 9 Then
            adressbyte(iter2) = 73
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_10 = 10 Then
            adressbyte(iter2) = 74
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_11 = 11 Then
            adressbyte(iter2) = 75
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_12 = 12 Then
            adressbyte(iter2) = 76
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_13 = 13 Then
            adressbyte(iter2) = 77
            iter2 += 1
        End If
        If bus_adresses.adress_mps_charger_14 = 14 Then
            adressbyte(iter2) = 78
            iter2 += 1
        End If
        ' No 0 is written after the last entry. The separation functions stop at the first 0, so
        ' the element after the last entry must already be 0. Example: with only adress_mppt_02 =
        ' 2 and adress_mcs_00 = 0 set, the count is 2 and adressbyte starts 18, 48.
        If bus_adresses.adress_mps_charger_15 = 15 Then
            adressbyte(iter2) = 79
            iter2 += 1
        End If


    End Function
#End Region

#Region "Geräteadressen in Typen unterteilen"
    ''' <summary>
    ''' Reverse of Adress_assignment. Splits a 0-terminated address list by type range and marks
    ''' each slot found in bus_adresses with its index. Each output array keeps its count in element
    ''' 0 and the addresses from element 1 on. For 16 distinct addresses of one type, an array needs
    ''' at least 17 elements; a repeated address is listed again and takes another place. Example:
    ''' {18, 48, 33, 0} gives mppt {1, 18}, mcs {1, 48}, load {1, 33}, charger count 0, and sets
    ''' adress_mppt_02 = 2, adress_mcs_00 = 0 and adress_mps_load_01 = 1.
    ''' </summary>
    Public Function Adress_seperatation_3(ByVal adressbyte() As Byte, ByRef mppt_adresses() As Integer, ByRef mps_charger_adresses() As Integer, ByRef mps_load_adresses() As Integer, ByRef mcs_adresses() As Integer, ByRef bus_adresses As Brivinor.Variablen_Strukturen.DEVICE_ADRESSES)
        ' iter walks adressbyte from element 0 and is the only index into the input list. The
        ' function result is never set, so all output goes through the ByRef arguments.
        Dim iter As Integer = 0
        ' These are the per-type counters: iter2 for MPPT, iter3 for MCS, iter4 for charger and
        ' iter5 for load. Each is the current count of its type, and the count plus one is the
        ' next free index in its array.
        Dim iter2, iter3, iter4, iter5 As Integer
        iter4 = 0
        iter3 = 0
        iter5 = 0
        iter2 = 0
        ' Counts start at 0 so a type with no addresses reports none.
        mps_charger_adresses(0) = 0
        mps_load_adresses(0) = 0
        ' These four writes need every output array to have at least one element, even when the
        ' list is empty.
        mppt_adresses(0) = 0
        mcs_adresses(0) = 0
        ' 999 marks a slot as absent because it never equals a slot index 0..15, so
        ' Adress_assignment skips it. Every field is reset before the scan, so a device missing
        ' from this list does not stay marked from an earlier call.
        bus_adresses.tempsensor = 999
        bus_adresses.adress_mppt_00 = 999
        bus_adresses.adress_mppt_01 = 999
        bus_adresses.adress_mppt_02 = 999
        bus_adresses.adress_mppt_03 = 999
        bus_adresses.adress_mppt_04 = 999
        bus_adresses.adress_mppt_05 = 999
        bus_adresses.adress_mppt_06 = 999
        bus_adresses.adress_mppt_07 = 999
        bus_adresses.adress_mppt_08 = 999
        bus_adresses.adress_mppt_09 = 999
        bus_adresses.adress_mppt_10 = 999
        bus_adresses.adress_mppt_11 = 999
        bus_adresses.adress_mppt_12 = 999
        bus_adresses.adress_mppt_13 = 999
        bus_adresses.adress_mppt_14 = 999
        bus_adresses.adress_mppt_15 = 999
        ' Charger, load and MCS slots are reset in the same way as the MPPT slots. The reset order
        ' has no effect, since all resets finish before the scan reads anything.
        bus_adresses.adress_mps_charger_00 = 999
        bus_adresses.adress_mps_charger_01 = 999
        bus_adresses.adress_mps_charger_02 = 999
        bus_adresses.adress_mps_charger_03 = 999
        bus_adresses.adress_mps_charger_04 = 999
        bus_adresses.adress_mps_charger_05 = 999
        bus_adresses.adress_mps_charger_06 = 999
        bus_adresses.adress_mps_charger_07 = 999
        bus_adresses.adress_mps_charger_08 = 999
        bus_adresses.adress_mps_charger_09 = 999
        bus_adresses.adress_mps_charger_10 = 999
        bus_adresses.adress_mps_charger_11 = 999
        bus_adresses.adress_mps_charger_12 = 999
        bus_adresses.adress_mps_charger_13 = 999
        bus_adresses.adress_mps_charger_14 = 999
        bus_adresses.adress_mps_charger_15 = 999
        bus_adresses.adress_mps_load_00 = 999
        bus_adresses.adress_mps_load_01 = 999
        bus_adresses.adress_mps_load_02 = 999
        bus_adresses.adress_mps_load_03 = 999
        bus_adresses.adress_mps_load_04 = 999
        bus_adresses.adress_mps_load_05 = 999
        bus_adresses.adress_mps_load_06 = 999
        bus_adresses.adress_mps_load_07 = 999
        bus_adresses.adress_mps_load_08 = 999
        bus_adresses.adress_mps_load_09 = 999
        bus_adresses.adress_mps_load_10 = 999
        bus_adresses.adress_mps_load_11 = 999
        bus_adresses.adress_mps_load_12 = 999
        bus_adresses.adress_mps_load_13 = 999
        bus_adresses.adress_mps_load_14 = 999
        bus_adresses.adress_mps_load_15 = 999
        ' After this reset, all 64 slot fields and tempsensor hold 999. At return, each slot holds
        ' either 999 or its own index, and tempsensor holds 999 or 5.
        bus_adresses.adress_mcs_00 = 999
        bus_adresses.adress_mcs_01 = 999
        bus_adresses.adress_mcs_02 = 999
        bus_adresses.adress_mcs_03 = 999
        bus_adresses.adress_mcs_04 = 999
        bus_adresses.adress_mcs_05 = 999
        bus_adresses.adress_mcs_06 = 999
        bus_adresses.adress_mcs_07 = 999
        bus_adresses.adress_mcs_08 = 999
        bus_adresses.adress_mcs_09 = 999
        bus_adresses.adress_mcs_10 = 999
        bus_adresses.adress_mcs_11 = 999
        bus_adresses.adress_mcs_12 = 999
        bus_adresses.adress_mcs_13 = 999
        bus_adresses.adress_mcs_14 = 999
        bus_adresses.adress_mcs_15 = 999

        ' The scan ends at the first 0 byte or after 1000 entries. Or evaluates both operands, so
        ' adressbyte(iter) is read even when iter is 1000. The array must therefore hold a 0
        ' before its end or have more than 1000 elements.
        Do Until adressbyte(iter) = 0 Or iter = 1000
            ' Address 5 only sets tempsensor and is not added to any list. Values 1 to 4, 6 to 15
            ' and above 79 match no branch and are skipped.
            If adressbyte(iter) = 5 Then
                ' Several 5 entries have the same effect as one, since tempsensor is only ever set
                ' to 5 here.
                bus_adresses.tempsensor = 5
            End If
            ' MPPT range 16..31. The slot field gets address - 16, so 18 sets adress_mppt_02 to 2.
            If adressbyte(iter) >= 16 And adressbyte(iter) <= 31 Then

                If adressbyte(iter) = 16 Then
                    ' The range test above limits the value to 16..31, so exactly one of these
                    ' sixteen checks matches.
                    bus_adresses.adress_mppt_00 = 0
                End If
                If adressbyte(iter) = 17 Then
                    bus_adresses.adress_mppt_01 = 1
                End If
                If adressbyte(iter) = 18 Then
                    bus_adresses.adress_mppt_02 = 2
                End If
                If adressbyte(iter) = 19 Then
                    bus_adresses.adress_mppt_03 = 3
                End If
                If adressbyte(iter) = 20 Then
                    bus_adresses.adress_mppt_04 = 4
                End If
                If adressbyte(iter) = 21 Then
                    bus_adresses.adress_mppt_05 = 5
                End If
                If adressbyte(iter) = 22 Then
                    bus_adresses.adress_mppt_06 = 6
                End If
                If adressbyte(iter) = 23 Then
                    bus_adresses.adress_mppt_07 = 7
                End If
                If adressbyte(iter) = 24 Then
                    bus_adresses.adress_mppt_08 = 8
                End If
                If adressbyte(iter) = 25 Then
                    bus_adresses.adress_mppt_09 = 9
                End If
                If adressbyte(iter) = 26 Then
                    bus_adresses.adress_mppt_10 = 10
                End If
                If adressbyte(iter) = 27 Then
                    bus_adresses.adress_mppt_11 = 11
                End If
                If adressbyte(iter) = 28 Then
                    bus_adresses.adress_mppt_12 = 12
                End If
                If adressbyte(iter) = 29 Then
                    bus_adresses.adress_mppt_13 = 13
                End If
                If adressbyte(iter) = 30 Then
                    bus_adresses.adress_mppt_14 = 14
                End If
                If adressbyte(iter) = 31 Then
                    bus_adresses.adress_mppt_15 = 15
                End If
                ' Appends at iter2 + 1 and then rewrites the count in element 0. With {18, 20, 0}
                ' the array becomes {2, 18, 20}.
                mppt_adresses(iter2 + 1) = adressbyte(iter)
                ' Element 0 is rewritten on each append instead of once after the loop. The final
                ' value is the same either way: the number of MPPT entries seen.
                mppt_adresses(0) = iter2 + 1
                iter2 += 1
            End If
            ' MPS load range 32..47. The slot field gets address - 32.
            If adressbyte(iter) >= 32 And adressbyte(iter) <= 47 Then

                ' The slot field gets address - 32, so 32 sets adress_mps_load_00 to 0, and
                ' Adress_assignment then counts that slot as a present load.
                If adressbyte(iter) = 32 Then
                    bus_adresses.adress_mps_load_00 = 0
                End If
                If adressbyte(iter) = 33 Then
                    bus_adresses.adress_mps_load_01 = 1
                End If
                If adressbyte(iter) = 34 Then
                    bus_adresses.adress_mps_load_02 = 2
                End If
                If adressbyte(iter) = 35 Then
                    bus_adresses.adress_mps_load_03 = 3
                End If
                If adressbyte(iter) = 36 Then
                    bus_adresses.adress_mps_load_04 = 4
                End If
                If adressbyte(iter) = 37 Then
                    bus_adresses.adress_mps_load_05 = 5
                End If
                If adressbyte(iter) = 38 Then
                    bus_adresses.adress_mps_load_06 = 6
                End If
                If adressbyte(iter) = 39 Then
                    bus_adresses.adress_mps_load_07 = 7
                End If
                If adressbyte(iter) = 40 Then
                    bus_adresses.adress_mps_load_08 = 8
                End If
                If adressbyte(iter) = 41 Then
                    bus_adresses.adress_mps_load_09 = 9
                End If
                If adressbyte(iter) = 42 Then
                    bus_adresses.adress_mps_load_10 = 10
                End If
                If adressbyte(iter) = 43 Then
                    bus_adresses.adress_mps_load_11 = 11
                End If
                If adressbyte(iter) = 44 Then
                    bus_adresses.adress_mps_load_12 = 12
                End If
                If adressbyte(iter) = 45 Then
                    bus_adresses.adress_mps_load_13 = 13
                End If
                If adressbyte(iter) = 46 Then
                    bus_adresses.adress_mps_load_14 = 14
                End If
                If adressbyte(iter) = 47 Then
                    bus_adresses.adress_mps_load_15 = 15
                End If
                ' This is the same append as for MPPT, driven by iter5. A repeated address is
                ' appended again: {33, 33, 0} gives {2, 33, 33}, while adress_mps_load_01 is
                ' simply set to 1 twice.
                mps_load_adresses(iter5 + 1) = adressbyte(iter)
                mps_load_adresses(0) = iter5 + 1

                iter5 += 1
            End If
            ' MCS range 48..63. The slot field gets address - 48.
            If adressbyte(iter) >= 48 And adressbyte(iter) <= 63 Then

                If adressbyte(iter) = 48 Then
                    ' As in the MPPT block, only one of these checks can match for a value in
                    ' 48..63.
                    bus_adresses.adress_mcs_00 = 0
                End If
                If adressbyte(iter) = 49 Then
                    bus_adresses.adress_mcs_01 = 1
                End If
                If adressbyte(iter) = 50 Then
                    bus_adresses.adress_mcs_02 = 2
                End If
                If adressbyte(iter) = 51 Then
                    bus_adresses.adress_mcs_03 = 3
                End If
                If adressbyte(iter) = 52 Then
                    bus_adresses.adress_mcs_04 = 4
                End If
                If adressbyte(iter) = 53 Then
                    bus_adresses.adress_mcs_05 = 5
                End If
                If adressbyte(iter) = 54 Then
                    bus_adresses.adress_mcs_06 = 6
                End If
                If adressbyte(iter) = 55 Then
                    bus_adresses.adress_mcs_07 = 7
                End If
                If adressbyte(iter) = 56 Then
                    bus_adresses.adress_mcs_08 = 8
                End If
                If adressbyte(iter) = 57 Then
                    bus_adresses.adress_mcs_09 = 9
                End If
                If adressbyte(iter) = 58 Then
                    bus_adresses.adress_mcs_10 = 10
                End If
                If adressbyte(iter) = 59 Then
                    bus_adresses.adress_mcs_11 = 11
                End If
                If adressbyte(iter) = 60 Then
                    bus_adresses.adress_mcs_12 = 12
                End If
                If adressbyte(iter) = 61 Then
                    bus_adresses.adress_mcs_13 = 13
                End If
                If adressbyte(iter) = 62 Then
                    bus_adresses.adress_mcs_14 = 14
                End If
                If adressbyte(iter) = 63 Then
                    bus_adresses.adress_mcs_15 = 15
                End If
                ' MCS entries use iter3. The list {48, 49, 0} gives mcs {2, 48, 49} and sets
                ' adress_mcs_00 = 0 and adress_mcs_01 = 1.
                mcs_adresses(iter3 + 1) = adressbyte(iter)
                mcs_adresses(0) = iter3 + 1

                iter3 += 1
            End If
            ' MPS charger range 64..79. The slot field gets address - 64.
            If adressbyte(iter) >= 64 And adressbyte(iter) <= 79 Then

                If adressbyte(iter) = 64 Then
                    ' 64 sets adress_mps_charger_00 to 0, and 79 sets adress_mps_charger_15 to 15.
                    bus_adresses.adress_mps_charger_00 = 0
                End If
                If adressbyte(iter) = 65 Then
                    bus_adresses.adress_mps_charger_01 = 1
                End If
                If adressbyte(iter) = 66 Then
                    bus_adresses.adress_mps_charger_02 = 2
                End If
                If adressbyte(iter) = 67 Then
                    bus_adresses.adress_mps_charger_03 = 3
                End If
                If adressbyte(iter) = 68 Then
                    bus_adresses.adress_mps_charger_04 = 4
                End If
                If adressbyte(iter) = 69 Then
                    bus_adresses.adress_mps_charger_05 = 5
                End If
                If adressbyte(iter) = 70 Then
                    bus_adresses.adress_mps_charger_06 = 6
                End If
                If adressbyte(iter) = 71 Then
                    bus_adresses.adress_mps_charger_07 = 7
                End If
                If adressbyte(iter) = 72 Then
                    bus_adresses.adress_mps_charger_08 = 8
                End If
                If adressbyte(iter) = 73 Then
                    bus_adresses.adress_mps_charger_09 = 9
                End If
                If adressbyte(iter) = 74 Then
                    bus_adresses.adress_mps_charger_10 = 10
                End If
                If adressbyte(iter) = 75 Then
                    bus_adresses.adress_mps_charger_11 = 11
                End If
                If adressbyte(iter) = 76 Then
                    bus_adresses.adress_mps_charger_12 = 12
                End If
                If adressbyte(iter) = 77 Then
                    bus_adresses.adress_mps_charger_13 = 13
                End If
                If adressbyte(iter) = 78 Then
                    bus_adresses.adress_mps_charger_14 = 14
                End If
                If adressbyte(iter) = 79 Then
                    bus_adresses.adress_mps_charger_15 = 15
                End If
                ' Charger entries use iter4. The ranges 16..31, 32..47, 48..63 and 64..79 do not
                ' overlap, so each entry is added to at most one array.
                mps_charger_adresses(iter4 + 1) = adressbyte(iter)
                mps_charger_adresses(0) = iter4 + 1

                iter4 += 1
            End If
            ' iter advances for every entry, including skipped ones. If element 0 is already 0,
            ' the loop body never runs: every count stays 0 and every slot and tempsensor stay
            ' 999.
            iter += 1
        Loop
    End Function
#End Region

    ''' <summary>
    ''' Splits the 0-terminated list into MPPT, MPS load and MPS charger arrays, with the count in
    ''' element 0 as Adress_seperatation_3 does. MCS addresses (48..63), address 5 and bus_adresses
    ''' are not handled here.
    ''' </summary>
    Public Function Adress_seperatation_2(ByVal adressbyte() As Byte, ByRef mppt_adresses() As Integer, ByRef mps_charger_adresses() As Integer, ByRef mps_load_adresses() As Integer)
        ' The function result is never set, so the only outputs are the three arrays. Unlike
        ' Adress_seperatation_3, no array has its count set to 0 before the scan.
        Dim iter As Integer = 0
        ' The counter roles differ from Adress_seperatation_3: here iter2 is MPPT, iter3 is
        ' charger and iter4 is load.
        Dim iter2, iter3, iter4 As Integer
        ' Element 0 of an output array is written only when an address of that type is found. For
        ' a type with none, element 0 keeps the caller's value.
        iter3 = 0
        iter4 = 0
        iter2 = 0
        ' There is no entry cap: the scan runs until a 0 byte, which must lie inside the array.
        Do Until adressbyte(iter) = 0
            ' The three range tests cover 16..79 except 48..63. MCS addresses, address 5 and any
            ' value outside 16..79 fall through all of them and are skipped.
            If adressbyte(iter) >= 16 And adressbyte(iter) <= 31 Then
                ' Same layout as in Adress_seperatation_3: the count is in element 0 and addresses
                ' start at element 1.
                mppt_adresses(iter2 + 1) = adressbyte(iter)
                iter2 = iter2 + 1
                ' Incrementing before writing the count gives the same count as
                ' Adress_seperatation_3: after {18, 20, 0}, mppt_adresses starts {2, 18, 20}.
                mppt_adresses(0) = iter2
            End If
            If adressbyte(iter) >= 32 And adressbyte(iter) <= 47 Then
                ' Load entries use iter4. The list {33, 50, 70, 0} puts 33 in the load array and
                ' 70 in the charger array, skips 50, and leaves mppt_adresses untouched.
                mps_load_adresses(iter4 + 1) = adressbyte(iter)
                iter4 += 1
                mps_load_adresses(0) = iter4
            End If
            If adressbyte(iter) >= 64 And adressbyte(iter) <= 79 Then
                ' Charger entries use iter3. A type with 16 distinct addresses needs 17 elements
                ' here too, since element 0 holds the count.
                mps_charger_adresses(iter3 + 1) = adressbyte(iter)
                iter3 += 1
                mps_charger_adresses(0) = iter3
            End If
            ' iter also advances past skipped entries, so an MCS address in the middle of the list
            ' does not stop the scan.
            iter += 1
        Loop
    End Function

    ''' <summary>
    ''' Counts come back in separate ByRef integers, and the arrays are filled from element 0 with
    ''' no count element. MPPT, load and charger slots are reset to 999 and then marked as found.
    ''' MCS slots and tempsensor are not touched and keep their incoming values, and MCS addresses
    ''' are not listed.
    ''' </summary>
    Public Function Adress_seperatation(ByVal adressbyte() As Byte, ByRef mppt_number As Integer, ByRef mppt_adresses() As Integer, ByRef mps_charger_number As Integer, ByRef mps_charger_adresses() As Integer, ByRef mps_load_number As Integer, ByRef mps_load_adresses() As Integer, ByRef bus_adresses As Brivinor.Variablen_Strukturen.DEVICE_ADRESSES)
        ' iter is the only index into adressbyte. The function result is never set, so all output
        ' goes through the ByRef arguments.
        Dim iter As Integer = 0
        ' Counts reset so a type with no addresses reports 0.
        mps_charger_number = 0
        mps_load_number = 0
        mppt_number = 0
        ' This resets 48 slot fields, 16 each for MPPT, charger and load. At return, each of them
        ' holds 999 or its own index.
        bus_adresses.adress_mppt_00 = 999
        bus_adresses.adress_mppt_01 = 999
        bus_adresses.adress_mppt_02 = 999
        bus_adresses.adress_mppt_03 = 999
        bus_adresses.adress_mppt_04 = 999
        bus_adresses.adress_mppt_05 = 999
        bus_adresses.adress_mppt_06 = 999
        bus_adresses.adress_mppt_07 = 999
        bus_adresses.adress_mppt_08 = 999
        bus_adresses.adress_mppt_09 = 999
        bus_adresses.adress_mppt_10 = 999
        bus_adresses.adress_mppt_11 = 999
        bus_adresses.adress_mppt_12 = 999
        bus_adresses.adress_mppt_13 = 999
        bus_adresses.adress_mppt_14 = 999
        bus_adresses.adress_mppt_15 = 999
        ' Charger and load slots follow. MCS slots are not reset, so a structure reused from an
        ' earlier call keeps its MCS markings, and Adress_assignment still counts them.
        bus_adresses.adress_mps_charger_00 = 999
        bus_adresses.adress_mps_charger_01 = 999
        bus_adresses.adress_mps_charger_02 = 999
        bus_adresses.adress_mps_charger_03 = 999
        bus_adresses.adress_mps_charger_04 = 999
        bus_adresses.adress_mps_charger_05 = 999
        bus_adresses.adress_mps_charger_06 = 999
        bus_adresses.adress_mps_charger_07 = 999
        bus_adresses.adress_mps_charger_08 = 999
        bus_adresses.adress_mps_charger_09 = 999
        bus_adresses.adress_mps_charger_10 = 999
        bus_adresses.adress_mps_charger_11 = 999
        bus_adresses.adress_mps_charger_12 = 999
        bus_adresses.adress_mps_charger_13 = 999
        bus_adresses.adress_mps_charger_14 = 999
        bus_adresses.adress_mps_charger_15 = 999
        bus_adresses.adress_mps_load_00 = 999
        bus_adresses.adress_mps_load_01 = 999
        bus_adresses.adress_mps_load_02 = 999
        bus_adresses.adress_mps_load_03 = 999
        bus_adresses.adress_mps_load_04 = 999
        bus_adresses.adress_mps_load_05 = 999
        bus_adresses.adress_mps_load_06 = 999
        bus_adresses.adress_mps_load_07 = 999
        bus_adresses.adress_mps_load_08 = 999
        bus_adresses.adress_mps_load_09 = 999
        bus_adresses.adress_mps_load_10 = 999
        bus_adresses.adress_mps_load_11 = 999
        bus_adresses.adress_mps_load_12 = 999
        bus_adresses.adress_mps_load_13 = 999
        bus_adresses.adress_mps_load_14 = 999
        bus_adresses.adress_mps_load_15 = 999
        ' Runs until the first 0 byte with no entry limit, so the list must contain a 0 inside the
        ' array.
        Do Until adressbyte(iter) = 0
            ' MCS addresses 48..63, address 5 and values outside 16..79 match none of the three
            ' range tests and are skipped, as in Adress_seperatation_2.
            If adressbyte(iter) >= 16 And adressbyte(iter) <= 31 Then
                If adressbyte(iter) = 16 Then
                    ' The slot field gets address - 16, so 16 sets adress_mppt_00 to 0 and 31 sets
                    ' adress_mppt_15 to 15.
                    bus_adresses.adress_mppt_00 = 0
                End If
                If adressbyte(iter) = 17 Then
                    bus_adresses.adress_mppt_01 = 1
                End If
                If adressbyte(iter) = 18 Then
                    bus_adresses.adress_mppt_02 = 2
                End If
                If adressbyte(iter) = 19 Then
                    bus_adresses.adress_mppt_03 = 3
                End If
                If adressbyte(iter) = 20 Then
                    bus_adresses.adress_mppt_04 = 4
                End If
                If adressbyte(iter) = 21 Then
                    bus_adresses.adress_mppt_05 = 5
                End If
                If adressbyte(iter) = 22 Then
                    bus_adresses.adress_mppt_06 = 6
                End If
                If adressbyte(iter) = 23 Then
                    bus_adresses.adress_mppt_07 = 7
                End If
                If adressbyte(iter) = 24 Then
                    bus_adresses.adress_mppt_08 = 8
                End If
                If adressbyte(iter) = 25 Then
                    bus_adresses.adress_mppt_09 = 9
                End If
                If adressbyte(iter) = 26 Then
                    bus_adresses.adress_mppt_10 = 10
                End If
                If adressbyte(iter) = 27 Then
                    bus_adresses.adress_mppt_11 = 11
                End If
                If adressbyte(iter) = 28 Then
                    bus_adresses.adress_mppt_12 = 12
                End If
                If adressbyte(iter) = 29 Then
                    bus_adresses.adress_mppt_13 = 13
                End If
                If adressbyte(iter) = 30 Then
                    bus_adresses.adress_mppt_14 = 14
                End If
                If adressbyte(iter) = 31 Then
                    bus_adresses.adress_mppt_15 = 15
                End If
                ' mppt_number is both the write index and the count. After {18, 20, 0},
                ' mppt_adresses starts 18, 20 and mppt_number is 2.
                mppt_adresses(mppt_number) = adressbyte(iter)
                ' With no count element, an array needs only as many elements as there are entries
                ' of its type: 16 for all distinct MPPT addresses. A repeated address adds one
                ' more entry.
                mppt_number = mppt_number + 1
            End If
            If adressbyte(iter) >= 32 And adressbyte(iter) <= 47 Then
                If adressbyte(iter) = 32 Then
                    ' 32 sets adress_mps_load_00 to 0, which Adress_assignment also counts as
                    ' present, since 0 equals the slot index.
                    bus_adresses.adress_mps_load_00 = 0
                End If
                If adressbyte(iter) = 33 Then
                    bus_adresses.adress_mps_load_01 = 1
                End If
                If adressbyte(iter) = 34 Then
                    bus_adresses.adress_mps_load_02 = 2
                End If
                If adressbyte(iter) = 35 Then
                    bus_adresses.adress_mps_load_03 = 3
                End If
                If adressbyte(iter) = 36 Then
                    bus_adresses.adress_mps_load_04 = 4
                End If
                If adressbyte(iter) = 37 Then
                    bus_adresses.adress_mps_load_05 = 5
                End If
                If adressbyte(iter) = 38 Then
                    bus_adresses.adress_mps_load_06 = 6
                End If
                If adressbyte(iter) = 39 Then
                    bus_adresses.adress_mps_load_07 = 7
                End If
                If adressbyte(iter) = 40 Then
                    bus_adresses.adress_mps_load_08 = 8
                End If
                If adressbyte(iter) = 41 Then
                    bus_adresses.adress_mps_load_09 = 9
                End If
                If adressbyte(iter) = 42 Then
                    bus_adresses.adress_mps_load_10 = 10
                End If
                If adressbyte(iter) = 43 Then
                    bus_adresses.adress_mps_load_11 = 11
                End If
                If adressbyte(iter) = 44 Then
                    bus_adresses.adress_mps_load_12 = 12
                End If
                If adressbyte(iter) = 45 Then
                    bus_adresses.adress_mps_load_13 = 13
                End If
                If adressbyte(iter) = 46 Then
                    bus_adresses.adress_mps_load_14 = 14
                End If
                If adressbyte(iter) = 47 Then
                    bus_adresses.adress_mps_load_15 = 15
                End If
                ' Same pattern for loads: the slot field gets address - 32, and mps_load_number is
                ' both the index and the count.
                mps_load_adresses(mps_load_number) = adressbyte(iter)
                mps_load_number = mps_load_number + 1
            End If
            If adressbyte(iter) >= 64 And adressbyte(iter) <= 79 Then
                If adressbyte(iter) = 64 Then
                    ' A charger at 64 sets adress_mps_charger_00 to 0. With {64, 79, 0}, the
                    ' charger array starts 64, 79, mps_charger_number is 2, and
                    ' adress_mps_charger_15 is 15.
                    bus_adresses.adress_mps_charger_00 = 0
                End If
                If adressbyte(iter) = 65 Then
                    bus_adresses.adress_mps_charger_01 = 1
                End If
                If adressbyte(iter) = 66 Then
                    bus_adresses.adress_mps_charger_02 = 2
                End If
                If adressbyte(iter) = 67 Then
                    bus_adresses.adress_mps_charger_03 = 3
                End If
                If adressbyte(iter) = 68 Then
                    bus_adresses.adress_mps_charger_04 = 4
                End If
                If adressbyte(iter) = 69 Then
                    bus_adresses.adress_mps_charger_05 = 5
                End If
                If adressbyte(iter) = 70 Then
                    bus_adresses.adress_mps_charger_06 = 6
                End If
                If adressbyte(iter) = 71 Then
                    bus_adresses.adress_mps_charger_07 = 7
                End If
                If adressbyte(iter) = 72 Then
                    bus_adresses.adress_mps_charger_08 = 8
                End If
                If adressbyte(iter) = 73 Then
                    bus_adresses.adress_mps_charger_09 = 9
                End If
                If adressbyte(iter) = 74 Then
                    bus_adresses.adress_mps_charger_10 = 10
                End If
                If adressbyte(iter) = 75 Then
                    bus_adresses.adress_mps_charger_11 = 11
                End If
                If adressbyte(iter) = 76 Then
                    bus_adresses.adress_mps_charger_12 = 12
                End If
                If adressbyte(iter) = 77 Then
                    bus_adresses.adress_mps_charger_13 = 13
                End If
                If adressbyte(iter) = 78 Then
                    bus_adresses.adress_mps_charger_14 = 14
                End If
                If adressbyte(iter) = 79 Then
                    bus_adresses.adress_mps_charger_15 = 15
                End If
                ' Same pattern for chargers: the slot field gets address - 64, and
                ' mps_charger_number is both the index and the count.
                mps_charger_adresses(mps_charger_number) = adressbyte(iter)
                mps_charger_number = mps_charger_number + 1
            End If
            ' If element 0 is 0, the loop never runs: the three counts are 0, the 48 reset slots
            ' stay 999, and the arrays are left unchanged.
            iter += 1
        Loop
    End Function
End Module
