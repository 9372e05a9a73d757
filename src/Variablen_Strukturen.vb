''' <summary>
''' Declares program-wide state and flat record types: modem command and answer texts with status
''' flags, byte buffers for settings, status and datalogger data, and Structures for settings,
''' status values, day and month datasets and a serial-port control block. As Module members all
''' fields are Shared, so every caller reads and writes one single copy. Bounded arrays and
''' initialized fields are created once, when the module is first used; other fields start as
''' Nothing, zero or False. The Structures are value types: assigning one copies its fields, but an
''' array field inside still refers to the same bytes.
''' </summary>
Module Variablen_Strukturen
    ' XCOMM
    Public text_anwahl_stempel_1 As String
    ''' <summary>
    ''' Like the stempel text above, these command and answer texts have no initializer and so start
    ''' as Nothing. Len() and &amp; treat Nothing as an empty string, but calling .Length or
    ''' .Contains on one before any assignment throws a NullReferenceException.
    ''' </summary>
    Public text_anwahl_stempel_2 As String
    ''' <summary>
    ''' Commands and their expected answers are stored as separate fields in pairs, one pair per
    ''' stempel number, so changing a command text leaves its paired answer text as it was.
    ''' </summary>
    Public text_auflegen_stempel_1_command As String
    Public text_auflegen_stempel_1_answer As String
    Public text_auflegen_stempel_2_command As String
    Public text_auflegen_stempel_2_answer As String

    ''' <summary>
    ''' The Modem_antwort fields start as an empty string rather than Nothing, so members such as
    ''' .Length, .Contains or .EndsWith can be called on them from the start. Resetting one to ""
    ''' keeps that property, while assigning Nothing would lose it.
    ''' </summary>
    Public Modem_antwort_anwählen As String = ""
    ''' <summary>
    ''' The reply to the ATD command is kept apart from the reply to ATH0, so each can be checked on
    ''' its own. ATD and ATH0 are the standard AT dial and hang-up commands.
    ''' </summary>
    Public Modem_antwort_auf_ATD_Befehl As String = ""
    Public Modem_antwort_auf_ATH0_Befehl As String = ""
    ''' <summary>
    ''' Each Modem_antwort field keeps only the last text stored in it, so whoever writes a new
    ''' answer decides whether the earlier text survives.
    ''' </summary>
    Public Modem_antwort_plus_plus_Befehl As String = ""
    ''' <summary>
    ''' Modem_antwort_auflegen_antwort is separate from the ATH0 answer field; both start empty, so
    ''' one can be filled while the other still reads "".
    ''' </summary>
    Public Modem_antwort_auflegen_antwort As String = ""


    ''' <summary>
    ''' vvv starts True when the module is first used, while the other Boolean flags in this group
    ''' start False.
    ''' </summary>
    Public vvv As Boolean = True


    ''' <summary>
    ''' Port state is kept as readable text, starting as "Port not open", rather than as a Boolean.
    ''' With VB's default Option Compare Binary a = comparison on it is case-sensitive, so any text
    ''' assigned here must match a compared literal exactly, character for character.
    ''' </summary>
    Public Port_open_modem As String = "Port not open"
    ''' <summary>
    ''' Same text-as-state pattern as the port field: it reads "Connection inactive" until some
    ''' other part assigns a different text. It is independent of Port_open_modem, so the two texts
    ''' can disagree if only one of them is updated.
    ''' </summary>
    Public Modem_connection As String = "Connection inactive"


    ''' <summary>
    ''' Dial and hang-up requests are tracked as two separate Booleans, both False at start; nothing
    ''' here keeps them mutually exclusive.
    ''' </summary>
    Public Modem_anwahl__ As Boolean = False
    ''' <summary>
    ''' Like Modem_anwahl__, this flag keeps its value until it is explicitly reset, so a True left
    ''' over from one hang-up is still True for the next reader.
    ''' </summary>
    Public Modem_auflegen__ As Boolean = False
    ' XCOMM

    ' XVARI
    ' SPECIAL DAY DATALOGGER
    Structure SPECIAL_DAY_DATALOGGER
        ''' <summary>
        ''' SPECIAL_DAY_DATALOGGER holds one byte-array reference per slot, numbered 00 to 99,
        ''' giving one hundred slots. VB allows no array bounds on Structure fields, so each one
        ''' starts as Nothing and must be assigned or ReDim'd before indexing, or a
        ''' NullReferenceException follows. Copying the structure copies only the references, so
        ''' both copies then share the same byte arrays.
        ''' </summary>
        Dim day_special_day_00() As Byte
        Dim day_special_day_01() As Byte
        Dim day_special_day_02() As Byte
        Dim day_special_day_03() As Byte
        Dim day_special_day_04() As Byte
        Dim day_special_day_05() As Byte
        Dim day_special_day_06() As Byte
        Dim day_special_day_07() As Byte
        Dim day_special_day_08() As Byte
        Dim day_special_day_09() As Byte
        Dim day_special_day_10() As Byte
        Dim day_special_day_11() As Byte
        Dim day_special_day_12() As Byte
        Dim day_special_day_13() As Byte
        Dim day_special_day_14() As Byte
        Dim day_special_day_15() As Byte
        Dim day_special_day_16() As Byte
        Dim day_special_day_17() As Byte
        Dim day_special_day_18() As Byte
        Dim day_special_day_19() As Byte
        Dim day_special_day_20() As Byte
        Dim day_special_day_21() As Byte
        Dim day_special_day_22() As Byte
        Dim day_special_day_23() As Byte
        Dim day_special_day_24() As Byte
        Dim day_special_day_25() As Byte
        Dim day_special_day_26() As Byte
        Dim day_special_day_27() As Byte
        Dim day_special_day_28() As Byte
        Dim day_special_day_29() As Byte
        ''' <summary>
        ''' The slot number is part of each field name rather than an index, so code that walks all
        ''' slots must name each field in turn; a loop counter cannot select day_special_day_30
        ''' directly.
        ''' </summary>
        Dim day_special_day_30() As Byte
        Dim day_special_day_31() As Byte
        Dim day_special_day_32() As Byte
        Dim day_special_day_33() As Byte
        Dim day_special_day_34() As Byte
        Dim day_special_day_35() As Byte
        Dim day_special_day_36() As Byte
        Dim day_special_day_37() As Byte
        Dim day_special_day_38() As Byte
        Dim day_special_day_39() As Byte
        Dim day_special_day_40() As Byte
        Dim day_special_day_41() As Byte
        Dim day_special_day_42() As Byte
        Dim day_special_day_43() As Byte
        Dim day_special_day_44() As Byte
        Dim day_special_day_45() As Byte
        Dim day_special_day_46() As Byte
        Dim day_special_day_47() As Byte
        Dim day_special_day_48() As Byte
        Dim day_special_day_49() As Byte
        Dim day_special_day_50() As Byte
        Dim day_special_day_51() As Byte
        Dim day_special_day_52() As Byte
        Dim day_special_day_53() As Byte
        Dim day_special_day_54() As Byte
        Dim day_special_day_55() As Byte
        Dim day_special_day_56() As Byte
        Dim day_special_day_57() As Byte
        Dim day_special_day_58() As Byte
        Dim day_special_day_59() As Byte
        Dim day_special_day_60() As Byte
        Dim day_special_day_61() As Byte
        Dim day_special_day_62() As Byte
        Dim day_special_day_63() As Byte
        Dim day_special_day_64() As Byte
        Dim day_special_day_65() As Byte
        Dim day_special_day_66() As Byte
        Dim day_special_day_67() As Byte
        Dim day_special_day_68() As Byte
        Dim day_special_day_69() As Byte
        Dim day_special_day_70() As Byte
        Dim day_special_day_71() As Byte
        Dim day_special_day_72() As Byte
        Dim day_special_day_73() As Byte
        Dim day_special_day_74() As Byte
        Dim day_special_day_75() As Byte
        Dim day_special_day_76() As Byte
        Dim day_special_day_77() As Byte
        Dim day_special_day_78() As Byte
        Dim day_special_day_79() As Byte
        Dim day_special_day_80() As Byte
        Dim day_special_day_81() As Byte
        Dim day_special_day_82() As Byte
        Dim day_special_day_83() As Byte
        Dim day_special_day_84() As Byte
        Dim day_special_day_85() As Byte
        Dim day_special_day_86() As Byte
        Dim day_special_day_87() As Byte
        Dim day_special_day_88() As Byte
        Dim day_special_day_89() As Byte
        Dim day_special_day_90() As Byte
        Dim day_special_day_91() As Byte
        Dim day_special_day_92() As Byte
        Dim day_special_day_93() As Byte
        Dim day_special_day_94() As Byte
        Dim day_special_day_95() As Byte
        Dim day_special_day_96() As Byte
        Dim day_special_day_97() As Byte
        Dim day_special_day_98() As Byte
        ''' <summary>
        ''' day_special_day_99 is the last slot; there is no slot 100 in this structure.
        ''' </summary>
        Dim day_special_day_99() As Byte
    End Structure


    ' AVERAGE DAY DATALOGGER
    Structure AVERAGE_DAYVALUES
        ''' <summary>
        ''' AVERAGE_DAYVALUES is one day's record: sixteen address and sixteen serial-number slots
        ''' numbered 00 to 15, day totals and extremes, five relay on-times and sixteen per-device
        ''' blocks. Integer fields start at 0 and String fields at Nothing in a new instance, so an
        ''' unfilled slot reads as address 0 with no serial number.
        ''' </summary>
        Dim Adress_Device_00 As Integer
        Dim Adress_Device_01 As Integer
        Dim Adress_Device_02 As Integer
        Dim Adress_Device_03 As Integer
        Dim Adress_Device_04 As Integer
        Dim Adress_Device_05 As Integer
        Dim Adress_Device_06 As Integer
        Dim Adress_Device_07 As Integer
        Dim Adress_Device_08 As Integer
        Dim Adress_Device_09 As Integer
        Dim Adress_Device_10 As Integer
        Dim Adress_Device_11 As Integer
        Dim Adress_Device_12 As Integer
        Dim Adress_Device_13 As Integer
        Dim Adress_Device_14 As Integer
        Dim Adress_Device_15 As Integer
        ''' <summary>
        ''' The serial-number slots run 00 to 15 like the address slots above, so slot n of one
        ''' group lines up by number with slot n of the other; nothing in the type ties them
        ''' together beyond that shared numbering.
        ''' </summary>
        Dim Serialnumber_Device_00 As String
        Dim Serialnumber_Device_01 As String
        Dim Serialnumber_Device_02 As String
        Dim Serialnumber_Device_03 As String
        Dim Serialnumber_Device_04 As String
        Dim Serialnumber_Device_05 As String
        Dim Serialnumber_Device_06 As String
        Dim Serialnumber_Device_07 As String
        Dim Serialnumber_Device_08 As String
        Dim Serialnumber_Device_09 As String
        Dim Serialnumber_Device_10 As String
        Dim Serialnumber_Device_11 As String
        Dim Serialnumber_Device_12 As String
        Dim Serialnumber_Device_13 As String
        Dim Serialnumber_Device_14 As String
        Dim Serialnumber_Device_15 As String
        ''' <summary>
        ''' The date is held as a String, so the type enforces no date format or validity. Sorting
        ''' or comparing these values compares text, which only follows calendar order if every
        ''' writer uses a fixed-width, year-first format.
        ''' </summary>
        Dim datum As String
        ''' <summary>
        ''' The day_ah totals are Long, 64 bits, while the minimum and maximum readings below are
        ''' 32-bit Integer. Assigning such a Long into an Integer field raises an OverflowException
        ''' once it passes 2,147,483,647 under default overflow checking.
        ''' </summary>
        Dim day_ah_in As Long
        Dim day_ah_out As Long
        ''' <summary>
        ''' Each reading comes as a min and max pair; the type does not enforce min &lt;= max, and a
        ''' new instance has both at 0.
        ''' </summary>
        Dim ubat_min As Integer
        Dim ubat_max As Integer
        Dim soc_min As Integer
        Dim soc_max As Integer
        Dim temp_min As Integer
        Dim temp_max As Integer
        ''' <summary>
        ''' number_LVD and number_bus_errors are plain Integer counters for the day, starting at 0.
        ''' </summary>
        Dim number_LVD As Integer
        Dim number_bus_errors As Integer
        ''' <summary>
        ''' The five relay on-time fields, one per relay, match by number the five relay blocks of
        ''' SETTINGS_MCU and SETTINGS_RELAY_MCU; the type fixes no time unit for them.
        ''' </summary>
        Dim relay1_on_time As Integer
        Dim relay2_on_time As Integer
        Dim relay3_on_time As Integer
        Dim relay4_on_time As Integer
        Dim relay5_on_time As Integer
        'GERÄTE
        ' Gerät 1
        Dim device1_PV_voltage__Ahout As Integer
        ''' <summary>
        ''' Device blocks are numbered 1 to 16 while the address and serial slots above run 00 to
        ''' 15, so matched by position device1 pairs with slot 00. Each block repeats the same six
        ''' fields with the same types.
        ''' </summary>
        Dim device1_day_Ah__Ahin As Integer
        ''' <summary>
        ''' Within each device block the Wh fields are Long while the Ah fields, the maximum current
        ''' and the status are Integer, so only the Wh values have 64-bit range.
        ''' </summary>
        Dim device1_Wh_Whout As Long
        Dim device1_Whin As Long
        ''' <summary>
        ''' day_max_current keeps one Integer per device and day: the maximum itself, not when it
        ''' occurred.
        ''' </summary>
        Dim device1_day_max_current As Integer
        ''' <summary>
        ''' The status is one Integer per device; this type stores it as a number and gives it no
        ''' further structure.
        ''' </summary>
        Dim device1_status As Integer
        ' Gerät 2
        Dim device2_PV_voltage__Ahout As Integer
        Dim device2_day_Ah__Ahin As Integer
        Dim device2_Wh_Whout As Long
        Dim device2_Whin As Long
        Dim device2_day_max_current As Integer
        Dim device2_status As Integer
        ' Gerät 3
        Dim device3_PV_voltage__Ahout As Integer
        Dim device3_day_Ah__Ahin As Integer
        Dim device3_Wh_Whout As Long
        Dim device3_Whin As Long
        Dim device3_day_max_current As Integer
        Dim device3_status As Integer
        ' Gerät 4
        Dim device4_PV_voltage__Ahout As Integer
        Dim device4_day_Ah__Ahin As Integer
        Dim device4_Wh_Whout As Long
        Dim device4_Whin As Long
        Dim device4_day_max_current As Integer
        Dim device4_status As Integer
        ' Gerät 5
        Dim device5_PV_voltage__Ahout As Integer
        Dim device5_day_Ah__Ahin As Integer
        Dim device5_Wh_Whout As Long
        Dim device5_Whin As Long
        Dim device5_day_max_current As Integer
        Dim device5_status As Integer
        ' Gerät 6
        Dim device6_PV_voltage__Ahout As Integer
        Dim device6_day_Ah__Ahin As Integer
        Dim device6_Wh_Whout As Long
        Dim device6_Whin As Long
        Dim device6_day_max_current As Integer
        Dim device6_status As Integer
        ' Gerät 7
        Dim device7_PV_voltage__Ahout As Integer
        Dim device7_day_Ah__Ahin As Integer
        Dim device7_Wh_Whout As Long
        Dim device7_Whin As Long
        Dim device7_day_max_current As Integer
        Dim device7_status As Integer
        ' Gerät 8
        Dim device8_PV_voltage__Ahout As Integer
        Dim device8_day_Ah__Ahin As Integer
        Dim device8_Wh_Whout As Long
        Dim device8_Whin As Long
        Dim device8_day_max_current As Integer
        Dim device8_status As Integer
        ' Gerät 9
        Dim device9_PV_voltage__Ahout As Integer
        Dim device9_day_Ah__Ahin As Integer
        Dim device9_Wh_Whout As Long
        Dim device9_Whin As Long
        Dim device9_day_max_current As Integer
        Dim device9_status As Integer
        ' Gerät 10
        Dim device10_PV_voltage__Ahout As Integer
        Dim device10_day_Ah__Ahin As Integer
        Dim device10_Wh_Whout As Long
        Dim device10_Whin As Long
        Dim device10_day_max_current As Integer
        Dim device10_status As Integer
        ' Gerät 11
        Dim device11_PV_voltage__Ahout As Integer
        Dim device11_day_Ah__Ahin As Integer
        Dim device11_Wh_Whout As Long
        Dim device11_Whin As Long
        Dim device11_day_max_current As Integer
        Dim device11_status As Integer
        ' Gerät 12
        Dim device12_PV_voltage__Ahout As Integer
        Dim device12_day_Ah__Ahin As Integer
        Dim device12_Wh_Whout As Long
        Dim device12_Whin As Long
        Dim device12_day_max_current As Integer
        Dim device12_status As Integer
        ' Gerät 13
        Dim device13_PV_voltage__Ahout As Integer
        Dim device13_day_Ah__Ahin As Integer
        Dim device13_Wh_Whout As Long
        Dim device13_Whin As Long
        Dim device13_day_max_current As Integer
        Dim device13_status As Integer
        ' Gerät 14
        Dim device14_PV_voltage__Ahout As Integer
        Dim device14_day_Ah__Ahin As Integer
        Dim device14_Wh_Whout As Long
        Dim device14_Whin As Long
        Dim device14_day_max_current As Integer
        Dim device14_status As Integer
        ' Gerät 15
        Dim device15_PV_voltage__Ahout As Integer
        Dim device15_day_Ah__Ahin As Integer
        Dim device15_Wh_Whout As Long
        Dim device15_Whin As Long
        Dim device15_day_max_current As Integer
        Dim device15_status As Integer
        ' Gerät 16
        Dim device16_PV_voltage__Ahout As Integer
        Dim device16_day_Ah__Ahin As Integer
        Dim device16_Wh_Whout As Long
        Dim device16_Whin As Long
        Dim device16_day_max_current As Integer
        ''' <summary>
        ''' device16 closes the sixteen blocks; the record has no fields for a seventeenth device.
        ''' </summary>
        Dim device16_status As Integer
    End Structure

    ' EINSTELLUNGEN INFORMATIONEN LOADER
    Structure SETTINGS_MCU
        ''' <summary>
        ''' SETTINGS_MCU keeps one settings set as separate fields: a datalogger interval, battery
        ''' amp-hours, two emergency voltage levels, five relay blocks, parallel-system addresses,
        ''' and charging and system options. Numeric settings are Integer with no unit or range
        ''' stored in the type, so the scaling used when filling them must match the one used when
        ''' reading them.
        ''' </summary>
        Dim intervall_short_time_datalogger As Integer
        ''' <summary>
        ''' battery_amperehours is a whole Integer, so a fractional value cannot be stored here
        ''' without scaling.
        ''' </summary>
        Dim battery_amperehours As Integer
        ''' <summary>
        ''' The emergency high and low levels are independent Integers; the type does not check that
        ''' the high level lies above the low one.
        ''' </summary>
        Dim emergency_high_voltage_level As Integer
        Dim emergency_low_voltage_level As Integer
        ' Relay 1
        Dim relaise_1_conditions As String
        ''' <summary>
        ''' Each relay has two on/off windows, each time split into an hours and a minutes Integer.
        ''' Nothing bounds them to 0-23 and 0-59, so a minute-of-day value such as hours * 60 +
        ''' minutes (18 and 30 give 1110) is only meaningful while writers keep to those ranges.
        ''' </summary>
        Dim relaise_1_time_1_on_hours As Integer
        Dim relaise_1_time_1_on_minutes As Integer
        Dim relaise_1_time_1_off_hours As Integer
        Dim relaise_1_time_1_off_minutes As Integer
        ''' <summary>
        ''' The second window has the same four fields as the first; no flag in this structure marks
        ''' a window as unused, so an unfilled window simply reads 0:00 to 0:00.
        ''' </summary>
        Dim relaise_1_time_2_on_hours As Integer
        Dim relaise_1_time_2_on_minutes As Integer
        Dim relaise_1_time_2_off_hours As Integer
        Dim relaise_1_time_2_off_minutes As Integer
        ''' <summary>
        ''' Voltage and SOC thresholds come as separate on and off values, so the two can differ;
        ''' the type sets no order between them.
        ''' </summary>
        Dim relaise_1_battery_voltage_on As Integer
        Dim relaise_1_battery_voltage_off As Integer
        Dim relaise_1_battery_SOC_on As Integer
        Dim relaise_1_battery_SOC_off As Integer
        ' Relay 2
        Dim relaise_2_conditions As String
        ''' <summary>
        ''' Relays 2 to 5 repeat relay 1's thirteen fields with only the number in the name changed,
        ''' so a field added to one relay block has to be added to all five by hand to keep them
        ''' alike.
        ''' </summary>
        Dim relaise_2_time_1_on_hours As Integer
        Dim relaise_2_time_1_on_minutes As Integer
        Dim relaise_2_time_1_off_hours As Integer
        Dim relaise_2_time_1_off_minutes As Integer
        Dim relaise_2_time_2_on_hours As Integer
        Dim relaise_2_time_2_on_minutes As Integer
        Dim relaise_2_time_2_off_hours As Integer
        Dim relaise_2_time_2_off_minutes As Integer
        Dim relaise_2_battery_voltage_on As Integer
        Dim relaise_2_battery_voltage_off As Integer
        Dim relaise_2_battery_SOC_on As Integer
        Dim relaise_2_battery_SOC_off As Integer
        ' Relay 3
        Dim relaise_3_conditions As String
        ''' <summary>
        ''' Because each relay is a set of named fields rather than an array element, code handling
        ''' a relay by number has to branch on that number to reach the relaise_3 fields.
        ''' </summary>
        Dim relaise_3_time_1_on_hours As Integer
        Dim relaise_3_time_1_on_minutes As Integer
        Dim relaise_3_time_1_off_hours As Integer
        Dim relaise_3_time_1_off_minutes As Integer
        Dim relaise_3_time_2_on_hours As Integer
        Dim relaise_3_time_2_on_minutes As Integer
        Dim relaise_3_time_2_off_hours As Integer
        Dim relaise_3_time_2_off_minutes As Integer
        Dim relaise_3_battery_voltage_on As Integer
        Dim relaise_3_battery_voltage_off As Integer
        Dim relaise_3_battery_SOC_on As Integer
        Dim relaise_3_battery_SOC_off As Integer
        ' Relay 4
        Dim relaise_4_conditions As String
        Dim relaise_4_time_1_on_hours As Integer
        Dim relaise_4_time_1_on_minutes As Integer
        Dim relaise_4_time_1_off_hours As Integer
        Dim relaise_4_time_1_off_minutes As Integer
        Dim relaise_4_time_2_on_hours As Integer
        Dim relaise_4_time_2_on_minutes As Integer
        Dim relaise_4_time_2_off_hours As Integer
        Dim relaise_4_time_2_off_minutes As Integer
        Dim relaise_4_battery_voltage_on As Integer
        Dim relaise_4_battery_voltage_off As Integer
        Dim relaise_4_battery_SOC_on As Integer
        Dim relaise_4_battery_SOC_off As Integer
        ' Relay 5
        Dim relaise_5_conditions As String
        Dim relaise_5_time_1_on_hours As Integer
        Dim relaise_5_time_1_on_minutes As Integer
        Dim relaise_5_time_1_off_hours As Integer
        Dim relaise_5_time_1_off_minutes As Integer
        Dim relaise_5_time_2_on_hours As Integer
        Dim relaise_5_time_2_on_minutes As Integer
        Dim relaise_5_time_2_off_hours As Integer
        Dim relaise_5_time_2_off_minutes As Integer
        Dim relaise_5_battery_voltage_on As Integer
        Dim relaise_5_battery_voltage_off As Integer
        Dim relaise_5_battery_SOC_on As Integer
        Dim relaise_5_battery_SOC_off As Integer
        ' PARALLEL SYSTEM
        Dim number_of_parallel_connected_MPS As Integer
        Dim adress_parallel_MPS1 As Integer
        Dim adress_parallel_MPS2 As Integer
        Dim adress_parallel_MPS3 As Integer
        ' CHARGE CONDITIONS
        'FLOAT
        Dim Float_voltage As Integer
        ''' <summary>
        ''' Float, Boost, Equal and Maincharge each hold a voltage, an activation voltage or
        ''' interval, and a time period as Integers. Float has no on/off flag, while the other three
        ''' each have an _active Boolean that starts False.
        ''' </summary>
        Dim Float_activation_voltage As Integer
        Dim Float_time_periode_minutes As Integer
        'BOOST
        Dim Boostmode_active As Boolean
        ''' <summary>
        ''' Boost has two time fields, Boost_time_periode with no unit in its name and
        ''' Boost_daily_time_periode_minutes; only the latter names its unit.
        ''' </summary>
        Dim Boost_voltage As Integer
        Dim Boost_activation_voltage As Integer
        Dim Boost_time_periode As Integer
        Dim Boost_daily_time_periode_minutes As Integer
        'EQUAL
        Dim Equalmode_active As Boolean
        ''' <summary>
        ''' The Equal fields follow the Float set, with the Equalmode_active flag in front.
        ''' </summary>
        Dim Equal_voltage As Integer
        Dim Equal_activation_voltage As Integer
        Dim Equal_time_periode_minutes As Integer
        'BULK
        Dim Maincharge_mode_active As Boolean
        ''' <summary>
        ''' The Maincharge group pairs a day interval with a minute period, both Integers with no
        ''' range stored.
        ''' </summary>
        Dim Maincharge_voltage As Integer
        Dim Maincharge_day_intervall As Integer
        Dim Maincharge_time_periode_minutes As Integer
        'TEMPERATURE
        Dim Temperature_compensation_mV_per_T As Integer
        ''' <summary>
        ''' The choice between PWM and bank switching is held as a String, so it is compared as
        ''' text; the three Bank_Switching numbers beside it stay stored whatever that text says.
        ''' </summary>
        Dim PWM_or_Bank_Switching As String
        Dim Bank_Switching_high_level As Integer
        Dim Bank_Switching_low_level As Integer
        Dim Bank_Switching_min_off_time As Integer
        ' SYSTEM CONDITIONS
        Dim System_voltage As String
        ''' <summary>
        ''' System voltage and battery type are text rather than numbers, so an unexpected spelling
        ''' is stored as it is and not rejected by the type.
        ''' </summary>
        Dim battery_type As String

    End Structure

    ' EINSTELLUNGEN INFORMATIONEN LOAD
    Structure SETTINGS_MPS_LOAD
        ''' <summary>
        ''' SETTINGS_MPS_LOAD describes one MPS load, picked out by adress. Its manual switch, two
        ''' timers with on and off times, and SOC and battery-voltage thresholds are all plain
        ''' fields, starting at False or 0.
        ''' </summary>
        Dim adress As Integer
        Dim manual_on_off As Boolean
        ''' <summary>
        ''' soc_voltage_controlled is text rather than a Boolean, so its possible values are
        ''' whatever strings the writer stores.
        ''' </summary>
        Dim soc_voltage_controlled As String
        ''' <summary>
        ''' Each timer has its own active flag; the matching on and off times below stay stored even
        ''' while that flag is False.
        ''' </summary>
        Dim timer1_active As Boolean
        Dim timer2_active As Boolean
        Dim on_time1_hours As Integer
        Dim on_time1_minutes As Integer
        Dim off_time1_hours As Integer
        Dim off_time1_minutes As Integer
        Dim on_time2_hours As Integer
        Dim on_time2_minutes As Integer
        Dim off_time2_hours As Integer
        Dim off_time2_minutes As Integer
        ''' <summary>
        ''' The on/off SOC and battery-voltage thresholds are Integers with no order enforced
        ''' between on and off.
        ''' </summary>
        Dim on_SOC As Integer
        Dim off_SOC As Integer
        Dim on_Battery_voltage As Integer
        Dim off_Battery_voltage As Integer
    End Structure

    ''' <summary>
    ''' status_devices_the_bus(1) declares an upper bound of 1, so it holds two bytes, indexes 0 and
    ''' 1; index 2 throws an IndexOutOfRangeException.
    ''' </summary>
    Public status_devices_the_bus(1) As Byte

    ''' <summary>
    ''' The upper bound 100 gives 101 Byte slots, indexes 0 to 100, so a device address can index it
    ''' directly only while it stays within 0..100. Each slot holds 0 to 255 and starts at 0.
    ''' </summary>
    Public status_device_adresses(100) As Byte

    ' RELAY_EINSTELLUNGEN INFORMATIONEN LOADER
    Structure SETTINGS_RELAY_MCU

        ' RELAY  1
        Dim relaise_1_conditions As String
        ''' <summary>
        ''' SETTINGS_RELAY_MCU extends each relay block of SETTINGS_MCU with an exercise mode and
        ''' its interval, period and start hour, three event-controller levels, a reset rule, a
        ''' normally-active flag and event Booleans grouped by device kind. All five relay blocks
        ''' carry the same field set, so code filling or reading them by relay number must keep the
        ''' five in step.
        ''' </summary>
        Dim relaise_1_exercisemode As Boolean
        ''' <summary>
        ''' The time windows and thresholds repeat those in SETTINGS_MCU, but the two structures are
        ''' separate values: filling one does not update the other, so both must be written when
        ''' both are used.
        ''' </summary>
        Dim relaise_1_time_1_on_hours As Integer
        Dim relaise_1_time_1_on_minutes As Integer
        Dim relaise_1_time_1_off_hours As Integer
        Dim relaise_1_time_1_off_minutes As Integer
        Dim relaise_1_time_2_on_hours As Integer
        Dim relaise_1_time_2_on_minutes As Integer
        Dim relaise_1_time_2_off_hours As Integer
        Dim relaise_1_time_2_off_minutes As Integer
        Dim relaise_1_battery_voltage_on As Integer
        Dim relaise_1_battery_voltage_off As Integer
        Dim relaise_1_battery_SOC_on As Integer
        Dim relaise_1_battery_SOC_off As Integer
        ''' <summary>
        ''' The exercise interval counts days, the period minutes and the start an hour, as the
        ''' field names give; nothing bounds the start hour to 0-23.
        ''' </summary>
        Dim relaise_1_excerise_intervall_in_days As Integer
        Dim relaise_1_excerise_periode_in_minutes As Integer
        Dim relaise_1_excerise_start_hour As Integer
        ''' <summary>
        ''' The three event-controller fields are Integer levels for battery voltage, SOC and
        ''' battery temperature, whose names match the lower and higher event flags below.
        ''' </summary>
        Dim relaise_1_battery_voltage_event_controller As Integer
        Dim relaise_1_battery_SOC_event_controller As Integer
        Dim relaise_1_battery_temperature_event_controller As Integer
        ''' <summary>
        ''' Both Booleans start False in a new instance, so a relay block nobody filled reads as not
        ''' normally active and not waiting for a reset command.
        ''' </summary>
        Dim relaise_1_Reset_only_after_Resetcommand As Boolean
        Dim relaise_1_Relay_normally_active As Boolean
        ' RELAY1
        Dim relaise_1_event_MCU_devices_lost As Boolean
        ''' <summary>
        ''' The MCU event flags come as pairs for internal temperature, battery voltage and SOC, one
        ''' for below and one for above the event value, plus flags for lost devices, power-up, bus
        ''' problem and overvoltage: ten per relay.
        ''' </summary>
        Dim relaise_1_event_MCU_power_up As Boolean
        Dim relaise_1_event_MCU_bus_problem As Boolean
        Dim relaise_1_event_MCU_battery_overvoltage As Boolean
        Dim relaise_1_event_MCU_intern_Temp_lower_Temp_event_value As Boolean
        Dim relaise_1_event_MCU_intern_Temp_higher_Temp_event_value As Boolean
        Dim relaise_1_event_MCU_Bat_voltage_lower_Bat_voltage_event_value As Boolean
        Dim relaise_1_event_MCU_Bat_voltage_higher_Bat_voltage_event_value As Boolean
        Dim relaise_1_event_MCU_SOC_lower_SOC_event_value As Boolean
        Dim relaise_1_event_MCU_SOC_higher_SOC_event_value As Boolean
        ' RELAY 1
        Dim relaise_1_event_MPS_Load_switch_off As Boolean
        ''' <summary>
        ''' The MPS flags split into load events, charger events and one MCS overflow flag. Load and
        ''' charger each have their own bat_measurement_diff_to_MCU flag, so the two are set
        ''' independently.
        ''' </summary>
        Dim relaise_1_event_MPS_Load_HVD_exceed As Boolean
        Dim relaise_1_event_MPS_Load_LVD_exceed As Boolean
        Dim relaise_1_event_MPS_Load_EVD_exceed As Boolean
        Dim relaise_1_event_MPS_Load_I_nominal_exceed As Boolean
        Dim relaise_1_event_MPS_Load_temperature_90_exceed As Boolean
        Dim relaise_1_event_MPS_Load_bat_measurement_diff_to_MCU As Boolean
        ''' <summary>
        ''' Charger event flags begin here with night and off/on and run to the
        ''' measurement-difference flag; the MCS overflow flag after them is the only MCS event in
        ''' each relay block.
        ''' </summary>
        Dim relaise_1_event_MPS_charger_night As Boolean
        Dim relaise_1_event_MPS_charger_off_on As Boolean
        Dim relaise_1_event_MPS_charger_overcurrent As Boolean
        Dim relaise_1_event_MPS_charger_overtemperature As Boolean
        Dim relaise_1_event_MPS_charger_endofcharge_reached As Boolean
        Dim relaise_1_event_MPS_charger_bad_battery As Boolean
        Dim relaise_1_event_MPS_charger_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_1_event_MCS_Overflow As Boolean
        ' RELAY1
        Dim relaise_1_event_MPPT_not_charging As Boolean
        ''' <summary>
        ''' Eight MPPT event flags per relay; their names echo the Boolean status fields of
        ''' STATUS_VALUES_MPPT, though this type does not link the two.
        ''' </summary>
        Dim relaise_1_event_MPPT_not_mpp_tracking As Boolean
        Dim relaise_1_event_MPPT_range_scanning As Boolean
        Dim relaise_1_event_MPPT_too_high_bat_volt As Boolean
        Dim relaise_1_event_MPPT_overcurrent As Boolean
        Dim relaise_1_event_MPPT_high_solarvoltage As Boolean
        Dim relaise_1_event_MPPT_high_intern_temp As Boolean
        Dim relaise_1_event_MPPT_over_temp As Boolean
        ' RELAY  2
        Dim relaise_2_conditions As String
        ''' <summary>
        ''' Relay 2's block begins here and repeats relay 1's fields in the same order, from
        ''' conditions through the last MPPT flag.
        ''' </summary>
        Dim relaise_2_exercisemode As Boolean
        Dim relaise_2_time_1_on_hours As Integer
        Dim relaise_2_time_1_on_minutes As Integer
        Dim relaise_2_time_1_off_hours As Integer
        Dim relaise_2_time_1_off_minutes As Integer
        Dim relaise_2_time_2_on_hours As Integer
        Dim relaise_2_time_2_on_minutes As Integer
        Dim relaise_2_time_2_off_hours As Integer
        Dim relaise_2_time_2_off_minutes As Integer
        Dim relaise_2_battery_voltage_on As Integer
        Dim relaise_2_battery_voltage_off As Integer
        Dim relaise_2_battery_SOC_on As Integer
        Dim relaise_2_battery_SOC_off As Integer
        Dim relaise_2_excerise_intervall_in_days As Integer
        Dim relaise_2_excerise_periode_in_minutes As Integer
        Dim relaise_2_excerise_start_hour As Integer
        Dim relaise_2_battery_voltage_event_controller As Integer
        Dim relaise_2_battery_SOC_event_controller As Integer
        Dim relaise_2_battery_temperature_event_controller As Integer
        Dim relaise_2_Reset_only_after_Resetcommand As Boolean
        Dim relaise_2_Relay_normally_active As Boolean
        ' RELAY 2
        Dim relaise_2_event_MCU_devices_lost As Boolean
        Dim relaise_2_event_MCU_power_up As Boolean
        Dim relaise_2_event_MCU_bus_problem As Boolean
        Dim relaise_2_event_MCU_battery_overvoltage As Boolean
        Dim relaise_2_event_MCU_intern_Temp_lower_Temp_event_value As Boolean
        Dim relaise_2_event_MCU_intern_Temp_higher_Temp_event_value As Boolean
        Dim relaise_2_event_MCU_Bat_voltage_lower_Bat_voltage_event_value As Boolean
        Dim relaise_2_event_MCU_Bat_voltage_higher_Bat_voltage_event_value As Boolean
        Dim relaise_2_event_MCU_SOC_lower_SOC_event_value As Boolean
        Dim relaise_2_event_MCU_SOC_higher_SOC_event_value As Boolean
        ' RELAY 2
        Dim relaise_2_event_MPS_Load_switch_off As Boolean
        Dim relaise_2_event_MPS_Load_HVD_exceed As Boolean
        Dim relaise_2_event_MPS_Load_LVD_exceed As Boolean
        Dim relaise_2_event_MPS_Load_EVD_exceed As Boolean
        Dim relaise_2_event_MPS_Load_I_nominal_exceed As Boolean
        Dim relaise_2_event_MPS_Load_temperature_90_exceed As Boolean
        Dim relaise_2_event_MPS_Load_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_2_event_MPS_charger_night As Boolean
        Dim relaise_2_event_MPS_charger_off_on As Boolean
        Dim relaise_2_event_MPS_charger_overcurrent As Boolean
        Dim relaise_2_event_MPS_charger_overtemperature As Boolean
        Dim relaise_2_event_MPS_charger_endofcharge_reached As Boolean
        Dim relaise_2_event_MPS_charger_bad_battery As Boolean
        Dim relaise_2_event_MPS_charger_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_2_event_MCS_Overflow As Boolean
        ' RELAY 2
        Dim relaise_2_event_MPPT_not_charging As Boolean
        Dim relaise_2_event_MPPT_not_mpp_tracking As Boolean
        Dim relaise_2_event_MPPT_range_scanning As Boolean
        Dim relaise_2_event_MPPT_too_high_bat_volt As Boolean
        Dim relaise_2_event_MPPT_overcurrent As Boolean
        Dim relaise_2_event_MPPT_high_solarvoltage As Boolean
        Dim relaise_2_event_MPPT_high_intern_temp As Boolean
        Dim relaise_2_event_MPPT_over_temp As Boolean
        ' RELAY  3
        Dim relaise_3_conditions As String
        ''' <summary>
        ''' Relay 3 block, with the same field set and order as relay 1.
        ''' </summary>
        Dim relaise_3_exercisemode As Boolean
        Dim relaise_3_time_1_on_hours As Integer
        Dim relaise_3_time_1_on_minutes As Integer
        Dim relaise_3_time_1_off_hours As Integer
        Dim relaise_3_time_1_off_minutes As Integer
        Dim relaise_3_time_2_on_hours As Integer
        Dim relaise_3_time_2_on_minutes As Integer
        Dim relaise_3_time_2_off_hours As Integer
        Dim relaise_3_time_2_off_minutes As Integer
        Dim relaise_3_battery_voltage_on As Integer
        Dim relaise_3_battery_voltage_off As Integer
        Dim relaise_3_battery_SOC_on As Integer
        Dim relaise_3_battery_SOC_off As Integer
        Dim relaise_3_excerise_intervall_in_days As Integer
        Dim relaise_3_excerise_periode_in_minutes As Integer
        Dim relaise_3_excerise_start_hour As Integer
        Dim relaise_3_battery_voltage_event_controller As Integer
        Dim relaise_3_battery_SOC_event_controller As Integer
        Dim relaise_3_battery_temperature_event_controller As Integer
        Dim relaise_3_Reset_only_after_Resetcommand As Boolean
        Dim relaise_3_Relay_normally_active As Boolean
        ' RELAY 3
        Dim relaise_3_event_MCU_devices_lost As Boolean
        Dim relaise_3_event_MCU_power_up As Boolean
        Dim relaise_3_event_MCU_bus_problem As Boolean
        Dim relaise_3_event_MCU_battery_overvoltage As Boolean
        Dim relaise_3_event_MCU_intern_Temp_lower_Temp_event_value As Boolean
        Dim relaise_3_event_MCU_intern_Temp_higher_Temp_event_value As Boolean
        Dim relaise_3_event_MCU_Bat_voltage_lower_Bat_voltage_event_value As Boolean
        Dim relaise_3_event_MCU_Bat_voltage_higher_Bat_voltage_event_value As Boolean
        Dim relaise_3_event_MCU_SOC_lower_SOC_event_value As Boolean
        Dim relaise_3_event_MCU_SOC_higher_SOC_event_value As Boolean
        ' RELAY 3
        Dim relaise_3_event_MPS_Load_switch_off As Boolean
        Dim relaise_3_event_MPS_Load_HVD_exceed As Boolean
        Dim relaise_3_event_MPS_Load_LVD_exceed As Boolean
        Dim relaise_3_event_MPS_Load_EVD_exceed As Boolean
        Dim relaise_3_event_MPS_Load_I_nominal_exceed As Boolean
        Dim relaise_3_event_MPS_Load_temperature_90_exceed As Boolean
        Dim relaise_3_event_MPS_Load_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_3_event_MPS_charger_night As Boolean
        Dim relaise_3_event_MPS_charger_off_on As Boolean
        Dim relaise_3_event_MPS_charger_overcurrent As Boolean
        Dim relaise_3_event_MPS_charger_overtemperature As Boolean
        Dim relaise_3_event_MPS_charger_endofcharge_reached As Boolean
        Dim relaise_3_event_MPS_charger_bad_battery As Boolean
        Dim relaise_3_event_MPS_charger_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_3_event_MCS_Overflow As Boolean
        ' RELAY 3
        Dim relaise_3_event_MPPT_not_charging As Boolean
        Dim relaise_3_event_MPPT_not_mpp_tracking As Boolean
        Dim relaise_3_event_MPPT_range_scanning As Boolean
        Dim relaise_3_event_MPPT_too_high_bat_volt As Boolean
        Dim relaise_3_event_MPPT_overcurrent As Boolean
        Dim relaise_3_event_MPPT_high_solarvoltage As Boolean
        Dim relaise_3_event_MPPT_high_intern_temp As Boolean
        Dim relaise_3_event_MPPT_over_temp As Boolean
        ' RELAY  4
        Dim relaise_4_conditions As String
        ''' <summary>
        ''' Relay 4 block, same field set and order as relay 1. All event Booleans start False, so
        ''' an unfilled relay is tied to no event.
        ''' </summary>
        Dim relaise_4_exercisemode As Boolean
        Dim relaise_4_time_1_on_hours As Integer
        Dim relaise_4_time_1_on_minutes As Integer
        Dim relaise_4_time_1_off_hours As Integer
        Dim relaise_4_time_1_off_minutes As Integer
        Dim relaise_4_time_2_on_hours As Integer
        Dim relaise_4_time_2_on_minutes As Integer
        Dim relaise_4_time_2_off_hours As Integer
        Dim relaise_4_time_2_off_minutes As Integer
        Dim relaise_4_battery_voltage_on As Integer
        Dim relaise_4_battery_voltage_off As Integer
        Dim relaise_4_battery_SOC_on As Integer
        Dim relaise_4_battery_SOC_off As Integer
        Dim relaise_4_excerise_intervall_in_days As Integer
        Dim relaise_4_excerise_periode_in_minutes As Integer
        Dim relaise_4_excerise_start_hour As Integer
        Dim relaise_4_battery_voltage_event_controller As Integer
        Dim relaise_4_battery_SOC_event_controller As Integer
        Dim relaise_4_battery_temperature_event_controller As Integer
        Dim relaise_4_Reset_only_after_Resetcommand As Boolean
        Dim relaise_4_Relay_normally_active As Boolean
        ' RELAY 4
        Dim relaise_4_event_MCU_devices_lost As Boolean
        Dim relaise_4_event_MCU_power_up As Boolean
        Dim relaise_4_event_MCU_bus_problem As Boolean
        Dim relaise_4_event_MCU_battery_overvoltage As Boolean
        Dim relaise_4_event_MCU_intern_Temp_lower_Temp_event_value As Boolean
        Dim relaise_4_event_MCU_intern_Temp_higher_Temp_event_value As Boolean
        Dim relaise_4_event_MCU_Bat_voltage_lower_Bat_voltage_event_value As Boolean
        Dim relaise_4_event_MCU_Bat_voltage_higher_Bat_voltage_event_value As Boolean
        Dim relaise_4_event_MCU_SOC_lower_SOC_event_value As Boolean
        Dim relaise_4_event_MCU_SOC_higher_SOC_event_value As Boolean
        ' RELAY 4
        Dim relaise_4_event_MPS_Load_switch_off As Boolean
        Dim relaise_4_event_MPS_Load_HVD_exceed As Boolean
        Dim relaise_4_event_MPS_Load_LVD_exceed As Boolean
        Dim relaise_4_event_MPS_Load_EVD_exceed As Boolean
        Dim relaise_4_event_MPS_Load_I_nominal_exceed As Boolean
        Dim relaise_4_event_MPS_Load_temperature_90_exceed As Boolean
        Dim relaise_4_event_MPS_Load_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_4_event_MPS_charger_night As Boolean
        Dim relaise_4_event_MPS_charger_off_on As Boolean
        Dim relaise_4_event_MPS_charger_overcurrent As Boolean
        Dim relaise_4_event_MPS_charger_overtemperature As Boolean
        Dim relaise_4_event_MPS_charger_endofcharge_reached As Boolean
        Dim relaise_4_event_MPS_charger_bad_battery As Boolean
        Dim relaise_4_event_MPS_charger_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_4_event_MCS_Overflow As Boolean
        ' RELAY 4
        Dim relaise_4_event_MPPT_not_charging As Boolean
        Dim relaise_4_event_MPPT_not_mpp_tracking As Boolean
        Dim relaise_4_event_MPPT_range_scanning As Boolean
        Dim relaise_4_event_MPPT_too_high_bat_volt As Boolean
        Dim relaise_4_event_MPPT_overcurrent As Boolean
        Dim relaise_4_event_MPPT_high_solarvoltage As Boolean
        Dim relaise_4_event_MPPT_high_intern_temp As Boolean
        Dim relaise_4_event_MPPT_over_temp As Boolean
        ' RELAY  5
        Dim relaise_5_conditions As String
        ''' <summary>
        ''' Relay 5 block, the last one; neither this structure nor the other relay structures has a
        ''' sixth relay.
        ''' </summary>
        Dim relaise_5_exercisemode As Boolean
        Dim relaise_5_time_1_on_hours As Integer
        Dim relaise_5_time_1_on_minutes As Integer
        Dim relaise_5_time_1_off_hours As Integer
        Dim relaise_5_time_1_off_minutes As Integer
        Dim relaise_5_time_2_on_hours As Integer
        Dim relaise_5_time_2_on_minutes As Integer
        Dim relaise_5_time_2_off_hours As Integer
        Dim relaise_5_time_2_off_minutes As Integer
        Dim relaise_5_battery_voltage_on As Integer
        Dim relaise_5_battery_voltage_off As Integer
        Dim relaise_5_battery_SOC_on As Integer
        Dim relaise_5_battery_SOC_off As Integer
        Dim relaise_5_excerise_intervall_in_days As Integer
        Dim relaise_5_excerise_periode_in_minutes As Integer
        Dim relaise_5_excerise_start_hour As Integer
        Dim relaise_5_battery_voltage_event_controller As Integer
        Dim relaise_5_battery_SOC_event_controller As Integer
        Dim relaise_5_battery_temperature_event_controller As Integer
        Dim relaise_5_Reset_only_after_Resetcommand As Boolean
        Dim relaise_5_Relay_normally_active As Boolean
        ' RELAY 5
        Dim relaise_5_event_MCU_devices_lost As Boolean
        Dim relaise_5_event_MCU_power_up As Boolean
        Dim relaise_5_event_MCU_bus_problem As Boolean
        Dim relaise_5_event_MCU_battery_overvoltage As Boolean
        Dim relaise_5_event_MCU_intern_Temp_lower_Temp_event_value As Boolean
        Dim relaise_5_event_MCU_intern_Temp_higher_Temp_event_value As Boolean
        Dim relaise_5_event_MCU_Bat_voltage_lower_Bat_voltage_event_value As Boolean
        Dim relaise_5_event_MCU_Bat_voltage_higher_Bat_voltage_event_value As Boolean
        Dim relaise_5_event_MCU_SOC_lower_SOC_event_value As Boolean
        Dim relaise_5_event_MCU_SOC_higher_SOC_event_value As Boolean
        ' RELAY 5
        Dim relaise_5_event_MPS_Load_switch_off As Boolean
        Dim relaise_5_event_MPS_Load_HVD_exceed As Boolean
        Dim relaise_5_event_MPS_Load_LVD_exceed As Boolean
        Dim relaise_5_event_MPS_Load_EVD_exceed As Boolean
        Dim relaise_5_event_MPS_Load_I_nominal_exceed As Boolean
        Dim relaise_5_event_MPS_Load_temperature_90_exceed As Boolean
        Dim relaise_5_event_MPS_Load_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_5_event_MPS_charger_night As Boolean
        Dim relaise_5_event_MPS_charger_off_on As Boolean
        Dim relaise_5_event_MPS_charger_overcurrent As Boolean
        Dim relaise_5_event_MPS_charger_overtemperature As Boolean
        Dim relaise_5_event_MPS_charger_endofcharge_reached As Boolean
        Dim relaise_5_event_MPS_charger_bad_battery As Boolean
        Dim relaise_5_event_MPS_charger_bat_measurement_diff_to_MCU As Boolean
        Dim relaise_5_event_MCS_Overflow As Boolean
        ' RELAY 5
        Dim relaise_5_event_MPPT_not_charging As Boolean
        Dim relaise_5_event_MPPT_not_mpp_tracking As Boolean
        Dim relaise_5_event_MPPT_range_scanning As Boolean
        Dim relaise_5_event_MPPT_too_high_bat_volt As Boolean
        Dim relaise_5_event_MPPT_overcurrent As Boolean
        Dim relaise_5_event_MPPT_high_solarvoltage As Boolean
        Dim relaise_5_event_MPPT_high_intern_temp As Boolean
        Dim relaise_5_event_MPPT_over_temp As Boolean
    End Structure

    ' STATUSWERTE BESTIMMTER TAG SPEICHERN
    Structure SPECIAL_DAY
        ''' <summary>
        ''' SPECIAL_DAY holds one sampled moment: a time text, two MCU status Integers, the readings
        ''' below, sixteen per-device blocks and a summary. The time is a String, so ordering
        ''' samples by it compares text.
        ''' </summary>
        Dim time As String
        ''' <summary>
        ''' MCU status is held as two separate Integers, and this type gives their contents no
        ''' further structure.
        ''' </summary>
        Dim MCU_Status_1 As Integer
        Dim MCU_Status_2 As Integer
        Dim temperature As Integer ' BATTERIETEMPERATUR ?????
        ''' <summary>
        ''' Ubat_average and soc are Integer, so a fractional value assigned here is rounded to a
        ''' whole number by VB's conversion, with ties going to the even number: 2.5 becomes 2 and
        ''' 3.5 becomes 4.
        ''' </summary>
        Dim Ubat_average As Integer
        Dim soc As Integer
        ' DEVICES
        Dim device1_current As Integer
        ''' <summary>
        ''' Each device block holds a current, a status, a PV-voltage/discharge-current Integer and
        ''' eight status-value texts; the blocks are numbered 1 to 16 and all use the same field
        ''' order.
        ''' </summary>
        Dim device1_status As Integer
        Dim device1_PV_voltage_discharge_current As Integer
        ''' <summary>
        ''' The eight statusvalue fields are Strings, so each status item is kept as text rather
        ''' than a Boolean; they start as Nothing until written.
        ''' </summary>
        Dim device1_statusvalue_1 As String
        Dim device1_statusvalue_2 As String
        Dim device1_statusvalue_3 As String
        Dim device1_statusvalue_4 As String
        Dim device1_statusvalue_5 As String
        Dim device1_statusvalue_6 As String
        Dim device1_statusvalue_7 As String
        Dim device1_statusvalue_8 As String

        Dim device2_current As Integer
        Dim device2_status As Integer
        Dim device2_PV_voltage_discharge_current As Integer
        Dim device2_statusvalue_1 As String
        Dim device2_statusvalue_2 As String
        Dim device2_statusvalue_3 As String
        Dim device2_statusvalue_4 As String
        Dim device2_statusvalue_5 As String
        Dim device2_statusvalue_6 As String
        Dim device2_statusvalue_7 As String
        Dim device2_statusvalue_8 As String

        Dim device3_current As Integer
        Dim device3_status As Integer
        Dim device3_PV_voltage_discharge_current As Integer
        Dim device3_statusvalue_1 As String
        Dim device3_statusvalue_2 As String
        Dim device3_statusvalue_3 As String
        Dim device3_statusvalue_4 As String
        Dim device3_statusvalue_5 As String
        Dim device3_statusvalue_6 As String
        Dim device3_statusvalue_7 As String
        Dim device3_statusvalue_8 As String

        Dim device4_current As Integer
        Dim device4_status As Integer
        Dim device4_PV_voltage_discharge_current As Integer
        Dim device4_statusvalue_1 As String
        Dim device4_statusvalue_2 As String
        Dim device4_statusvalue_3 As String
        Dim device4_statusvalue_4 As String
        Dim device4_statusvalue_5 As String
        Dim device4_statusvalue_6 As String
        Dim device4_statusvalue_7 As String
        Dim device4_statusvalue_8 As String

        Dim device5_current As Integer
        Dim device5_status As Integer
        Dim device5_PV_voltage_discharge_current As Integer
        Dim device5_statusvalue_1 As String
        Dim device5_statusvalue_2 As String
        Dim device5_statusvalue_3 As String
        Dim device5_statusvalue_4 As String
        Dim device5_statusvalue_5 As String
        Dim device5_statusvalue_6 As String
        Dim device5_statusvalue_7 As String
        Dim device5_statusvalue_8 As String

        Dim device6_current As Integer
        Dim device6_status As Integer
        Dim device6_PV_voltage_discharge_current As Integer
        Dim device6_statusvalue_1 As String
        Dim device6_statusvalue_2 As String
        Dim device6_statusvalue_3 As String
        Dim device6_statusvalue_4 As String
        Dim device6_statusvalue_5 As String
        Dim device6_statusvalue_6 As String
        Dim device6_statusvalue_7 As String
        Dim device6_statusvalue_8 As String

        Dim device7_current As Integer
        Dim device7_status As Integer
        Dim device7_PV_voltage_discharge_current As Integer
        Dim device7_statusvalue_1 As String
        Dim device7_statusvalue_2 As String
        Dim device7_statusvalue_3 As String
        Dim device7_statusvalue_4 As String
        Dim device7_statusvalue_5 As String
        Dim device7_statusvalue_6 As String
        Dim device7_statusvalue_7 As String
        Dim device7_statusvalue_8 As String

        Dim device8_current As Integer
        Dim device8_status As Integer
        Dim device8_PV_voltage_discharge_current As Integer
        Dim device8_statusvalue_1 As String
        Dim device8_statusvalue_2 As String
        Dim device8_statusvalue_3 As String
        Dim device8_statusvalue_4 As String
        Dim device8_statusvalue_5 As String
        Dim device8_statusvalue_6 As String
        Dim device8_statusvalue_7 As String
        Dim device8_statusvalue_8 As String

        Dim device9_current As Integer
        Dim device9_status As Integer
        Dim device9_PV_voltage_discharge_current As Integer
        Dim device9_statusvalue_1 As String
        Dim device9_statusvalue_2 As String
        Dim device9_statusvalue_3 As String
        Dim device9_statusvalue_4 As String
        Dim device9_statusvalue_5 As String
        Dim device9_statusvalue_6 As String
        Dim device9_statusvalue_7 As String
        Dim device9_statusvalue_8 As String

        ''' <summary>
        ''' From device10 on the number in the name has two digits, but the fields are otherwise the
        ''' same as device1's.
        ''' </summary>
        Dim device10_current As Integer
        Dim device10_status As Integer
        Dim device10_PV_voltage_discharge_current As Integer
        Dim device10_statusvalue_1 As String
        Dim device10_statusvalue_2 As String
        Dim device10_statusvalue_3 As String
        Dim device10_statusvalue_4 As String
        Dim device10_statusvalue_5 As String
        Dim device10_statusvalue_6 As String
        Dim device10_statusvalue_7 As String
        Dim device10_statusvalue_8 As String

        Dim device11_current As Integer
        Dim device11_status As Integer
        Dim device11_PV_voltage_discharge_current As Integer
        Dim device11_statusvalue_1 As String
        Dim device11_statusvalue_2 As String
        Dim device11_statusvalue_3 As String
        Dim device11_statusvalue_4 As String
        Dim device11_statusvalue_5 As String
        Dim device11_statusvalue_6 As String
        Dim device11_statusvalue_7 As String
        Dim device11_statusvalue_8 As String

        Dim device12_current As Integer
        Dim device12_status As Integer
        Dim device12_PV_voltage_discharge_current As Integer
        Dim device12_statusvalue_1 As String
        Dim device12_statusvalue_2 As String
        Dim device12_statusvalue_3 As String
        Dim device12_statusvalue_4 As String
        Dim device12_statusvalue_5 As String
        Dim device12_statusvalue_6 As String
        Dim device12_statusvalue_7 As String
        Dim device12_statusvalue_8 As String

        Dim device13_current As Integer
        Dim device13_status As Integer
        Dim device13_PV_voltage_discharge_current As Integer
        Dim device13_statusvalue_1 As String
        Dim device13_statusvalue_2 As String
        Dim device13_statusvalue_3 As String
        Dim device13_statusvalue_4 As String
        Dim device13_statusvalue_5 As String
        Dim device13_statusvalue_6 As String
        Dim device13_statusvalue_7 As String
        Dim device13_statusvalue_8 As String

        Dim device14_current As Integer
        Dim device14_status As Integer
        Dim device14_PV_voltage_discharge_current As Integer
        Dim device14_statusvalue_1 As String
        Dim device14_statusvalue_2 As String
        Dim device14_statusvalue_3 As String
        Dim device14_statusvalue_4 As String
        Dim device14_statusvalue_5 As String
        Dim device14_statusvalue_6 As String
        Dim device14_statusvalue_7 As String
        Dim device14_statusvalue_8 As String

        Dim device15_current As Integer
        Dim device15_status As Integer
        Dim device15_PV_voltage_discharge_current As Integer
        Dim device15_statusvalue_1 As String
        Dim device15_statusvalue_2 As String
        Dim device15_statusvalue_3 As String
        Dim device15_statusvalue_4 As String
        Dim device15_statusvalue_5 As String
        Dim device15_statusvalue_6 As String
        Dim device15_statusvalue_7 As String
        Dim device15_statusvalue_8 As String

        Dim device16_current As Integer
        Dim device16_status As Integer
        Dim device16_PV_voltage_discharge_current As Integer
        Dim device16_statusvalue_1 As String
        Dim device16_statusvalue_2 As String
        Dim device16_statusvalue_3 As String
        Dim device16_statusvalue_4 As String
        Dim device16_statusvalue_5 As String
        Dim device16_statusvalue_6 As String
        Dim device16_statusvalue_7 As String
        Dim device16_statusvalue_8 As String

        ' CHARGE MODE MCU
        Dim charge_mode As String
        ''' <summary>
        ''' The MCU summary holds the charge mode and the relay-1 status as text, with Booleans for
        ''' bus problem, overvoltage, external temperature sensor, changed settings and power-up;
        ''' only relay 1 has a status field here.
        ''' </summary>
        Dim bus_problem As Boolean
        Dim overvoltage As Boolean
        Dim status_relay1 As String
        Dim extern_temp_connected As Boolean
        ''' <summary>
        ''' settings_changed here is a single Boolean, while STATUS_VALUES_MCU has both
        ''' settings_changed and setting_changed, so copying into this record has to choose which
        ''' source field to take.
        ''' </summary>
        Dim settings_changed As Boolean
        Dim power_up As Boolean

        ' ZUSAMMENFASSUNG DEVICE
        Dim device_current As Integer
        ''' <summary>
        ''' The summary device fields repeat the three numeric fields of a device block without a
        ''' number, and devices_status_1 to 8 repeat its eight texts. They are separate fields, so
        ''' filling them changes no numbered device block.
        ''' </summary>
        Dim device_status As Integer
        Dim device_PV_voltage_discharge_current As Integer
        ' STATUSWERTE ERLÄUTERUNG
        Dim devices_status_1 As String
        Dim devices_status_2 As String
        Dim devices_status_3 As String
        Dim devices_status_4 As String
        Dim devices_status_5 As String
        Dim devices_status_6 As String
        Dim devices_status_7 As String
        Dim devices_status_8 As String

    End Structure
    ' SYSTEM DATALOGGER VALUES
    Structure SYSTEM_DATALOGGER_VALUES
        ''' <summary>
        ''' SYSTEM_DATALOGGER_VALUES holds running totals: counts of days, power-ups and LVD events,
        ''' week and month counts without a complete boost, and Ah in and out; all start at 0.
        ''' </summary>
        Dim Number_of_days As Integer
        Dim number_of_power_ups As Integer
        Dim number_of_LVD As Integer
        ''' <summary>
        ''' The week and month counts are separate Integers, so neither is derived from the other
        ''' within this type.
        ''' </summary>
        Dim weeks_without_complete_boost As Integer
        Dim months_without_complete_boost As Integer
        ''' <summary>
        ''' Ah_in and Ah_out are Long, giving 64-bit range, so they can pass the Integer limit of
        ''' 2,147,483,647 without overflow.
        ''' </summary>
        Dim Ah_in As Long
        Dim Ah_out As Long
    End Structure

    ' SYSTEM DATALOGGER MONATSWERTE
    Structure MONTHS_DATALOGGER_ONE_DATASET
        ''' <summary>
        ''' MONTHS_DATALOGGER_ONE_DATASET is one month's dataset, with its date kept as text like
        ''' the other datalogger records.
        ''' </summary>
        Dim datum As String
        Dim Ah_in As Long
        Dim Ah_out As Long
        ''' <summary>
        ''' kWh values are Double while Ah values are Long, so energy keeps fractions and charge
        ''' does not. A Double sum can carry binary rounding: 0.1 + 0.2 gives 0.30000000000000004.
        ''' </summary>
        Dim kWh_in As Double
        Dim kWh_out As Double
        ''' <summary>
        ''' Maximum currents and the status are Integer; the min/max pairs for battery voltage, SOC
        ''' and temperature that follow have no order enforced between them.
        ''' </summary>
        Dim max_charge_current As Integer
        Dim max_discharge_current As Integer
        Dim status As Integer
        Dim ubatmin As Integer
        Dim ubatmax As Integer
        Dim soc_min As Integer
        Dim soc_max As Integer
        Dim temp_min As Integer
        Dim temp_max As Integer
        Dim number_of_LVD As Integer
    End Structure

    ' CREATE SYSTEM INFOS
    Structure create_system_infos
        ''' <summary>
        ''' create_system_infos gathers system description texts: grounding, system voltage, battery
        ''' type, MCU type, serial number and sixteen dump_PV_MPS_CHARGER texts numbered 00 to 15.
        ''' Every field is a String, so each starts as Nothing in a new instance.
        ''' </summary>
        Dim grounding As String
        Dim systemvoltage As String
        Dim battery_type As String
        Dim MCU_type As String
        Dim Serialnumber As String
        ''' <summary>
        ''' The sixteen dump_PV_MPS_CHARGER slots use the same 00 to 15 numbering as the address
        ''' slots in AVERAGE_DAYVALUES and DEVICE_ADRESSES.
        ''' </summary>
        Dim dump_PV_MPS_CHARGER_00 As String
        Dim dump_PV_MPS_CHARGER_01 As String
        Dim dump_PV_MPS_CHARGER_02 As String
        Dim dump_PV_MPS_CHARGER_03 As String
        Dim dump_PV_MPS_CHARGER_04 As String
        Dim dump_PV_MPS_CHARGER_05 As String
        Dim dump_PV_MPS_CHARGER_06 As String
        Dim dump_PV_MPS_CHARGER_07 As String
        Dim dump_PV_MPS_CHARGER_08 As String
        Dim dump_PV_MPS_CHARGER_09 As String
        Dim dump_PV_MPS_CHARGER_10 As String
        Dim dump_PV_MPS_CHARGER_11 As String
        Dim dump_PV_MPS_CHARGER_12 As String
        Dim dump_PV_MPS_CHARGER_13 As String
        Dim dump_PV_MPS_CHARGER_14 As String
        Dim dump_PV_MPS_CHARGER_15 As String
    End Structure

    ''' <summary>
    ''' special_day_bytes_all is a single shared instance of SPECIAL_DAY_DATALOGGER. Its hundred
    ''' array fields stay Nothing until assigned and are distinct from the module-level arrays of
    ''' the same names below; writing one fills the other only if a field is assigned the module
    ''' array itself.
    ''' </summary>
    Public special_day_bytes_all As SPECIAL_DAY_DATALOGGER
    ''' <summary>
    ''' dummy_array has upper bound 100, so 101 String slots, all Nothing at start.
    ''' </summary>
    Public dummy_array(100) As String

    ''' <summary>
    ''' These buffers are allocated at full size when the module is first used. With the declared
    ''' upper bounds, setting_bytes_2 and setting_relay_bytes_2 hold 10001 bytes each, and every
    ''' byte starts at 0, so unfilled tail bytes read as 0.
    ''' </summary>
    Public setting_bytes_2(10000) As Byte
    Public setting_relay_bytes_2(10000) As Byte
    ''' <summary>
    ''' datalogger_average_2 is small, 23 bytes for upper bound 22, so reading index 23 or beyond
    ''' throws an IndexOutOfRangeException.
    ''' </summary>
    Public datalogger_average_2(22) As Byte
    ''' <summary>
    ''' day_average_2 has 100001 bytes, the largest single buffer here; day_special_2 has 20001,
    ''' months_data_2 10001 and status_bytes_2 3001.
    ''' </summary>
    Public day_average_2(100000) As Byte
    Public day_special_2(20000) As Byte
    Public months_data_2(10000) As Byte
    Public status_bytes_2(3000) As Byte

    ''' <summary>
    ''' day_special_day_00_, with a trailing underscore, is a separate array from day_special_day_00
    ''' on the next line; the names differ by one character, so a slip in typing selects the other
    ''' buffer without any compile error.
    ''' </summary>
    Public day_special_day_00_(20000) As Byte
    ''' <summary>
    ''' The hundred day_special_day arrays, 00 to 99, hold 20001 bytes each. With
    ''' day_special_day_00_ that makes 101 arrays and 2,020,101 bytes, all allocated when the module
    ''' is first used, whether or not any day is ever loaded.
    ''' </summary>
    Public day_special_day_00(20000) As Byte
    Public day_special_day_01(20000) As Byte
    Public day_special_day_02(20000) As Byte
    Public day_special_day_03(20000) As Byte
    Public day_special_day_04(20000) As Byte
    Public day_special_day_05(20000) As Byte
    Public day_special_day_06(20000) As Byte
    Public day_special_day_07(20000) As Byte
    Public day_special_day_08(20000) As Byte
    Public day_special_day_09(20000) As Byte
    Public day_special_day_10(20000) As Byte
    Public day_special_day_11(20000) As Byte
    Public day_special_day_12(20000) As Byte
    Public day_special_day_13(20000) As Byte
    Public day_special_day_14(20000) As Byte
    Public day_special_day_15(20000) As Byte
    Public day_special_day_16(20000) As Byte
    Public day_special_day_17(20000) As Byte
    Public day_special_day_18(20000) As Byte
    Public day_special_day_19(20000) As Byte
    Public day_special_day_20(20000) As Byte
    Public day_special_day_21(20000) As Byte
    Public day_special_day_22(20000) As Byte
    Public day_special_day_23(20000) As Byte
    Public day_special_day_24(20000) As Byte
    Public day_special_day_25(20000) As Byte
    Public day_special_day_26(20000) As Byte
    Public day_special_day_27(20000) As Byte
    Public day_special_day_28(20000) As Byte
    Public day_special_day_29(20000) As Byte
    Public day_special_day_30(20000) As Byte
    Public day_special_day_31(20000) As Byte
    Public day_special_day_32(20000) As Byte
    Public day_special_day_33(20000) As Byte
    Public day_special_day_34(20000) As Byte
    Public day_special_day_35(20000) As Byte
    Public day_special_day_36(20000) As Byte
    Public day_special_day_37(20000) As Byte
    Public day_special_day_38(20000) As Byte
    Public day_special_day_39(20000) As Byte
    Public day_special_day_40(20000) As Byte
    Public day_special_day_41(20000) As Byte
    Public day_special_day_42(20000) As Byte
    Public day_special_day_43(20000) As Byte
    Public day_special_day_44(20000) As Byte
    Public day_special_day_45(20000) As Byte
    Public day_special_day_46(20000) As Byte
    Public day_special_day_47(20000) As Byte
    Public day_special_day_48(20000) As Byte
    ''' <summary>
    ''' As with the structure fields, each day is its own named array, so choosing a day by number
    ''' means branching to the matching name.
    ''' </summary>
    Public day_special_day_49(20000) As Byte
    Public day_special_day_50(20000) As Byte
    Public day_special_day_51(20000) As Byte
    Public day_special_day_52(20000) As Byte
    Public day_special_day_53(20000) As Byte
    Public day_special_day_54(20000) As Byte
    Public day_special_day_55(20000) As Byte
    Public day_special_day_56(20000) As Byte
    Public day_special_day_57(20000) As Byte
    Public day_special_day_58(20000) As Byte
    Public day_special_day_59(20000) As Byte
    Public day_special_day_60(20000) As Byte
    Public day_special_day_61(20000) As Byte
    Public day_special_day_62(20000) As Byte
    Public day_special_day_63(20000) As Byte
    Public day_special_day_64(20000) As Byte
    Public day_special_day_65(20000) As Byte
    Public day_special_day_66(20000) As Byte
    Public day_special_day_67(20000) As Byte
    Public day_special_day_68(20000) As Byte
    Public day_special_day_69(20000) As Byte
    Public day_special_day_70(20000) As Byte
    Public day_special_day_71(20000) As Byte
    Public day_special_day_72(20000) As Byte
    Public day_special_day_73(20000) As Byte
    Public day_special_day_74(20000) As Byte
    Public day_special_day_75(20000) As Byte
    Public day_special_day_76(20000) As Byte
    Public day_special_day_77(20000) As Byte
    Public day_special_day_78(20000) As Byte
    Public day_special_day_79(20000) As Byte
    Public day_special_day_80(20000) As Byte
    Public day_special_day_81(20000) As Byte
    Public day_special_day_82(20000) As Byte
    Public day_special_day_83(20000) As Byte
    Public day_special_day_84(20000) As Byte
    Public day_special_day_85(20000) As Byte
    Public day_special_day_86(20000) As Byte
    Public day_special_day_87(20000) As Byte
    Public day_special_day_88(20000) As Byte
    Public day_special_day_89(20000) As Byte
    Public day_special_day_90(20000) As Byte
    Public day_special_day_91(20000) As Byte
    Public day_special_day_92(20000) As Byte
    Public day_special_day_93(20000) As Byte
    Public day_special_day_94(20000) As Byte
    Public day_special_day_95(20000) As Byte
    Public day_special_day_96(20000) As Byte
    Public day_special_day_97(20000) As Byte
    Public day_special_day_98(20000) As Byte
    Public day_special_day_99(20000) As Byte
    ''' <summary>
    ''' The hundred day_average_day arrays, 00 to 99, hold 1001 bytes each, 100,100 bytes together,
    ''' far less than the special-day arrays; every byte starts at 0.
    ''' </summary>
    Public day_average_day_00(1000) As Byte
    Public day_average_day_01(1000) As Byte
    Public day_average_day_02(1000) As Byte
    Public day_average_day_03(1000) As Byte
    Public day_average_day_04(1000) As Byte
    Public day_average_day_05(1000) As Byte
    Public day_average_day_06(1000) As Byte
    Public day_average_day_07(1000) As Byte
    Public day_average_day_08(1000) As Byte
    Public day_average_day_09(1000) As Byte
    Public day_average_day_10(1000) As Byte
    Public day_average_day_11(1000) As Byte
    Public day_average_day_12(1000) As Byte
    Public day_average_day_13(1000) As Byte
    Public day_average_day_14(1000) As Byte
    Public day_average_day_15(1000) As Byte
    Public day_average_day_16(1000) As Byte
    Public day_average_day_17(1000) As Byte
    Public day_average_day_18(1000) As Byte
    Public day_average_day_19(1000) As Byte
    Public day_average_day_20(1000) As Byte
    Public day_average_day_21(1000) As Byte
    Public day_average_day_22(1000) As Byte
    Public day_average_day_23(1000) As Byte
    Public day_average_day_24(1000) As Byte
    Public day_average_day_25(1000) As Byte
    Public day_average_day_26(1000) As Byte
    Public day_average_day_27(1000) As Byte
    Public day_average_day_28(1000) As Byte
    Public day_average_day_29(1000) As Byte
    Public day_average_day_30(1000) As Byte
    Public day_average_day_31(1000) As Byte
    Public day_average_day_32(1000) As Byte
    Public day_average_day_33(1000) As Byte
    Public day_average_day_34(1000) As Byte
    Public day_average_day_35(1000) As Byte
    Public day_average_day_36(1000) As Byte
    Public day_average_day_37(1000) As Byte
    Public day_average_day_38(1000) As Byte
    Public day_average_day_39(1000) As Byte
    Public day_average_day_40(1000) As Byte
    Public day_average_day_41(1000) As Byte
    Public day_average_day_42(1000) As Byte
    Public day_average_day_43(1000) As Byte
    Public day_average_day_44(1000) As Byte
    Public day_average_day_45(1000) As Byte
    Public day_average_day_46(1000) As Byte
    Public day_average_day_47(1000) As Byte
    Public day_average_day_48(1000) As Byte
    Public day_average_day_49(1000) As Byte
    Public day_average_day_50(1000) As Byte
    Public day_average_day_51(1000) As Byte
    Public day_average_day_52(1000) As Byte
    Public day_average_day_53(1000) As Byte
    Public day_average_day_54(1000) As Byte
    Public day_average_day_55(1000) As Byte
    Public day_average_day_56(1000) As Byte
    Public day_average_day_57(1000) As Byte
    Public day_average_day_58(1000) As Byte
    Public day_average_day_59(1000) As Byte
    Public day_average_day_60(1000) As Byte
    Public day_average_day_61(1000) As Byte
    Public day_average_day_62(1000) As Byte
    Public day_average_day_63(1000) As Byte
    Public day_average_day_64(1000) As Byte
    Public day_average_day_65(1000) As Byte
    Public day_average_day_66(1000) As Byte
    Public day_average_day_67(1000) As Byte
    Public day_average_day_68(1000) As Byte
    Public day_average_day_69(1000) As Byte
    Public day_average_day_70(1000) As Byte
    Public day_average_day_71(1000) As Byte
    Public day_average_day_72(1000) As Byte
    Public day_average_day_73(1000) As Byte
    Public day_average_day_74(1000) As Byte
    Public day_average_day_75(1000) As Byte
    Public day_average_day_76(1000) As Byte
    Public day_average_day_77(1000) As Byte
    Public day_average_day_78(1000) As Byte
    Public day_average_day_79(1000) As Byte
    Public day_average_day_80(1000) As Byte
    Public day_average_day_81(1000) As Byte
    Public day_average_day_82(1000) As Byte
    Public day_average_day_83(1000) As Byte
    Public day_average_day_84(1000) As Byte
    Public day_average_day_85(1000) As Byte
    Public day_average_day_86(1000) As Byte
    Public day_average_day_87(1000) As Byte
    Public day_average_day_88(1000) As Byte
    Public day_average_day_89(1000) As Byte
    Public day_average_day_90(1000) As Byte
    Public day_average_day_91(1000) As Byte
    Public day_average_day_92(1000) As Byte
    Public day_average_day_93(1000) As Byte
    Public day_average_day_94(1000) As Byte
    Public day_average_day_95(1000) As Byte
    Public day_average_day_96(1000) As Byte
    Public day_average_day_97(1000) As Byte
    Public day_average_day_98(1000) As Byte
    Public day_average_day_99(1000) As Byte

    ' BYTE ARRAY
    Public mps_charger_adresses_2(20) As Integer
    ''' <summary>
    ''' mps_charger_adresses_2, mps_load_adresses_2, mppt_adresses_2 and mcs_adresses_2 each have
    ''' upper bound 20, so 21 Integer slots, indexes 0 to 20, all 0 at start; 0 is therefore also
    ''' what an unfilled slot reads as.
    ''' </summary>
    Public mps_load_adresses_2(20) As Integer
    Public mppt_adresses_2(20) As Integer
    Public mcs_adresses_2(20) As Integer

    ' DATENLOGGER ANZEIGEN
    ' BOOLEAN
    Public Datalogger_datasets_allowed_to_show(100) As Boolean
    ' INTEGER
    Public Datenlogger_durchschnittswert_Tage_anzeige As Integer = 0

    ''' <summary>
    ''' mppt_settings and mps_charger_settings each hold only an address.
    ''' </summary>
    Structure mppt_settings
        Dim adress As Integer
    End Structure

    Structure mps_charger_settings
        Dim adress As Integer
    End Structure

    ''' <summary>
    ''' DEVICE_ADRESSES holds a device count, a temperature-sensor value and sixteen address slots,
    ''' 00 to 15, for each of four device kinds: MPPT, MPS load, MPS charger and MCS. The
    ''' module-level address arrays have 21 slots each, so only their indexes 0 to 15 have a slot of
    ''' the same number here.
    ''' </summary>
    Structure DEVICE_ADRESSES
        ''' <summary>
        ''' number is independent of the slots; the type does not check that it equals the count of
        ''' non-zero addresses.
        ''' </summary>
        Dim number As Integer
        Dim tempsensor As Integer
        Dim adress_mppt_00 As Integer
        Dim adress_mppt_01 As Integer
        Dim adress_mppt_02 As Integer
        Dim adress_mppt_03 As Integer
        Dim adress_mppt_04 As Integer
        Dim adress_mppt_05 As Integer
        Dim adress_mppt_06 As Integer
        Dim adress_mppt_07 As Integer
        Dim adress_mppt_08 As Integer
        Dim adress_mppt_09 As Integer
        Dim adress_mppt_10 As Integer
        Dim adress_mppt_11 As Integer
        Dim adress_mppt_12 As Integer
        Dim adress_mppt_13 As Integer
        Dim adress_mppt_14 As Integer
        Dim adress_mppt_15 As Integer

        ''' <summary>
        ''' MPS load slots, with the same 00 to 15 numbering as the MPPT slots.
        ''' </summary>
        Dim adress_mps_load_00 As Integer
        Dim adress_mps_load_01 As Integer
        Dim adress_mps_load_02 As Integer
        Dim adress_mps_load_03 As Integer
        Dim adress_mps_load_04 As Integer
        Dim adress_mps_load_05 As Integer
        Dim adress_mps_load_06 As Integer
        Dim adress_mps_load_07 As Integer
        Dim adress_mps_load_08 As Integer
        Dim adress_mps_load_09 As Integer
        Dim adress_mps_load_10 As Integer
        Dim adress_mps_load_11 As Integer
        Dim adress_mps_load_12 As Integer
        Dim adress_mps_load_13 As Integer
        Dim adress_mps_load_14 As Integer
        Dim adress_mps_load_15 As Integer

        ''' <summary>
        ''' MPS charger slots follow; like the other groups they are Integers, so an address stored
        ''' here is not limited to one byte.
        ''' </summary>
        Dim adress_mps_charger_00 As Integer
        Dim adress_mps_charger_01 As Integer
        Dim adress_mps_charger_02 As Integer
        Dim adress_mps_charger_03 As Integer
        Dim adress_mps_charger_04 As Integer
        Dim adress_mps_charger_05 As Integer
        Dim adress_mps_charger_06 As Integer
        Dim adress_mps_charger_07 As Integer
        Dim adress_mps_charger_08 As Integer
        Dim adress_mps_charger_09 As Integer
        Dim adress_mps_charger_10 As Integer
        Dim adress_mps_charger_11 As Integer
        Dim adress_mps_charger_12 As Integer
        Dim adress_mps_charger_13 As Integer
        Dim adress_mps_charger_14 As Integer
        Dim adress_mps_charger_15 As Integer

        ''' <summary>
        ''' MCS slots end the structure; all 66 Integers start at 0 in a new instance.
        ''' </summary>
        Dim adress_mcs_00 As Integer
        Dim adress_mcs_01 As Integer
        Dim adress_mcs_02 As Integer
        Dim adress_mcs_03 As Integer
        Dim adress_mcs_04 As Integer
        Dim adress_mcs_05 As Integer
        Dim adress_mcs_06 As Integer
        Dim adress_mcs_07 As Integer
        Dim adress_mcs_08 As Integer
        Dim adress_mcs_09 As Integer
        Dim adress_mcs_10 As Integer
        Dim adress_mcs_11 As Integer
        Dim adress_mcs_12 As Integer
        Dim adress_mcs_13 As Integer
        Dim adress_mcs_14 As Integer
        Dim adress_mcs_15 As Integer
    End Structure

    ''' <summary>
    ''' data_load wraps a single on_off Integer, not a Boolean, so more than two values can be
    ''' stored in it.
    ''' </summary>
    Structure data_load
        Dim on_off As Integer
    End Structure
    ' STATUSWERTE EINELNER GERÄTE SPEICHERN
    ' Statuswerte MCS
    Structure STATUS_VALUES_MCS
        ' INFORMATION VOM CALIBRATION
        Dim Serialnumber_firmware As String
        ''' <summary>
        ''' Every STATUS_VALUES structure here starts with the same ten serial-number text fields,
        ''' from Serialnumber_firmware to serialnumber_devicenumber, each starting as Nothing.
        ''' </summary>
        Dim serialnumber_calibration As String
        Dim serialnumber_bootloader As String
        Dim serialnumber_device As String
        Dim serialnumber_day As String
        Dim serialnumber_months As String
        Dim serialnumber_year As String
        Dim serialnumber_manufactorer As String
        Dim serialnumber_revision As String
        Dim serialnumber_devicenumber As String
        ' STATUSVALUES
        Dim average_charge_current As Integer
        Dim average_discharge_current As Integer
        ' CALIBRATION DATA
        Dim resolution As String
        ''' <summary>
        ''' The calibration data keeps resolution and grounding as text and the current range as an
        ''' Integer; current_overflow starts False.
        ''' </summary>
        Dim grounding As String
        Dim current_overflow As Boolean
        Dim current_range As Integer
        ' DayDATA
        Dim Ah_in_today As Integer
        ''' <summary>
        ''' Day totals here are 32-bit Integer while the datalogger totals are Long, so assigning a
        ''' Long above 2,147,483,647 into one of these raises an OverflowException.
        ''' </summary>
        Dim Ah_out_today As Integer
        Dim Wh_in_today As Integer
        Dim Wh_out_today As Integer
    End Structure

    ' SETTINGS
    Structure STATUS_VALUES_MCU
        ''' <summary>
        ''' STATUS_VALUES_MCU is a snapshot of the MCU: identity texts, version and type, the device
        ''' clock split into six Integers, temperatures, currents, voltages, day totals, SOC, charge
        ''' mode, five relay status texts and status flags.
        ''' </summary>
        Dim Serialnumber_firmware As String
        Dim serialnumber_calibration As String
        Dim serialnumber_bootloader As String
        Dim serialnumber_device As String
        Dim serialnumber_day As String
        Dim serialnumber_months As String
        Dim serialnumber_year As String
        Dim serialnumber_manufactorer As String
        Dim serialnumber_revision As String
        Dim serialnumber_devicenumber As String
        ''' <summary>
        ''' versionnumber is an Integer while the serial-number parts above are text, so it compares
        ''' numerically: 10 is greater than 9, unlike the texts "10" and "9" under ordinal
        ''' comparison.
        ''' </summary>
        Dim versionnumber As Integer
        Dim typ As String
        ''' <summary>
        ''' The date and time are six separate Integers rather than a DateTime, so nothing keeps
        ''' months within 1-12; building a DateTime from them throws ArgumentOutOfRangeException for
        ''' an out-of-range part such as month 13.
        ''' </summary>
        Dim day As Integer
        Dim months As Integer
        Dim year As Integer
        Dim hours As Integer
        Dim minutes As Integer
        Dim seconds As Integer

        ''' <summary>
        ''' Temperatures are whole Integers with no unit stored in the type.
        ''' </summary>
        Dim intern_temperature As Integer
        Dim battery_temperature As Integer

        Dim In_current_at_all As Integer
        Dim Out_current_at_all As Integer
        Dim Excess_current_at_all As Integer

        ''' <summary>
        ''' The actual battery voltage and its one-minute average are separate Integer fields, so a
        ''' caller picks explicitly which of them it shows or logs.
        ''' </summary>
        Dim Battery_voltage_actual As Integer
        Dim Battery_voltage_average_1_min As Integer

        Dim End_of_charge_battery_voltage As Integer
        ''' <summary>
        ''' Today's Ah in, out and excess are Integer here, unlike the Long totals of
        ''' SYSTEM_DATALOGGER_VALUES.
        ''' </summary>
        Dim Ah_in_today As Integer
        Dim Ah_out_today As Integer
        Dim Ah_excess_today As Integer

        ''' <summary>
        ''' Soc is a single whole-number reading; the datalogger records keep soc_min and soc_max
        ''' pairs instead.
        ''' </summary>
        Dim Soc As Integer
        ''' <summary>
        ''' Actual_charge_mode and the five status_relay fields are text, so they hold whatever
        ''' wording the writer stores.
        ''' </summary>
        Dim Actual_charge_mode As String

        Dim status_relay_1 As String
        Dim status_relay_2 As String
        Dim status_relay_3 As String
        Dim status_relay_4 As String
        Dim status_relay_5 As String
        ''' <summary>
        ''' failure1, failure2 and the flags after them are Booleans starting False in a new
        ''' instance.
        ''' </summary>
        Dim failure1 As Boolean
        Dim failure2 As Boolean
        Dim overvoltage As Boolean
        Dim bus_problem As Boolean
        Dim power_up As Boolean
        ''' <summary>
        ''' settings_changed and setting_changed below are two distinct Booleans whose names differ
        ''' by one letter; setting one leaves the other unchanged, so readers must use the same one
        ''' the writer sets.
        ''' </summary>
        Dim settings_changed As Boolean
        Dim temp_sensor_connected As Boolean

        Dim setting_changed As Boolean ' because of Settings
        ''' <summary>
        ''' time_charge_mode_change and time_relay1_on_today are Integers without a stated unit;
        ''' only relay 1 has an on-time field here.
        ''' </summary>
        Dim time_charge_mode_change As Integer
        Dim time_relay1_on_today As Integer
    End Structure

    ' STATUSWERTE MPPT
    Structure STATUS_VALUES_MPPT
        Dim Serialnumber_firmware As String
        Dim serialnumber_calibration As String
        Dim serialnumber_bootloader As String
        Dim serialnumber_device As String
        Dim serialnumber_day As String
        Dim serialnumber_months As String
        Dim serialnumber_year As String
        Dim serialnumber_manufactorer As String
        Dim serialnumber_revision As String
        Dim serialnumber_devicenumber As String
        ''' <summary>
        ''' STATUS_VALUES_MPPT adds charge current, present and maximum PV voltage and today's Ah
        ''' and Wh as Integers, followed by eight Booleans for charging, tracking, the reasons for
        ''' not tracking and switching off.
        ''' </summary>
        Dim charge_current As Integer
        Dim PV_voltage As Integer
        Dim PV_voltage_max As Integer
        Dim Charge_Ah_today As Integer
        Dim Charge_Wh_today As Integer
        ''' <summary>
        ''' charging and mpp_Tracking are positively named flags while the not_Tracking fields are
        ''' negatively named, so a True means opposite things in the two groups.
        ''' </summary>
        Dim charging As Boolean
        Dim mpp_Tracking As Boolean
        Dim not_Tracking_range_scan As Boolean
        Dim not_Tracking_high_battery_voltage As Boolean
        Dim not_Tracking_overcurrent As Boolean
        Dim not_Tracking_too_high_solar_voltage As Boolean
        Dim not_Tracking_high_intern_temp As Boolean
        Dim switch_off_over_temp As Boolean
    End Structure

    ' STATUSWERTE MPS_CHARGER

    Structure STATUS_VALUES_MPS_CHARGER
        Dim Serialnumber_firmware As String
        Dim serialnumber_calibration As String
        Dim serialnumber_bootloader As String
        Dim serialnumber_device As String
        Dim serialnumber_day As String
        Dim serialnumber_months As String
        Dim serialnumber_year As String
        Dim serialnumber_manufactorer As String
        Dim serialnumber_revision As String
        Dim serialnumber_devicenumber As String

        ''' <summary>
        ''' STATUS_VALUES_MPS_CHARGER holds readings as Integers, several descriptive items as text
        ''' (type, Dump_or_Direct, bank_or_pwm, grounding, day_night) and status Booleans; all texts
        ''' start as Nothing and all Booleans as False.
        ''' </summary>
        Dim current As Integer
        Dim PV_voltage As Integer
        Dim Excess_current As Integer
        ''' <summary>
        ''' PWM_in_percent is a whole Integer; the type does not bound it to 0-100.
        ''' </summary>
        Dim PWM_in_percent As Integer
        Dim type As String

        Dim Actual_Ah_today As Integer
        Dim Actual_Ah_excess_today As Integer
        Dim Actual_Wh_today As Integer

        Dim Dump_or_Direct As String
        Dim bank_or_pwm As String
        Dim grounding As String

        ''' <summary>
        ''' Current reduction and PWM reasons come as separate Booleans for overcurrent and
        ''' overtemperature, so both can be True at the same time.
        ''' </summary>
        Dim current_reduce_because_of_over_current As Boolean
        Dim current_reduce_because_of_over_temperature As Boolean
        ''' <summary>
        ''' day_night is a String while the flags around it are Booleans, so day or night is
        ''' compared as text.
        ''' </summary>
        Dim day_night As String
        Dim off_on As Boolean
        Dim PWM_because_overcurrent As Boolean
        Dim PWM_because_overtemperature As Boolean
        Dim PWM_beause_End_of_charged_voltages_reached As Boolean
        Dim bad_battery As Boolean
        Dim battery_voltage_difference As Boolean
        ''' <summary>
        ''' check_wireing, Calib_data_missing, Bus_lost and Fet_on_off appear with the same names in
        ''' STATUS_VALUES_MPS_LOAD; they are separate fields in each structure.
        ''' </summary>
        Dim check_wireing As Boolean
        Dim Calib_data_missing As Boolean
        Dim Bus_lost As Boolean
        Dim Fet_on_off As Boolean
    End Structure

    ' STATUSWERTE MPS_LOAD
    Structure STATUS_VALUES_MPS_LOAD
        Dim Serialnumber_firmware As String
        Dim serialnumber_calibration As String
        Dim serialnumber_bootloader As String
        Dim serialnumber_device As String
        Dim serialnumber_day As String
        Dim serialnumber_months As String
        Dim serialnumber_year As String
        Dim serialnumber_manufactorer As String
        Dim serialnumber_revision As String
        Dim serialnumber_devicenumber As String

        ''' <summary>
        ''' STATUS_VALUES_MPS_LOAD holds the load current, the day's maximum current as a
        ''' percentage, today's Ah and Wh, the switch state as text, and fault and configuration
        ''' flags.
        ''' </summary>
        Dim current As Integer
        ''' <summary>
        ''' max_current_today_in_percent is a whole Integer, and nothing bounds it to 100.
        ''' </summary>
        Dim max_current_today_in_percent As Integer
        Dim Ah_today As Integer
        Dim Wh_today As Integer
        ''' <summary>
        ''' switch_state is text rather than a Boolean, so it can hold more than two states.
        ''' </summary>
        Dim switch_state As String
        ''' <summary>
        ''' The HVD, LVD and EVD exceed flags are separate Booleans, so more than one can be True in
        ''' the same snapshot.
        ''' </summary>
        Dim HVD_exceed As Boolean
        Dim LVD_exceed As Boolean
        Dim EVD_exceed As Boolean
        Dim over_current As Boolean
        ''' <summary>
        ''' temp_over_90 and temp_between_80_90 are separate flags; the type does not keep them from
        ''' both being True.
        ''' </summary>
        Dim temp_over_90 As Boolean
        Dim MCU_cause_load_off As Boolean
        Dim temp_between_80_90 As Boolean
        Dim MPS_type As String

        ''' <summary>
        ''' voltage_soc_conrolled is text, as is soc_voltage_controlled in SETTINGS_MPS_LOAD; the
        ''' two names differ in word order and spelling, so a search for one does not find the
        ''' other.
        ''' </summary>
        Dim autoreconnect As Boolean
        Dim voltage_soc_conrolled As String
        Dim grounding As String
        Dim battery_voltage_difference As Boolean
        Dim check_wireing As Boolean
        Dim Calib_data_missing As Boolean
        Dim Bus_lost As Boolean
        Dim Fet_on_off As Boolean
    End Structure


    ''' <summary>
    ''' DCB lays out the fields of the Win32 serial-port control block in the same order and widths:
    ''' three 32-bit values, three 16-bit values, eight bytes and a final 16-bit value. VB
    ''' Structures use sequential layout by default, so with natural alignment the fields fill 28
    ''' bytes (12 + 6 + 8 + 2) with no padding.
    ''' </summary>
    Structure DCB ' Implementierung des DCB für eine Benutzung bei TX8 Pro

        ' TMSCOM 
        Public DCBlength As Int32
        ''' <summary>
        ''' DCBlength, the field above, is where the Win32 convention stores the structure's own
        ''' size, 28 bytes, before the block is handed over; BaudRate follows it as a plain 32-bit
        ''' number.
        ''' </summary>
        Public BaudRate As Int32
        ''' <summary>
        ''' fBitFields packs the block's single-bit options into one Int32, so each option is read
        ''' or changed by masking its bit, for example value And 1 for bit 0, rather than through a
        ''' separate field.
        ''' </summary>
        Public fBitFields As Int32
        ''' <summary>
        ''' wReserved at offset 12 keeps XonLim at 14 and XoffLim at 16, as in the Win32 record;
        ''' removing it would shift every later field and change the 28-byte size.
        ''' </summary>
        Public wReserved As Int16
        ''' <summary>
        ''' XonLim and XoffLim are signed Int16 here, so a value written to them must stay within
        ''' -32768 to 32767.
        ''' </summary>
        Public XonLim As Int16
        Public XoffLim As Int16
        ''' <summary>
        ''' ByteSize, Parity and StopBits are single bytes, 0 to 255, holding the numeric codes of
        ''' the Win32 record rather than .NET enum values.
        ''' </summary>
        Public ByteSize As Byte
        Public Parity As Byte
        Public StopBits As Byte
        ''' <summary>
        ''' The five character fields are single bytes, so each holds one 8-bit character code, not
        ''' a .NET Char, which is 16 bits wide.
        ''' </summary>
        Public XonChar As Byte
        Public XoffChar As Byte
        Public ErrorChar As Byte
        Public EofChar As Byte
        Public EvtChar As Byte
        ''' <summary>
        ''' wReserved1 at offset 26 ends the record at 28 bytes, a multiple of 4, so the layout
        ''' needs no trailing padding.
        ''' </summary>
        Public wReserved1 As Int16

        ' TMSCOM ENDE
    End Structure

    ' XVARI
End Module
