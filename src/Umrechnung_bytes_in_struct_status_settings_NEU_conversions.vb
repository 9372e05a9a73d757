' Converts raw status and settings bytes from a device into display strings and integers, and
' writes user choices back into bytes. Nearly every function first splits a byte into a 21-entry
' integer array through Binaerzahl_Bits and then reads entries from it, relying on entry i holding
' bit i, so index 0 is the least significant bit. The single-bit decoders map a bit to one of two
' labels. The matching return_bit_depending_on_* encoders take that same label, force the bit to 0
' or 1 and rebuild the byte from entries 0 to 7, so a decoder and its encoder must be given the
' same bit index. Multi-byte values are put together high byte first, and BCD bytes are read as
' two decimal digits per byte.
Option Explicit On
Partial Module Umrechnung_bytes_in_struct_status_settings_NEU
    ''' <summary>
    ''' Reads one BCD byte, high nibble as tens and low nibble as units. For example, 0x47 gives
    ''' 4*10+7 = 47 and the string "47", and 0x05 gives "05". Nibbles are not checked against 9, so
    ''' 0xFF gives 15*10+15 = 165.
    ''' </summary>
    Public Function Number_BCD_calculation_1_digits(ByVal data_bytes_1 As Byte) As String
        Dim array_soc_precise_byte(20) As Integer
        Dim V() As String
        Dim CV() As String
        Dim soc_precise As Integer
        Dim SOC_prec_as_string As String
        soc_precise = 0
        'SOC_precise
        Binaerzahl_Bits(data_bytes_1, array_soc_precise_byte)
        ' The ^ operator yields a Double, so the whole sum is Double and is narrowed back to
        ' Integer on assignment.
        soc_precise = (array_soc_precise_byte(7) * 2 ^ 3 + array_soc_precise_byte(6) * 2 ^ 2 + array_soc_precise_byte(5) * 2 ^ 1 + array_soc_precise_byte(4) * 2 ^ 0) * 10 + array_soc_precise_byte(3) * 2 ^ 3 + array_soc_precise_byte(2) * 2 ^ 2 + array_soc_precise_byte(1) * 2 ^ 1 + array_soc_precise_byte(0) * 2 ^ 0
        ' Values 0 to 9 get a leading zero, so the result always has at least two characters.
        If soc_precise <= 9 Then SOC_prec_as_string = "0" & soc_precise
        If soc_precise > 9 Then SOC_prec_as_string = soc_precise

        Number_BCD_calculation_1_digits = SOC_prec_as_string
        Return Number_BCD_calculation_1_digits
    End Function

    ''' <summary>
    ''' Decodes a four-digit BCD value from two bytes: data_bytes_2 holds the upper two digits and
    ''' data_bytes_1 the lower two. For example, 0x12 and 0x34 give 12*100 + 34 = 1234.
    ''' </summary>
    Public Function Number_BCD_calculation_2_digits(ByVal data_bytes_2 As Byte, ByVal data_bytes_1 As Byte) As String
        Dim array_soc_precise_byte(20) As Integer
        Dim array_soc_byte(20) As Integer
        Dim V() As String
        Dim CV() As String
        Dim soc_precise As Integer
        Dim soc_byte As Integer
        Dim SOC_prec_as_string As String
        Dim SOC_int As Integer
        Dim soc_num_out As Integer
        soc_precise = 0
        soc_byte = 0

        'SOC_precise
        Binaerzahl_Bits(data_bytes_1, array_soc_precise_byte)
        'SOC BYTE
        Binaerzahl_Bits(data_bytes_2, array_soc_byte)

        soc_precise = (array_soc_precise_byte(7) * 2 ^ 3 + array_soc_precise_byte(6) * 2 ^ 2 + array_soc_precise_byte(5) * 2 ^ 1 + array_soc_precise_byte(4) * 2 ^ 0) * 10 + array_soc_precise_byte(3) * 2 ^ 3 + array_soc_precise_byte(2) * 2 ^ 2 + array_soc_precise_byte(1) * 2 ^ 1 + array_soc_precise_byte(0) * 2 ^ 0
        ' The extra parentheses and the *1 do not change the value; both bytes are decoded the
        ' same way.
        soc_byte = (array_soc_byte(7) * 2 ^ 3 + array_soc_byte(6) * 2 ^ 2 + array_soc_byte(5) * 2 ^ 1 + array_soc_byte(4) * 2 ^ 0) * 10 + array_soc_byte(3) * 2 ^ 3 + (array_soc_byte(2) * 2 ^ 2 + array_soc_byte(1) * 2 ^ 1 + array_soc_byte(0) * 2 ^ 0) * 1

        'Wenn Prozente SOC angezeigt werden sollen

        soc_num_out = soc_byte * 100 + soc_precise

        ' The checks zero-pad the number to four characters. For example, 7 becomes "0007" and 305
        ' becomes "0305".
        If soc_num_out >= 0 And soc_num_out <= 9 Then Number_BCD_calculation_2_digits = "000" & soc_num_out
        If soc_num_out > 9 And soc_num_out <= 99 Then Number_BCD_calculation_2_digits = "00" & soc_num_out
        If soc_num_out > 99 And soc_num_out <= 999 Then Number_BCD_calculation_2_digits = "0" & soc_num_out
        If soc_num_out > 999 And soc_num_out <= 9999 Then Number_BCD_calculation_2_digits = "" & soc_num_out
        ' Values above 9999 can only come from nibbles above 9 (0xFF, 0xFF gives 165*100+165 =
        ' 16665). In that case the number 9999 is returned, converted to the string "9999".
        If soc_num_out > 9999 Then Number_BCD_calculation_2_digits = 9999

        Return Number_BCD_calculation_2_digits
    End Function

    ''' <summary>
    ''' Decodes the same way as Number_BCD_calculation_2_digits and differs only for values above
    ''' 9999, which come back unpadded and uncapped, e.g. "16665" for 0xFF, 0xFF.
    ''' </summary>
    Public Function Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an(ByVal data_bytes_2 As Byte, ByVal data_bytes_1 As Byte) As String
        Dim array_soc_precise_byte(20) As Integer
        Dim array_soc_byte(20) As Integer
        Dim V() As String
        Dim CV() As String
        Dim soc_precise As Integer
        Dim soc_byte As Integer
        Dim SOC_prec_as_string As String
        Dim SOC_int As Integer
        Dim soc_num_out As Integer
        soc_precise = 0
        soc_byte = 0

        'SOC_precise
        Binaerzahl_Bits(data_bytes_1, array_soc_precise_byte)
        'SOC BYTE
        Binaerzahl_Bits(data_bytes_2, array_soc_byte)

        soc_precise = (array_soc_precise_byte(7) * 2 ^ 3 + array_soc_precise_byte(6) * 2 ^ 2 + array_soc_precise_byte(5) * 2 ^ 1 + array_soc_precise_byte(4) * 2 ^ 0) * 10 + array_soc_precise_byte(3) * 2 ^ 3 + array_soc_precise_byte(2) * 2 ^ 2 + array_soc_precise_byte(1) * 2 ^ 1 + array_soc_precise_byte(0) * 2 ^ 0
        soc_byte = (array_soc_byte(7) * 2 ^ 3 + array_soc_byte(6) * 2 ^ 2 + array_soc_byte(5) * 2 ^ 1 + array_soc_byte(4) * 2 ^ 0) * 10 + array_soc_byte(3) * 2 ^ 3 + (array_soc_byte(2) * 2 ^ 2 + array_soc_byte(1) * 2 ^ 1 + array_soc_byte(0) * 2 ^ 0) * 1

        'Wenn Prozente SOC angezeigt werden sollen

        soc_num_out = soc_byte * 100 + soc_precise

        If soc_num_out >= 0 And soc_num_out <= 9 Then Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an = "000" & soc_num_out
        If soc_num_out > 9 And soc_num_out <= 99 Then Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an = "00" & soc_num_out
        If soc_num_out > 99 And soc_num_out <= 999 Then Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an = "0" & soc_num_out
        If soc_num_out > 999 And soc_num_out <= 9999 Then Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an = "" & soc_num_out
        If soc_num_out > 9999 Then Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an = soc_num_out

        Return Number_BCD_calculation_2_digits_zeigt_aber_auch_hex_an
    End Function


    ''' <summary>
    ''' Bit 0 of the chosen position gives "MPS45" and 1 gives "MPS80". The bit index must lie in
    ''' 0..20, or the array read throws IndexOutOfRangeException.
    ''' </summary>
    Public Function return_MPS_type(ByVal bit As Integer, ByVal data_bytes As Byte) As String
        Dim array_mps_byte(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(data_bytes, array_mps_byte)
        If array_mps_byte(bit) = 0 Then return_MPS_type = "MPS45"

        If array_mps_byte(bit) = 1 Then return_MPS_type = "MPS80"
    End Function
    ''' <summary>
    ''' Decodes the resolution flag: 0 gives "10mA" and 1 gives "100mA".
    ''' return_bit_depending_on_resolution writes the same flag back.
    ''' </summary>
    Public Function return_resolution(ByVal bit As Integer, ByVal data_bytes As Byte) As String
        Dim array_resolution_byte(20) As Integer
        Binaerzahl_Bits(data_bytes, array_resolution_byte)
        If array_resolution_byte(bit) = 0 Then return_resolution = "10mA"
        If array_resolution_byte(bit) = 1 Then return_resolution = "100mA"
    End Function

    ''' <summary>
    ''' Encoder for return_resolution. For example, input 00011100 (28) with bit 0 and "100mA" gives
    ''' 29, and with bit 2 and "10mA" gives 24. Any other resolution string leaves the bit as it was
    ''' read.
    ''' </summary>
    Public Function return_bit_depending_on_resolution(ByVal bit As Integer, ByVal resolution As String, ByVal Byte_INPUT As Byte) As Byte
        'die eingabe kann z.B. con_coil_1_fix_old sein.....00011100
        'hier wird der entsprechende bit heraus gezogen, und je nach entscheidung abgeändert
        Dim array_resolution_byte(20) As Integer
        Binaerzahl_Bits(Byte_INPUT, array_resolution_byte)
        If resolution = "10mA" Then array_resolution_byte(bit) = 0
        If resolution = "100mA" Then array_resolution_byte(bit) = 1
        ' Only entries 0 to 7 are summed back, so the result is always a byte value 0..255. The
        ' Double sum is narrowed to Byte on return.
        return_bit_depending_on_resolution = array_resolution_byte(0) * 2 ^ 0 + array_resolution_byte(1) * 2 ^ 1 + _
            array_resolution_byte(2) * 2 ^ 2 + array_resolution_byte(3) * 2 ^ 3 + array_resolution_byte(4) * 2 ^ 4 _
            + array_resolution_byte(5) * 2 ^ 5 + array_resolution_byte(6) * 2 ^ 6 + array_resolution_byte(7) * 2 ^ 7
    End Function


    ''' <summary>
    ''' Returns the chosen bit as a Boolean overflow flag: 1 gives True and 0 gives False.
    ''' </summary>
    Public Function return_overflow(ByVal bit As Integer, ByVal data_bytes As Byte) As Boolean
        Dim array_overflow_byte(20) As Integer
        Binaerzahl_Bits(data_bytes, array_overflow_byte)
        If array_overflow_byte(bit) = 0 Then return_overflow = False

        If array_overflow_byte(bit) = 1 Then return_overflow = True
    End Function


    ''' <summary>
    ''' Same set-one-bit-and-rebuild logic as return_bit_depending_on_grounding. "NEGATIVE" clears
    ''' the bit, "POSITIVE" sets it, and any other string, including different casing, keeps the bit
    ''' as read.
    ''' </summary>
    Public Function return_bit_depending_of_grounding(ByVal bit As Integer, ByVal measurement_at_pole As String, ByVal Byte_INPUT As Byte) As Byte
        'die eingabe kann z.B. con_coil_1_fix_old sein.....00011100
        'hier wird der entsprechende bit heraus gezogen, und je nach entscheidung abgeändert
        Dim array_grounding_byte(20) As Integer
        Binaerzahl_Bits(Byte_INPUT, array_grounding_byte)
        If measurement_at_pole = "NEGATIVE" Then array_grounding_byte(bit) = 0
        If measurement_at_pole = "POSITIVE" Then array_grounding_byte(bit) = 1
        return_bit_depending_of_grounding = array_grounding_byte(0) * 2 ^ 0 + array_grounding_byte(1) * 2 ^ 1 + _
            array_grounding_byte(2) * 2 ^ 2 + array_grounding_byte(3) * 2 ^ 3 + array_grounding_byte(4) * 2 ^ 4 _
            + array_grounding_byte(5) * 2 ^ 5 + array_grounding_byte(6) * 2 ^ 6 + array_grounding_byte(7) * 2 ^ 7


    End Function


    ''' <summary>
    ''' Decoder paired with the grounding encoders: a 0 bit gives "NEGATIVE" and a 1 bit gives
    ''' "POSITIVE". These are the exact strings the encoders compare against.
    ''' </summary>
    Public Function return_grounding(ByVal bit As Integer, ByVal data_bytes As Byte) As String
        Dim array_mps_byte(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(data_bytes, array_mps_byte)
        If array_mps_byte(bit) = 0 Then return_grounding = "NEGATIVE"

        If array_mps_byte(bit) = 1 Then return_grounding = "POSITIVE"
    End Function

    ''' <summary>
    ''' Takes the label returned by return_grounding and stores it in the chosen bit, leaving the
    ''' other seven bits untouched. For example, 0x1C with bit 1 and "POSITIVE" gives 0x1E.
    ''' </summary>
    Public Function return_bit_depending_on_grounding(ByVal bit As Integer, ByVal POS_OR_NEG As String, ByVal POS_NEG_INPUT As Byte) As Byte
        'die eingabe kann z.B. con_coil_1_fix_old sein.....00011100
        'hier wird der entsprechende bit heraus gezogen, und je nach entscheidung abgeändert
        Dim array_POS_NEG_byte(20) As Integer
        Binaerzahl_Bits(POS_NEG_INPUT, array_POS_NEG_byte)
        If POS_OR_NEG = "NEGATIVE" Then array_POS_NEG_byte(bit) = 0
        If POS_OR_NEG = "POSITIVE" Then array_POS_NEG_byte(bit) = 1
        return_bit_depending_on_grounding = array_POS_NEG_byte(0) * 2 ^ 0 + array_POS_NEG_byte(1) * 2 ^ 1 + _
            array_POS_NEG_byte(2) * 2 ^ 2 + array_POS_NEG_byte(3) * 2 ^ 3 + array_POS_NEG_byte(4) * 2 ^ 4 _
            + array_POS_NEG_byte(5) * 2 ^ 5 + array_POS_NEG_byte(6) * 2 ^ 6 + array_POS_NEG_byte(7) * 2 ^ 7


    End Function

    ''' <summary>
    ''' Reads the same kind of grounding bit as return_grounding but returns it as a sign symbol,
    ''' "-" for 0 and "+" for 1.
    ''' </summary>
    Public Function return_grounding_p_m(ByVal bit As Integer, ByVal data_bytes As Byte) As String
        Dim array_mps_byte(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(data_bytes, array_mps_byte)
        If array_mps_byte(bit) = 0 Then return_grounding_p_m = "-"

        If array_mps_byte(bit) = 1 Then return_grounding_p_m = "+"
    End Function


    ''' <summary>
    ''' A 0 bit gives "DUMP" and a 1 bit gives "PV". return_bit_depending_on_DUMP_or_Direct expects
    ''' exactly these strings back.
    ''' </summary>
    Public Function return_DUMP_or_Direct(ByVal bit As Integer, ByVal data_bytes As Byte) As String
        Dim array_DUMP_OR_Direct(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(data_bytes, array_DUMP_OR_Direct)
        If array_DUMP_OR_Direct(bit) = 0 Then return_DUMP_or_Direct = "DUMP"

        If array_DUMP_OR_Direct(bit) = 1 Then return_DUMP_or_Direct = "PV"
    End Function

    ''' <summary>
    ''' Writes "DUMP" as 0 or "PV" as 1 into the chosen bit and rebuilds the byte from bits 0 to 7.
    ''' Any other string keeps the bit as it was read.
    ''' </summary>
    Public Function return_bit_depending_on_DUMP_or_Direct(ByVal bit As Integer, ByVal DUMP_OR_PV As String, ByVal DUMP_DIRECT_BYTE_INPUT As Byte) As Byte
        Dim array_DUMP_DIRECT_BYTE(20) As Integer
        Binaerzahl_Bits(DUMP_DIRECT_BYTE_INPUT, array_DUMP_DIRECT_BYTE)
        If DUMP_OR_PV = "DUMP" Then array_DUMP_DIRECT_BYTE(bit) = 0
        If DUMP_OR_PV = "PV" Then array_DUMP_DIRECT_BYTE(bit) = 1
        return_bit_depending_on_DUMP_or_Direct = array_DUMP_DIRECT_BYTE(0) * 2 ^ 0 + array_DUMP_DIRECT_BYTE(1) * 2 ^ 1 + _
            array_DUMP_DIRECT_BYTE(2) * 2 ^ 2 + array_DUMP_DIRECT_BYTE(3) * 2 ^ 3 + array_DUMP_DIRECT_BYTE(4) * 2 ^ 4 _
            + array_DUMP_DIRECT_BYTE(5) * 2 ^ 5 + array_DUMP_DIRECT_BYTE(6) * 2 ^ 6 + array_DUMP_DIRECT_BYTE(7) * 2 ^ 7
    End Function

    ''' <summary>
    ''' Reads one status bit as the text "on" (1) or "off" (0).
    ''' </summary>
    Public Function return_on_off(ByVal bit As Integer, ByVal status_bytes As Byte) As String
        Dim array_onoff(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(status_bytes, array_onoff)
        If array_onoff(bit) = 0 Then return_on_off = "off"
        If array_onoff(bit) = 1 Then return_on_off = "on"
    End Function


    ''' <summary>
    ''' A 0 bit gives "VOLTAGE CONTROLLED" and a 1 bit gives "SOC CONTROLLED".
    ''' </summary>
    Public Function return_bit_voltage_soc(ByVal bit As Integer, ByVal status_bytes As Byte) As String
        Dim array_onoff(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(status_bytes, array_onoff)
        If array_onoff(bit) = 0 Then return_bit_voltage_soc = "VOLTAGE CONTROLLED"
        If array_onoff(bit) = 1 Then return_bit_voltage_soc = "SOC CONTROLLED"
    End Function

    ''' <summary>
    ''' Uses fixed positions instead of a bit argument: bit 1 means "BANK" and bit 0 means "PWM".
    ''' Bit 0 is checked last, so when both are set the result is "PWM". When neither is set the
    ''' function returns Nothing.
    ''' </summary>
    Public Function return_Bank_or_Pwm_by_settings(ByVal status_bytes As Byte) As String
        Dim array_onoff(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(status_bytes, array_onoff)
        If array_onoff(1) = 1 Then return_Bank_or_Pwm_by_settings = "BANK"
        If array_onoff(0) = 1 Then return_Bank_or_Pwm_by_settings = "PWM"
    End Function
    ''' <summary>
    ''' Single-bit form of the same choice: a 1 bit gives "PWM" and a 0 bit gives "BANK".
    ''' return_bit_depending_on_Bank_or_Pwm uses the same polarity.
    ''' </summary>
    Public Function return_Bank_or_Pwm(ByVal bit As Integer, ByVal status_bytes As Byte) As String
        Dim array_onoff(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(status_bytes, array_onoff)
        If array_onoff(bit) = 1 Then return_Bank_or_Pwm = "PWM"
        If array_onoff(bit) = 0 Then return_Bank_or_Pwm = "BANK"
    End Function


    ''' <summary>
    ''' Stores "BANK" as 0 or "PWM" as 1 in the chosen bit and rebuilds the byte. For example, 0x00
    ''' with bit 3 and "PWM" gives 8.
    ''' </summary>
    Public Function return_bit_depending_on_Bank_or_Pwm(ByVal bit As Integer, ByVal BANK_OR_PWM As String, ByVal BANK_PWM_BYTE_INPUT As Byte) As Byte
        Dim array_BANK_PWM_BYTE(20) As Integer
        Binaerzahl_Bits(BANK_PWM_BYTE_INPUT, array_BANK_PWM_BYTE)
        If BANK_OR_PWM = "BANK" Then array_BANK_PWM_BYTE(bit) = 0
        If BANK_OR_PWM = "PWM" Then array_BANK_PWM_BYTE(bit) = 1
        return_bit_depending_on_Bank_or_Pwm = array_BANK_PWM_BYTE(0) * 2 ^ 0 + array_BANK_PWM_BYTE(1) * 2 ^ 1 + _
            array_BANK_PWM_BYTE(2) * 2 ^ 2 + array_BANK_PWM_BYTE(3) * 2 ^ 3 + array_BANK_PWM_BYTE(4) * 2 ^ 4 _
            + array_BANK_PWM_BYTE(5) * 2 ^ 5 + array_BANK_PWM_BYTE(6) * 2 ^ 6 + array_BANK_PWM_BYTE(7) * 2 ^ 7
    End Function


    ''' <summary>
    ''' General single-bit reader returning True for 1 and False for 0.
    ''' </summary>
    Public Function return_bit_true_false(ByVal bit As Integer, ByVal status_bytes As Byte) As Boolean
        Dim array_truefalse(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(status_bytes, array_truefalse)
        If array_truefalse(bit) = 0 Then return_bit_true_false = False

        If array_truefalse(bit) = 1 Then return_bit_true_false = True
    End Function


    ''' <summary>
    ''' A 1 bit gives "DAY" and a 0 bit gives "NIGHT".
    ''' </summary>
    Public Function return_bit_day_night(ByVal bit As Integer, ByVal status_bytes As Byte) As String
        Dim array_daynight(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(status_bytes, array_daynight)
        If array_daynight(bit) = 0 Then return_bit_day_night = "NIGHT"
        If array_daynight(bit) = 1 Then return_bit_day_night = "DAY"
    End Function

    ''' <summary>
    ''' Checks bits 0 to 3 in order, so a later set bit overrides an earlier one. For example, 0x06
    ''' first sets "BOOST" from bit 1, then "EQUAL" from bit 2, and "EQUAL" is returned. "NO" is
    ''' returned only when all four low bits are zero; bits 4 to 7 are ignored.
    ''' </summary>
    Public Function return_chargemode(ByVal charge_mode_bytes As Byte) As String
        Dim array_chargemode(20) As Integer  ' wird zum umrechnen der series bits benötigt
        Binaerzahl_Bits(charge_mode_bytes, array_chargemode)
        If array_chargemode(0) = 1 Then return_chargemode = "FLOAT"
        If array_chargemode(1) = 1 Then return_chargemode = "BOOST"
        If array_chargemode(2) = 1 Then return_chargemode = "EQUAL"
        If array_chargemode(3) = 1 Then return_chargemode = "MAIN"
        If array_chargemode(0) = 0 And array_chargemode(1) = 0 And array_chargemode(2) = 0 And array_chargemode(3) = 0 Then return_chargemode = "NO"
    End Function

    ''' <summary>
    ''' Unsigned 16-bit value, high byte first. For example, 0x01 and 0x2C give 256 + 44 = 300, and
    ''' the largest value is 65535.
    ''' </summary>
    Public Function time_calculation(ByVal highbyte As Byte, ByVal lowbyte As Byte) As Integer
        Return ((highbyte) * 2 ^ 8 + (lowbyte))
    End Function
    ''' <summary>
    ''' Same big-endian 16-bit assembly as time_calculation.
    ''' </summary>
    Public Function Ah_calculation(ByVal highbyte As Byte, ByVal lowbyte As Byte) As Integer
        Return ((highbyte) * 2 ^ 8 + (lowbyte))
    End Function
    ''' <summary>
    ''' highbyte is multiplied by 0, so only the lower three bytes count. For example, 0x00, 0x01,
    ''' 0x00, 0x00 gives 65536, and the largest result is 16777215.
    ''' </summary>
    Public Function Wh_calculation(ByVal highbyte As Byte, ByVal byte1 As Byte, ByVal byte2 As Byte, ByVal lowbyte As Byte) As Integer
        Return ((highbyte) * 0 + (byte1) * 2 ^ 16 + (byte2) * 2 ^ 8 + (lowbyte))
    End Function


    ''' <summary>
    ''' Reads the byte as a signed two's-complement value. For example, 127 stays 127, 128 becomes
    ''' -(256-128) = -128, and 250 becomes -6.
    ''' </summary>
    Public Function temperature_calculation(ByVal tempbyte As Byte) As Integer
        Dim out As Integer

        If tempbyte <= 127 Then
            out = tempbyte
        End If

        If tempbyte > 127 Then
            out = -(256 - tempbyte)
        End If

        temperature_calculation = out

    End Function

    ''' <summary>
    ''' Unsigned 16-bit value, high byte first, with no scaling or sign handling.
    ''' </summary>
    Public Function voltage_calculation(ByVal highbyte As Byte, ByVal lowbyte As Byte) As Integer
        Dim voltage_int As Integer
        voltage_int = (highbyte) * 2 ^ 8 + (lowbyte)
        Return voltage_int
    End Function

    ''' <summary>
    ''' Returns the size of a negative 16-bit two's-complement current and returns 0 when the sign
    ''' bit (bit 7 of highbyte) is clear. Because current_battery_charge_calculation returns 0 in
    ''' the opposite case, at most one of the two is nonzero for any reading.
    ''' </summary>
    Public Function current_battery_discharge_calculation(ByVal highbyte As Byte, ByVal lowbyte As Byte, ByVal resolution_byte As Byte) As Integer
        Dim current_result As Integer
        Dim current_int As Integer
        Dim array_current_byte_first1(20) As Integer
        Dim array_current_byte_first2(20) As Integer
        Dim array_current_byte_highbyte(20) As Integer
        Dim array_current_byte_lowbyte(20) As Integer
        Dim array_current_byte_lowbyte_negated(20) As Integer
        Dim array_current_byte_highbyte_negated(20) As Integer
        Binaerzahl_Bits(highbyte, array_current_byte_highbyte)
        If array_current_byte_highbyte(7) = 1 Then

            ' Subtracting one and then inverting the bits gives the size of a two's-complement
            ' negative number. For example, 0xFF, 0xF6 is 65526; minus one gives 0xFFF5; inverting
            ' gives 0x000A = 10.
            current_int = (highbyte) * 2 ^ 8 + (lowbyte) - 1
            Binaerzahl_Bits(current_int, array_current_byte_first1)
            If array_current_byte_first1(0) = 0 Then array_current_byte_lowbyte_negated(0) = 1 Else array_current_byte_lowbyte_negated(0) = 0
            If array_current_byte_first1(1) = 0 Then array_current_byte_lowbyte_negated(1) = 1 Else array_current_byte_lowbyte_negated(1) = 0
            If array_current_byte_first1(2) = 0 Then array_current_byte_lowbyte_negated(2) = 1 Else array_current_byte_lowbyte_negated(2) = 0
            If array_current_byte_first1(3) = 0 Then array_current_byte_lowbyte_negated(3) = 1 Else array_current_byte_lowbyte_negated(3) = 0
            If array_current_byte_first1(4) = 0 Then array_current_byte_lowbyte_negated(4) = 1 Else array_current_byte_lowbyte_negated(4) = 0
            If array_current_byte_first1(5) = 0 Then array_current_byte_lowbyte_negated(5) = 1 Else array_current_byte_lowbyte_negated(5) = 0
            If array_current_byte_first1(6) = 0 Then array_current_byte_lowbyte_negated(6) = 1 Else array_current_byte_lowbyte_negated(6) = 0
            If array_current_byte_first1(7) = 0 Then array_current_byte_lowbyte_negated(7) = 1 Else array_current_byte_lowbyte_negated(7) = 0

            ' Only bits 8 to 14 are inverted. Entry 7 of the negated high array stays 0, so the
            ' sign bit adds nothing to the sum below.
            If array_current_byte_first1(8) = 0 Then array_current_byte_highbyte_negated(0) = 1 Else array_current_byte_highbyte_negated(0) = 0
            If array_current_byte_first1(9) = 0 Then array_current_byte_highbyte_negated(1) = 1 Else array_current_byte_highbyte_negated(1) = 0
            If array_current_byte_first1(10) = 0 Then array_current_byte_highbyte_negated(2) = 1 Else array_current_byte_highbyte_negated(2) = 0
            If array_current_byte_first1(11) = 0 Then array_current_byte_highbyte_negated(3) = 1 Else array_current_byte_highbyte_negated(3) = 0
            If array_current_byte_first1(12) = 0 Then array_current_byte_highbyte_negated(4) = 1 Else array_current_byte_highbyte_negated(4) = 0
            If array_current_byte_first1(13) = 0 Then array_current_byte_highbyte_negated(5) = 1 Else array_current_byte_highbyte_negated(5) = 0
            If array_current_byte_first1(14) = 0 Then array_current_byte_highbyte_negated(6) = 1 Else array_current_byte_highbyte_negated(6) = 0


            current_result = (array_current_byte_lowbyte_negated(0) * 2 ^ 0 + array_current_byte_lowbyte_negated(1) * 2 ^ 1 + _
            array_current_byte_lowbyte_negated(2) * 2 ^ 2 + array_current_byte_lowbyte_negated(3) * 2 ^ 3 + array_current_byte_lowbyte_negated(4) * 2 ^ 4 _
            + array_current_byte_lowbyte_negated(5) * 2 ^ 5 + array_current_byte_lowbyte_negated(6) * 2 ^ 6 + array_current_byte_lowbyte_negated(7) * 2 ^ 7 + _
            array_current_byte_highbyte_negated(0) * 2 ^ 8 + array_current_byte_highbyte_negated(1) * 2 ^ 9 + array_current_byte_highbyte_negated(2) * 2 ^ 10 + array_current_byte_highbyte_negated(3) * 2 ^ 11 + _
            array_current_byte_highbyte_negated(4) * 2 ^ 12 + array_current_byte_highbyte_negated(5) * 2 ^ 13 + array_current_byte_highbyte_negated(6) * 2 ^ 14 + array_current_byte_highbyte_negated(7) * 2 ^ 15)

            Dim array_resolution_byte(20) As Integer
            Binaerzahl_Bits(resolution_byte, array_resolution_byte)
            ' Bit 0 of resolution_byte selects a tenfold scale. In the example above, 10 becomes
            ' 100.
            If array_resolution_byte(0) = 1 Then current_result = current_result * 10

            Return current_result
        Else
            ' A reading with the sign bit clear is a charge current, so this function reports 0
            ' discharge.
            Return 0
        End If

    End Function


    ''' <summary>
    ''' Returns the raw 16-bit value when the sign bit is clear and 0 otherwise. For example, 0x01,
    ''' 0xF4 gives 500, or 5000 when bit 0 of resolution_byte is set.
    ''' </summary>
    Public Function current_battery_charge_calculation(ByVal highbyte As Byte, ByVal lowbyte As Byte, ByVal resolution_byte As Byte) As Integer
        Dim array_current_byte(20) As Integer
        Binaerzahl_Bits(highbyte, array_current_byte)
        If array_current_byte(7) = 0 Then
            current_battery_charge_calculation = (highbyte) * 2 ^ 8 + (lowbyte)
            Dim array_resolution_byte(20) As Integer
            Binaerzahl_Bits(resolution_byte, array_resolution_byte)
            If array_resolution_byte(0) = 1 Then current_battery_charge_calculation = current_battery_charge_calculation * 10
            Return current_battery_charge_calculation
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Plain unsigned 16-bit assembly with no sign test or resolution scaling, unlike the charge
    ''' and discharge functions.
    ''' </summary>
    Public Function current_calculation(ByVal highbyte As Byte, ByVal lowbyte As Byte) As Integer
        Dim current_int As Integer
        current_int = (highbyte) * 2 ^ 8 + (lowbyte)
        Return current_int
    End Function

    ''' <summary>
    ''' Assembles four bytes high first into a Long, so the full range up to 4294967295 fits. For
    ''' example, 0x00, 0x01, 0x00, 0x00 gives 65536.
    ''' </summary>
    Public Function current_big_calculation(ByVal highbyte As Byte, ByVal byte3 As Byte, ByVal byte2 As Byte, ByVal lowbyte As Byte) As Long
        Dim current_int As Long
        current_int = (highbyte) * 2 ^ 24 + (byte3) * 2 ^ 16 + (byte2) * 2 ^ 8 + (lowbyte)

        current_big_calculation = current_int

        ' Both checks only write the value to the debug output; the returned value is not changed
        ' by them.
        If current_int < 0 Then
            Debug.WriteLine("current_int: " & current_int)
            Debug.WriteLine(" ")
        End If
        If current_int > 1000 Then
            Debug.WriteLine("current_int: " & current_int)
            Debug.WriteLine(" ")
        End If
    End Function

    ''' <summary>
    ''' Bits 0 to 3 are checked in order, so the highest set one wins. For example, 0x05 gives
    ''' "BATTERY VOLTAGE CONTROLLED". If none of these bits is set, the function returns Nothing.
    ''' </summary>
    Public Function return_relay_conditions(ByVal data_bytes As Byte) As String
        Dim array_conditions(20) As Integer
        Binaerzahl_Bits(data_bytes, array_conditions)
        If array_conditions(0) = 1 Then return_relay_conditions = "TIME CONTROLLED"
        If array_conditions(1) = 1 Then return_relay_conditions = "SOC CONTROLLED"
        If array_conditions(2) = 1 Then return_relay_conditions = "BATTERY VOLTAGE CONTROLLED"
        If array_conditions(3) = 1 Then return_relay_conditions = "MISTAKE CONTROLLED"
    End Function
    ''' <summary>
    ''' Bit 2 ("48V") has the highest priority, then bit 1, then bit 0. For example, 0x03 gives
    ''' "24V". "INDIVIDUAL" is returned only when bits 0 to 2 are all clear.
    ''' </summary>
    Public Function return_system_voltage(ByVal system_voltage_bytes As Byte) As String
        Dim array_voltage(20) As Integer
        Binaerzahl_Bits(system_voltage_bytes, array_voltage)
        If array_voltage(0) = 1 Then return_system_voltage = "12V"
        If array_voltage(1) = 1 Then return_system_voltage = "24V"
        If array_voltage(2) = 1 Then return_system_voltage = "48V"
        If array_voltage(0) = 0 And array_voltage(1) = 0 And array_voltage(2) = 0 Then return_system_voltage = "INDIVIDUAL"
    End Function
    ''' <summary>
    ''' Only bits 6 and 7 are read. Bit 7 ("LIQUID") overrides bit 6 ("GEL"), and when neither is
    ''' set the function returns Nothing.
    ''' </summary>
    Public Function return_battery_type(ByVal battery_type As Byte) As String
        Dim array_batterytype(20) As Integer
        Binaerzahl_Bits(battery_type, array_batterytype)

        If array_batterytype(6) = 1 Then return_battery_type = "GEL"
        If array_batterytype(7) = 1 Then return_battery_type = "LIQUID"
    End Function

    ''' <summary>
    ''' Fixed bit 1: 0 gives "SOC CONTROLLED" and 1 gives "BATTERY VOLTAGE CONTROLLED".
    ''' </summary>
    Public Function return_soc_voltage_controlled(ByVal databyte As Byte) As String
        Dim array_socvoltage(20) As Integer
        Binaerzahl_Bits(databyte, array_socvoltage)
        If array_socvoltage(1) = 0 Then return_soc_voltage_controlled = "SOC CONTROLLED"
        If array_socvoltage(1) = 1 Then return_soc_voltage_controlled = "BATTERY VOLTAGE CONTROLLED"
    End Function

    ''' <summary>
    ''' Same unsigned big-endian 16-bit assembly as voltage_calculation, used for settings values.
    ''' </summary>
    Public Function voltage_calculation_settings(ByVal highbyte As Byte, ByVal lowbyte As Byte) As Integer
        Dim voltage_int As Integer
        voltage_int = (highbyte) * 2 ^ 8 + (lowbyte)
        Return voltage_int
    End Function
    ''' <summary>
    ''' Each step of the stored byte is worth 10. For example, 25 gives 250, and 255 gives the
    ''' largest value, 2550.
    ''' </summary>
    Public Function Current_range_calculation_MCS(ByVal lowbyte As Byte) As Integer
        Return ((lowbyte) * 10)
    End Function

    ''' <summary>
    ''' Inverse of Current_range_calculation_MCS. Wert / 10 is a Double, and converting it to Byte
    ''' rounds halves to the nearest even number: 250 gives 25, 255 gives 26, and 245 gives 24.
    ''' Results outside 0..255 throw OverflowException.
    ''' </summary>
    Public Function return_bit_depending_on_Current_range_calculation_MCS(ByVal Wert As Integer) As Byte
        Return (Wert / 10)
    End Function


End Module
