''' <summary>
''' Holds program-wide shared state as public module fields with no methods, so any code in the
''' project can read and write them without qualifying the module name. The fields fall into blocks
''' of sixteen numbered 00 to 15, communication defaults (baud rate, wait times, retry counts),
''' fixed-size byte buffers, a structure of modem command slots and parallel modem arrays. Every
''' field is shared and mutable, so a value lives for the whole run and the last write wins. Nothing
''' here checks ranges or the order in which fields are set.
''' </summary>
Module Variablen_Strukturen_sonstige
    ' PPT values
    Public x_MPS_charger_00 As Integer
    Public x_MPS_charger_01 As Integer
    Public x_MPS_charger_02 As Integer
    Public x_MPS_charger_03 As Integer
    Public x_MPS_charger_04 As Integer
    Public x_MPS_charger_05 As Integer
    Public x_MPS_charger_06 As Integer
    Public x_MPS_charger_07 As Integer
    Public x_MPS_charger_08 As Integer
    Public x_MPS_charger_09 As Integer
    Public x_MPS_charger_10 As Integer
    Public x_MPS_charger_11 As Integer
    Public x_MPS_charger_12 As Integer
    Public x_MPS_charger_13 As Integer
    Public x_MPS_charger_14 As Integer
    Public x_MPS_charger_15 As Integer
    ''' <summary>
    ''' Second block of sixteen integers with the same 00 to 15 numbering, also starting at 0.
    ''' </summary>
    Public x_MPPT_00 As Integer
    Public x_MPPT_01 As Integer
    Public x_MPPT_02 As Integer
    Public x_MPPT_03 As Integer
    Public x_MPPT_04 As Integer
    Public x_MPPT_05 As Integer
    Public x_MPPT_06 As Integer
    Public x_MPPT_07 As Integer
    Public x_MPPT_08 As Integer
    Public x_MPPT_09 As Integer
    Public x_MPPT_10 As Integer
    Public x_MPPT_11 As Integer
    Public x_MPPT_12 As Integer
    Public x_MPPT_13 As Integer
    Public x_MPPT_14 As Integer
    Public x_MPPT_15 As Integer
    ''' <summary>
    ''' Third block of sixteen integers, 00 to 15, starting at 0.
    ''' </summary>
    Public x_MPS_load_00 As Integer
    Public x_MPS_load_01 As Integer
    Public x_MPS_load_02 As Integer
    Public x_MPS_load_03 As Integer
    Public x_MPS_load_04 As Integer
    Public x_MPS_load_05 As Integer
    Public x_MPS_load_06 As Integer
    Public x_MPS_load_07 As Integer
    Public x_MPS_load_08 As Integer
    Public x_MPS_load_09 As Integer
    Public x_MPS_load_10 As Integer
    Public x_MPS_load_11 As Integer
    Public x_MPS_load_12 As Integer
    Public x_MPS_load_13 As Integer
    Public x_MPS_load_14 As Integer
    Public x_MPS_load_15 As Integer
    ' Location of switches
    Public y_Dip_Switch_Charger As Integer = 206 'Mitte 32
    Public y_Dip_Switch_Load As Integer = 402 'Mitte 176
    ''' <summary>
    ''' These hold the same numbers as the notes on the two lines above (32 and 176), but they are
    ''' separate fields, so changing one position does not update the other.
    ''' </summary>
    Public MPS_Mitte As Integer = 32
    Public MPPT_Mitte As Integer = 176
    Public y_Dip_MCS As Integer = 225

    Public Create_system_step As Integer 'Führt als Fehlervermeider als Zähler die Anzahl der notwenigen Systemkomandos als Variable mit
    ''' <summary>
    ''' IntPtr starts as IntPtr.Zero until assigned.
    ''' </summary>
    Public handlenumber As IntPtr
    Public Queuenumber As String
    Public Countdown As Integer
    Public Bootloaderfenster_anzeigen As Boolean
    Public DezTre As String


    ' Dieser Abschnitt wird benötigt für die Auswertung der Dataloggerdaten
    Public Anzahl_schon_empfangen As Integer
    Public Anzahl_gesamt_anzahl As Integer
    Public number As Integer

    ''' <summary>
    ''' Held as a string, so comparisons against it are textual, not numeric.
    ''' </summary>
    Public Actual_adresse As String = "999" 'Wird als letzten Adresse zum senden benötigt
    'Begin of definitions for communication
    Public Start_variable As Boolean = False
    Public modem_connected As Boolean = False
    ''' <summary>
    ''' Starts empty, so code reading it must handle the case where no port has been set yet.
    ''' </summary>
    Public interface_port As String = ""
    ''' <summary>
    ''' Result of the interface reads: 0 = the read went through.
    ''' </summary>
    Public Enum linkerror
        No_Error = 0
    End Enum
    ''' <summary>
    ''' Twenty raw byte-array slots paired with twenty text slots by matching suffix 01 to 20. Being
    ''' a Structure, assigning it copies the fields, but the Byte() arrays inside are references
    ''' shared by both copies. Array and string slots start as Nothing.
    ''' </summary>
    Structure MODEM_AT_COMMANDS_STRUCTURE
        Public Modem_AT_command_01 As Byte()
        Public Modem_AT_command_02 As Byte()
        Public Modem_AT_command_03 As Byte()
        Public Modem_AT_command_04 As Byte()
        Public Modem_AT_command_05 As Byte()
        Public Modem_AT_command_06 As Byte()
        Public Modem_AT_command_07 As Byte()
        Public Modem_AT_command_08 As Byte()
        Public Modem_AT_command_09 As Byte()
        Public Modem_AT_command_10 As Byte()
        Public Modem_AT_command_11 As Byte()
        Public Modem_AT_command_12 As Byte()
        Public Modem_AT_command_13 As Byte()
        Public Modem_AT_command_14 As Byte()
        Public Modem_AT_command_15 As Byte()
        Public Modem_AT_command_16 As Byte()
        Public Modem_AT_command_17 As Byte()
        Public Modem_AT_command_18 As Byte()
        Public Modem_AT_command_19 As Byte()
        Public Modem_AT_command_20 As Byte()
        Public Modem_AT_command_text_01 As String
        Public Modem_AT_command_text_02 As String
        Public Modem_AT_command_text_03 As String
        Public Modem_AT_command_text_04 As String
        Public Modem_AT_command_text_05 As String
        Public Modem_AT_command_text_06 As String
        Public Modem_AT_command_text_07 As String
        Public Modem_AT_command_text_08 As String
        Public Modem_AT_command_text_09 As String
        Public Modem_AT_command_text_10 As String
        Public Modem_AT_command_text_11 As String
        Public Modem_AT_command_text_12 As String
        Public Modem_AT_command_text_13 As String
        Public Modem_AT_command_text_14 As String
        Public Modem_AT_command_text_15 As String
        Public Modem_AT_command_text_16 As String
        Public Modem_AT_command_text_17 As String
        Public Modem_AT_command_text_18 As String
        Public Modem_AT_command_text_19 As String
        Public Modem_AT_command_text_20 As String
    End Structure
    ''' <summary>
    ''' The number is the upper bound, so this allocates 785 bytes (indices 0 to 784); likewise
    ''' uartvalues_area has 87 bytes (0 to 86). Both start zero-filled.
    ''' </summary>
    Public dataloggervalues_area(784) As Byte
    Public uartvalues_area(86) As Byte
    ''' <summary>
    ''' antwort_i and echo_a start at 0, while echozeit and antwortzeit start at 10; ULong cannot
    ''' hold negative values.
    ''' </summary>
    Public antwort_i As ULong
    Public echo_a As ULong
    Public echozeit As ULong = 10
    Public antwortzeit As ULong = 10
    ''' <summary>
    ''' Evaluated once when the module's fields are first initialized, so it keeps the working
    ''' directory of that moment even if the process directory changes later.
    ''' </summary>
    Public Current_Software_path As String = System.IO.Directory.GetCurrentDirectory

    '################## Belassen des Ladebetriebsstandes trotz Last = Null #####################
    Public set_charging_off As Boolean = False
    '################## ENDE meines Quells #####################


    '################## Abarbeiten der Sanduhr nach und nach und mehr nun wird es ja noch schwieriger #####################
    Public ot As New System.Timers.Timer
    ''' <summary>
    ''' The counter starts at 1 and the progress number at 0, against a maximum of 1000.
    ''' </summary>
    Public sanduhrzähler As Integer = 1
    Public fortschrittsnummer As Integer = 0
    Public fortschrittsbalken_max_value As Integer = 1000
    Public Data_until_transmission_finished As Integer = 1

    '################## ENDE meines Quells #####################

    '################## Anlegen eines Systems aus einem Guß #####################
    Public create_system_modus As Boolean = False

    ''' <summary>
    ''' Sixteen strings numbered 00 to 15, each starting as "PV".
    ''' </summary>
    Public mps_charger_00_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_01_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_02_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_03_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_04_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_05_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_06_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_07_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_08_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_09_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_10_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_11_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_12_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_13_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_14_Dump_or_Direct_create_system As String = "PV"
    Public mps_charger_15_Dump_or_Direct_create_system As String = "PV"

    ''' <summary>
    ''' Sixteen integers numbered 00 to 15, each starting at 50.
    ''' </summary>
    Public mcs00_current_range_create_system As Integer = 50
    Public mcs01_current_range_create_system As Integer = 50
    Public mcs02_current_range_create_system As Integer = 50
    Public mcs03_current_range_create_system As Integer = 50
    Public mcs04_current_range_create_system As Integer = 50
    Public mcs05_current_range_create_system As Integer = 50
    Public mcs06_current_range_create_system As Integer = 50
    Public mcs07_current_range_create_system As Integer = 50
    Public mcs08_current_range_create_system As Integer = 50
    Public mcs09_current_range_create_system As Integer = 50
    Public mcs10_current_range_create_system As Integer = 50
    Public mcs11_current_range_create_system As Integer = 50
    Public mcs12_current_range_create_system As Integer = 50
    Public mcs13_current_range_create_system As Integer = 50
    Public mcs14_current_range_create_system As Integer = 50
    Public mcs15_current_range_create_system As Integer = 50
    '################## ENDE meines Quells #####################

    '################## Nur zum Anzeigen ohne MCU
    Public only_show_mode As Boolean = False
    '################## ENDE meines Quells #####################
    Public Lastcommand As String = " "
    'Dieser Abschnitt wird benötigt für die Auswertung der Dataloggerdaten
    '#########################################################
    Public zeitlimit As Integer = 10
    Public baudrate As Integer = 19200
    Public timeouts As String = "fast"
    'Vorgabewerte für Echo Antwort
    Public echowartezeit_vorgabe As Integer = 5000
    Public antwortwartezeit_vorgabe As Integer = 5000
    Public wiederholungen_warten_auf_echo_vorgabe As Integer = 2
    Public wiederholungen_warten_auf_antwort_vorgabe As Integer = 20
    'Vorgabewerte für Baudrate, muss eine neue Baudrate gesendet werden   werden diese Einstellungen genommen. 
    Public echowartezeit_vorgabe_baudrate As Integer = 1000
    Public antwortwartezeit_vorgabe_baudrate As Integer = 1000
    Public wiederholungen_warten_auf_echo_vorgabe_baudrate As Integer = 2
    Public wiederholungen_warten_auf_antwort_vorgabe_baudrate As Integer = 2
    ''' <summary>
    ''' Much larger than the other waits (3000000 and 1000000), yet still within Integer's maximum
    ''' of 2147483647.
    ''' </summary>
    Public echowartezeit_vorgabe_USB As Integer = 3000000
    Public antwortwartezeit_vorgabe_USB As Integer = 1000000
    ''' <summary>
    ''' Two distinct flags whose names differ only by the trailing underscore, so setting one leaves
    ''' the other unchanged.
    ''' </summary>
    Public communication_cancel As Boolean = False
    Public communication_cancel_ As Boolean = False

    '################################################################################################
    '### Modem connections
    '###
    '################################################################################################

    Public modem_number_part_1(100) As String
    Public modem_number_part_2(100) As String
    Public modem_system_coordinate_left(100) As Integer
    Public modem_system_coordinate_top(100) As Integer
    Public modem_locations(100) As Boolean
    ''' <summary>
    ''' Starts True, unlike the other communication flags in this module, which start False.
    ''' </summary>
    Public Port_open_close_communication As Boolean = True

    ''' <summary>
    ''' Starts at 207 until something overwrites it.
    ''' </summary>
    Public MCU_Serialnumber As Integer = 207
End Module
