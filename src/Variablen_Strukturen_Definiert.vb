''' <summary>
''' This is program-wide state shared through the module, with no locking and no reset. A field
''' declared without an initialiser holds its type's default until some other part of the program
''' assigns it, and afterwards it keeps whatever was written last.
''' </summary>
Module Variablen_Strukturen_Definiert

    Public basic_system_data As Variablen_Strukturen.create_system_infos   'includes all system data like numbers of devices and states (which devices are connected)
    ''' <summary>
    ''' This starts False, so any check of it reads False until other code sets it.
    ''' </summary>
    Public RS232_handshake As Boolean = False
    Public ALL_ACTUAL_SYSTEM_ADRESSES As Variablen_Strukturen.DEVICE_ADRESSES
    ''' <summary>
    ''' This starts False and stays so until other code sets it. A check made before that point sees
    ''' False.
    ''' </summary>
    Public Status_eingelesen As Boolean = False
    ''' <summary>
    ''' The three progress texts start as a single space, not as an empty string. A test such as
    ''' String.IsNullOrEmpty on them is therefore False even before any progress has been written.
    ''' </summary>
    Public bootload_status_text As String = " "
    Public bootload_status_of_all_text As String = " "
    Public import_data_status_text As String = " "          'zeigt den Fortschritt beim Daten einlesen der Datalogger-Datein  

    ''' <summary>
    ''' There is one controller status, against sixteen of each other device kind.
    ''' </summary>
    Public status_mcu As Variablen_Strukturen.STATUS_VALUES_MCU                                                 'Status Werte der MCUs als CSV-Exportbar!

    ''' <summary>
    ''' Chargers use sixteen separate fields with suffixes 00 to 15 rather than an array. No index
    ''' can run out of range here, but a seventeenth charger needs a new declared field. Code that
    ''' picks a charger by number has to map that number to one of these names.
    ''' </summary>
    Public status_mps_charger_00 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_01 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_02 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_03 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_04 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_05 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_06 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_07 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_08 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_09 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_10 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_11 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_12 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_13 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_14 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_charger_15 As Variablen_Strukturen.STATUS_VALUES_MPS_CHARGER                                      'Status Werte der MPSs als CSV-Exportbar!

    ''' <summary>
    ''' status_mps_load_05 and Settings_MPS_load_05 share only a suffix. Nothing in this module ties
    ''' a load's status to its settings except the matching name.
    ''' </summary>
    Public status_mps_load_00 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_01 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_02 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_03 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_04 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_05 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_06 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_07 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_08 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_09 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_10 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_11 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_12 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_13 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_14 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!
    Public status_mps_load_15 As Variablen_Strukturen.STATUS_VALUES_MPS_LOAD                                       'Status Werte der MPSs als CSV-Exportbar!

    ''' <summary>
    ''' The trackers follow the same scheme of sixteen named fields, 00 to 15, as the chargers and
    ''' loads.
    ''' </summary>
    Public status_mppt_00 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_01 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_02 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_03 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_04 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_05 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_06 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_07 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_08 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_09 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_10 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_11 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_12 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_13 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_14 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 
    Public status_mppt_15 As Variablen_Strukturen.STATUS_VALUES_MPPT                                             'Status Werte der MPPTs als CSV-Exportbar! 

    ''' <summary>
    ''' The MCS units also use sixteen named fields, 00 to 15. A new unit needs a new field here.
    ''' </summary>
    Public status_mcs_00 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_01 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_02 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_03 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_04 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_05 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_06 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_07 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_08 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_09 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_10 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_11 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_12 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_13 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_14 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 
    Public status_mcs_15 As Variablen_Strukturen.STATUS_VALUES_MCS                                               'Status Werte der MCSs als CSV-Exportbar! 

    'Settings-Werte einlesen und speichern:
    Public Settings_Actual_MCU As Variablen_Strukturen.SETTINGS_MCU
    ''' <summary>
    ''' There is a single relay settings field and no per-unit list.
    ''' </summary>
    Public Settings_Actual_Relay_MCU As Variablen_Strukturen.SETTINGS_RELAY_MCU
    ''' <summary>
    ''' Only loads have per-unit settings in this module. Chargers, trackers and MCS units have
    ''' status fields only, and the controller and relay each have a single settings field.
    ''' </summary>
    Public Settings_MPS_load_00 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_01 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_02 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_03 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_04 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_05 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_06 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_07 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_08 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_09 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_10 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_11 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_12 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_13 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_14 As Variablen_Strukturen.SETTINGS_MPS_LOAD
    Public Settings_MPS_load_15 As Variablen_Strukturen.SETTINGS_MPS_LOAD

    'For Datalogger:
    Public system_data As Variablen_Strukturen.SYSTEM_DATALOGGER_VALUES
End Module
