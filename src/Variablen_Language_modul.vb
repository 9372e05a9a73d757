''' <summary>
''' Holds the program's user-facing text as public String fields of one VB Module: numbered
''' captions, numbered message texts each paired with a message caption, confirmation texts, device
''' overview texts, per-form button, label, check box and menu texts, and datalogger column headers.
''' A Module's members are shared and visible throughout the project without qualification, so any
''' code can read or reassign a field at any time; with no methods here, no call order is enforced
''' and each field simply holds whatever was last assigned. A field starts in one of four states: a
''' single space, an empty string, fixed English text, or Nothing where no initializer is written.
''' The initializers run once, before the first access to any member of the module.
''' </summary>
Module Variablen_Language_modul

    ''' <summary>
    ''' Every field from caption_001 to caption_040 starts as a single space, not as an empty
    ''' string. A test such as caption_001 = "" is therefore False until some code assigns another
    ''' value, while String.IsNullOrWhiteSpace(caption_001) is True and Len(caption_001) is 1.
    ''' </summary>
    Public caption_001 As String = " "
    Public caption_002 As String = " "
    Public caption_003 As String = " "
    Public caption_004 As String = " "
    Public caption_005 As String = " "
    Public caption_006 As String = " "
    Public caption_007 As String = " "
    Public caption_008 As String = " "
    Public caption_009 As String = " "
    Public caption_010 As String = " "
    Public caption_011 As String = " "
    Public caption_012 As String = " "
    Public caption_013 As String = " "
    Public caption_014 As String = " "
    Public caption_015 As String = " "
    Public caption_016 As String = " "
    Public caption_017 As String = " "
    Public caption_018 As String = " "
    Public caption_019 As String = " "
    Public caption_020 As String = " "
    Public caption_021 As String = " "
    Public caption_022 As String = " "
    Public caption_023 As String = " "
    Public caption_024 As String = " "
    Public caption_025 As String = " "
    Public caption_026 As String = " "
    Public caption_027 As String = " "
    Public caption_028 As String = " "
    Public caption_029 As String = " "
    Public caption_030 As String = " "
    Public caption_031 As String = " "
    Public caption_032 As String = " "
    Public caption_033 As String = " "
    Public caption_034 As String = " "
    Public caption_035 As String = " "
    Public caption_036 As String = " "
    Public caption_037 As String = " "
    Public caption_038 As String = " "
    Public caption_039 As String = " "
    ''' <summary>
    ''' The caption series ends at 040 and uses zero-padded three-digit suffixes, while the message
    ''' series below uses unpadded numbers such as message_text_7. Keep each series in its own
    ''' format when adding members, because a name that breaks the pattern is a different
    ''' identifier.
    ''' </summary>
    Public caption_040 As String = " "

    'All message Texte'
    Public message_text_1 As String = " "
    ''' <summary>
    ''' Each message_text_N is declared directly before message_text_caption_N with the same N. Keep
    ''' that pairing when adding or renumbering fields, so a text and its caption still match by
    ''' number.
    ''' </summary>
    Public message_text_caption_1 As String = " "
    Public message_text_2 As String = " "
    Public message_text_caption_2 As String = " "
    ''' <summary>
    ''' Pairs 1 to 32 all start with a single space for both text and caption, so reading any of
    ''' them before assignment yields one space and no words.
    ''' </summary>
    Public message_text_3 As String = " "
    Public message_text_caption_3 As String = " "
    Public message_text_4 As String = " "
    Public message_text_caption_4 As String = " "
    Public message_text_5 As String = " "
    Public message_text_caption_5 As String = " "
    Public message_text_6 As String = " "
    Public message_text_caption_6 As String = " "
    Public message_text_7 As String = " "
    Public message_text_caption_7 As String = " "
    Public message_text_8 As String = " "
    Public message_text_caption_8 As String = " "
    Public message_text_9 As String = " "
    Public message_text_caption_9 As String = " "
    Public message_text_10 As String = " "
    Public message_text_caption_10 As String = " "
    Public message_text_11 As String = " "
    Public message_text_caption_11 As String = " "
    Public message_text_12 As String = " "
    Public message_text_caption_12 As String = " "
    Public message_text_13 As String = " "
    Public message_text_caption_13 As String = " "
    Public message_text_14 As String = " "
    Public message_text_caption_14 As String = " "
    Public message_text_15 As String = " "
    Public message_text_caption_15 As String = " "
    Public message_text_16 As String = " "
    Public message_text_caption_16 As String = " "
    Public message_text_17 As String = " "
    Public message_text_caption_17 As String = " "
    Public message_text_18 As String = " "
    Public message_text_caption_18 As String = " "
    Public message_text_19 As String = " "
    Public message_text_caption_19 As String = " "
    Public message_text_20 As String = " "
    Public message_text_caption_20 As String = " "
    Public message_text_21 As String = " "
    Public message_text_caption_21 As String = " "
    Public message_text_22 As String = " "
    Public message_text_caption_22 As String = " "
    Public message_text_23 As String = " "
    Public message_text_caption_23 As String = " "
    Public message_text_24 As String = " "
    Public message_text_caption_24 As String = " "
    Public message_text_25 As String = " "
    Public message_text_caption_25 As String = " "
    Public message_text_26 As String = " "
    Public message_text_caption_26 As String = " "
    Public message_text_27 As String = " "
    Public message_text_caption_27 As String = " "
    Public message_text_28 As String = " "
    Public message_text_caption_28 As String = " "
    Public message_text_29 As String = " "
    Public message_text_caption_29 As String = " "
    Public message_text_30 As String = " "
    Public message_text_caption_30 As String = " "
    Public message_text_31 As String = " "
    Public message_text_caption_31 As String = " "
    Public message_text_32 As String = " "
    Public message_text_caption_32 As String = " "
    ''' <summary>
    ''' Pair 33 is one of the few message pairs given fixed English wording here. The sentence names
    ''' an hour range of 1 to 12, and that range is literal text: if the accepted range of hours
    ''' changes anywhere, this string does not follow it and has to be edited by hand.
    ''' </summary>
    Public message_text_33 As String = "No possible time, hours should be between 1 and 12! "
    ''' <summary>
    ''' Both the pair 33 text and the caption "Time Adjustment " end in a trailing space, which
    ''' belongs to the stored value, so an exact comparison with "Time Adjustment" is False unless
    ''' the value is trimmed first.
    ''' </summary>
    Public message_text_caption_33 As String = "Time Adjustment "
    Public message_text_34 As String = " "
    Public message_text_caption_34 As String = " "
    Public message_text_35 As String = " "
    Public message_text_caption_35 As String = " "
    Public message_text_36 As String = " "
    Public message_text_caption_36 As String = " "
    Public message_text_37 As String = " "
    Public message_text_caption_37 As String = " "
    Public message_text_38 As String = " "
    Public message_text_caption_38 As String = " "
    Public message_text_39 As String = " "
    Public message_text_caption_39 As String = " "
    ''' <summary>
    ''' Pair 40 has wording only in its text. Its caption, on the next line, is still a single space
    ''' like the captions around it.
    ''' </summary>
    Public message_text_40 As String = "Please Import Status first or Import a Systeme file"
    Public message_text_caption_40 As String = " "
    Public message_text_41 As String = " "
    Public message_text_caption_41 As String = " "
    ''' <summary>
    ''' From pair 42 through pair 50 the texts start as an empty string rather than a single space,
    ''' while their captions keep the single space. Len(message_text_42) is 0 but
    ''' Len(message_text_41) is 1, so a test written for one group does not behave the same on the
    ''' other.
    ''' </summary>
    Public message_text_42 As String = ""
    Public message_text_caption_42 As String = " "
    Public message_text_43 As String = ""
    Public message_text_caption_43 As String = " "
    Public message_text_44 As String = ""
    Public message_text_caption_44 As String = " "
    Public message_text_45 As String = ""
    Public message_text_caption_45 As String = " "
    Public message_text_46 As String = ""
    Public message_text_caption_46 As String = " "
    Public message_text_47 As String = ""
    Public message_text_caption_47 As String = " "
    Public message_text_48 As String = ""
    Public message_text_caption_48 As String = " "
    Public message_text_49 As String = ""
    Public message_text_caption_49 As String = " "
    Public message_text_50 As String = ""
    Public message_text_caption_50 As String = " "
    ''' <summary>
    ''' Numbering resumes at 101 after 50. Pairs 101 and 102 have identical text and identical
    ''' caption, but they are separate fields, so editing one does not change the other.
    ''' </summary>
    Public message_text_101 As String = "No Modem connected or modem commnication problem!"
    Public message_text_caption_101 As String = "Modem"
    Public message_text_102 As String = "No Modem connected or modem commnication problem!"
    Public message_text_caption_102 As String = "Modem"
    ''' <summary>
    ''' The text of pair 103 and its caption on the next line are both fixed literals, so nothing
    ''' here updates them from actual version data.
    ''' </summary>
    Public message_text_103 As String = "You have a old MCU version, please start at first the bootloader then you could change the settings!"
    Public message_text_caption_103 As String = "New MCU Version available"
    ''' <summary>
    ''' This text names two baud rates, 9600 and 19200 bit/s, and gives 120 s for both echo and
    ''' answer time at each rate. All of those numbers are part of a literal string: if the
    ''' permitted rates or times change elsewhere, this message keeps the old numbers.
    ''' </summary>
    Public message_text_104 As String = "Please select first baudrate --> 9600 bit/s (Echo: 120s / Answer: 120s) respectively  baudrate --> 19200 bit/s (Echo:120s / Answer: 120s. Otherwise the echo respectively answer time is too short !"
    Public message_text_caption_104 As String = "Echo and Answer time too short"


    ''' <summary>
    ''' The confirmation fields have no initializer, so each starts as Nothing, not as a space. In
    ''' VB, message_text_confirm_1 = "" is True and Len(message_text_confirm_1) returns 0 for
    ''' Nothing, and concatenation with &amp; treats it as empty. Calling an instance member such as
    ''' message_text_confirm_1.Length or .Trim() throws NullReferenceException until a value is
    ''' assigned.
    ''' </summary>
    Public message_text_confirm_1 As String
    Public message_text_confirm_caption_1 As String
    Public message_text_confirm_2 As String
    Public message_text_confirm_caption_2 As String
    Public message_text_confirm_3 As String
    Public message_text_confirm_caption_3 As String
    Public message_text_confirm_4 As String
    Public message_text_confirm_caption_4 As String
    Public message_text_confirm_5 As String
    Public message_text_confirm_caption_5 As String
    Public message_text_confirm_6 As String
    Public message_text_confirm_caption_6 As String
    Public message_text_confirm_7 As String
    Public message_text_confirm_caption_7 As String
    Public message_text_confirm_8 As String
    Public message_text_confirm_caption_8 As String
    Public message_text_confirm_9 As String
    Public message_text_confirm_caption_9 As String
    Public message_text_confirm_10 As String
    Public message_text_confirm_caption_10 As String

    ''' <summary>
    ''' These five overview strings, like every field from here down to
    ''' Label_MCU_detail_datalogger_10_text, start as Nothing. The same null rules apply as for the
    ''' confirmation fields above.
    ''' </summary>
    Public mcu_overview_text As String
    Public mps_load_overview_window_text As String
    Public mps_charger_overview_text As String
    Public mppt_overview_text As String
    Public mcs_overview_text As String
    '''''''''''''''''''''''''''''''''''''''''''''''''''''' Button Text Formen'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Form Main Menu 
    Public button_main_menu_help_assitant_text As String
    ''' <summary>
    ''' The main-menu group holds seven fields. main_menu_daily_datalogger_label_text sits among the
    ''' button_ names, but its place under this heading comes only from where it is declared;
    ''' nothing else groups it.
    ''' </summary>
    Public button_main_menu_import_status_text As String
    Public button_main_menu_import_datalogger_text As String
    Public button_main_menu_daily_datalogger_text As String
    Public button_main_menu_import_saved_data_text As String
    Public button_main_menu_bootloader_text As String
    Public button_main_menu_actual_system_text As String
    Public main_menu_daily_datalogger_label_text As String
    'Form Sub Menu 
    Public button_main_menu_text As String
    ''' <summary>
    ''' These sub-menu fields share the button_main_menu_ prefix with the main-menu group above, and
    ''' button_main_menu_text differs from the numbered ones only by its missing digit. The section
    ''' comment is the only thing that separates the two groups, so search for the exact full name
    ''' before changing or removing one.
    ''' </summary>
    Public button_main_menu_1_text As String
    Public button_main_menu_2_text As String
    Public button_main_menu_3_text As String
    Public button_main_menu_4_text As String
    Public button_main_menu_5_text As String
    Public button_main_menu_6_text As String
    'Form Overview Window
    Public label_overview_window_OVP_text As String
    Public label_overview_window_Controll_Unit_text As String
    Public label_overview_window_load_management_text As String
    Public button_overview_window_transmit_settings_text As String
    Public Button_overview_window_MPS_Load_Connection_2_text As String
    Public Label_overview_window_add_devices_text As String
    Public label_over_view_window_charger_text As String
    ''' <summary>
    ''' label_overview_window_consumers and label_Current_Sensor_text below do not follow the
    ''' label_overview_window_..._text pattern of their neighbours, so a search by prefix and suffix
    ''' alone misses them.
    ''' </summary>
    Public label_overview_window_consumers As String
    Public Button_overview_window_MPS_Load_Connection_text As String
    Public button_overview_window_back_text As String
    Public button_overview_window_next_text As String
    Public button_overview_window_mps_charger_add_text As String
    Public button_overview_window_mppt_add_text As String
    Public button_overview_window_MPS_LVD_add_text As String
    Public label_Current_Sensor_text As String
    Public Button_MCS_Current_Sensor_Add_text As String
    'Form MCU menu
    Public button_mcu_menu_basic_data_text As String
    Public button_mcu_menu_charge_regime_text As String
    Public button_mcu_menu_bootloader_text As String
    Public button_mcu_menu_emergency_settings_text As String
    Public button_mcu_menu_relay1_text As String
    Public button_mcu_menu_status_text As String
    Public button_mcu_menu_back_text As String
    Public button_mcu_menu_next_text As String
    Public button_mcu_menu_cancel_text As String
    Public button_mcu_menu_ok_text As String
    Public label_mcu_menu_explain_create_system_text As String
    ''' <summary>
    ''' The create_system label suffixes run 10, 20, 30, 32, 33, 40, 41, 50, 51, 60 and 70. They are
    ''' part of the names only; nothing in this module gives them an order or a meaning.
    ''' </summary>
    Public label_mcu_menu_create_system_10_text As String
    Public label_mcu_menu_create_system_20_text As String
    Public label_mcu_menu_create_system_30_text As String
    Public label_mcu_menu_create_system_32_text As String
    Public label_mcu_menu_create_system_33_text As String
    Public label_mcu_menu_create_system_40_text As String
    Public label_mcu_menu_create_system_41_text As String
    Public label_mcu_menu_create_system_50_text As String
    Public label_mcu_menu_create_system_51_text As String
    Public label_mcu_menu_create_system_60_text As String
    Public label_mcu_menu_create_system_70_text As String
    Public button_mcu_menu_create_system_failure_text As String
    Public hardware_software_check_text As String
    Public hardware_software_check_failed_text As String
    ''' <summary>
    ''' High-voltage and low-voltage emergency texts each come as a box_ field, an explaining label
    ''' and a limit label. The two label_emergency_ fields further down are separate fields from
    ''' these, so each must be set on its own.
    ''' </summary>
    Public box_mcu_menu_emergency_high_volt_text As String
    Public label_mcu_menu_explain_high_volt_text As String
    Public label_mcu_menu_max_volt_text As String
    Public box_mcu_menu_emergency_low_volt_text As String
    Public label_mcu_menu_explain_low_volt_text As String
    Public label_mcu_menu_min_volt_text As String
    Public label_mcu_menu_mcu_typ_text As String
    Public label_mcu_menu_charging_art_text As String
    Public label_mcu_menu_grounding_2_text As String
    Public label_emergency_high_volt_text As String
    Public label_emergency_low_volt_text As String
    Public box_mcu_menu_status_text As String
    ''' <summary>
    ''' Several status labels here, such as label_mcu_menu_status_serial_number, have no _text
    ''' suffix while their neighbours do. Use the names exactly as declared.
    ''' </summary>
    Public label_mcu_menu_status_serial_number As String
    Public label_mcu_menu_status_intern_temp As String
    Public label_mcu_menu_status_battery_temp As String
    Public label_mcu_menu_status_in_current_all_text As String
    Public label_mcu_menu_status_out_current_all_text As String
    Public label_mcu_menu_status_excess_current_text As String
    Public label_mcu_menu_status_actual_bat_volt_text As String
    Public label_mcu_menu_status_end_of_charge_volt_text As String
    Public label_mcu_menu_status_ah_in_today_text As String
    Public label_mcu_menu_status_ah_out_today_text As String
    Public label_mcu_menu_status_ah_excess_today As String
    Public label_mcu_menu_status_soc_text As String
    Public label_mcu_menu_status_bat_volt_1min_text As String
    Public label_mcu_menu_status_charge_mode_text As String
    Public label_mcu_menu_status_bus_error_text As String
    Public label_mcu_menu_status_Time_Relay_on_Today_text As String
    Public label_mcu_menu_status_over_votlage_text As String
    Public label_mcu_menu_status_status_relay_text As String
    Public label_mcu_menu_status_temp_sensor_connected_text As String
    Public label_mcu_menu_status_settings_changed_text As String
    Public label_mcu_menu_status_mcu_type_text As String
    Public label_mcu_menu_status_time_text As String
    Public box_mcu_menu_defaul_setting_bank_text As String
    Public label_mcu_menu_system_voltage_bank_text As String
    Public label_mcu_menu_battery_type_bank As String
    Public radiobutton_mcu_menu_def_set_bank_text As String
    Public radiobutton_mcu_menu_customer_set_bank_text As String
    Public box_mcu_menu_bank_switching_text As String
    Public label_mcu_menu_voltage_on_off_text As String
    Public label_mcu_menu_bank_max_text As String
    Public label_mcu_menu_bank_min_text As String
    Public label_mcu_menu_min_off_time_text As String
    Public box_mcu_menu_defaul_setting_PWM_text As String
    Public label_mcu_menu_system_voltage_PWM_text As String
    Public label_mcu_menu_battery_type_PWM As String
    Public radiobutton_mcu_menu_def_set_PWM_text As String
    Public radiobutton_mcu_menu_customer_set_PWM_text As String
    Public box_mcu_menu_PWM_charge_volt_settings_text As String
    Public label_mcu_menu_charge_mode_setting_max_volt_text As String
    Public label_mcu_menu_charge_mode_setting_activation_volt_text As String
    Public label_mcu_menu_charge_mode_setting_time_periode_text As String
    Public label_mcu_menu_charge_mode_setting_daily_time_per_text As String
    Public label_mcu_menu_charge_mode_setting_frequency_days_text As String
    Public label_mcu_menu_charge_mode_setting_float_voltage_text As String
    Public checkbox_mcu_menu_charge_mode_setting_boost_voltage_text As String
    Public checkbox_mcu_menu_charge_mode_setting_equal_voltage_text As String
    Public checkbox_mcu_menu_charge_mode_setting_main_voltage_text As String
    Public label_mcu_menu_temp_comp_text As String
    Public label_mcu_menu_charge_settings_days_text As String
    Public label_mcu_menu_relay_text As String
    Public radiobutton_mcu_menu_time_relay_text As String
    Public label_mcu_main_time_on_text As String
    Public label_mcu_main_time_off_text As String
    ''' <summary>
    ''' The two battery-voltage radio button texts each lead a set of four labels: Generator level 1
    ''' and 2 and Load level 1 and 2. The first set is for voltage and the second, after
    ''' radiobutton_mcu_menu_bat_vol_2_text, is for soc.
    ''' </summary>
    Public radiobutton_mcu_menu_bat_vol_1_text As String
    Public label_mcu_menu_rel_bat_volt_Generator_level_1_text As String
    Public label_mcu_menu_rel_bat_volt_Generator_level_2_text As String
    Public label_mcu_menu_rel_bat_volt_Load_level_1_text As String
    Public label_mcu_menu_rel_bat_volt_Load_level_2_text As String
    Public radiobutton_mcu_menu_bat_vol_2_text As String
    Public label_mcu_menu_rel_soc_Generator_level_1_text As String
    Public label_mcu_menu_rel_soc_Generator_level_2_text As String
    Public label_mcu_menu_rel_soc_Load_level_1_text As String
    Public label_mcu_menu_rel_soc_Load_level_2_text As String
    Public radiobutton_mcu_menu_Alarm_Controlled_text As String
    Public label_mcu_menu_time_relay_text As String
    ''' <summary>
    ''' These eight texts form four start/stop pairs: generator on voltage, additional load on
    ''' voltage, generator on SOC, and additional load on SOC. Their names spell out the
    ''' comparisons, but the texts are only strings, and no threshold is enforced here.
    ''' </summary>
    Public label_start_generator_if_voltage_is_below_text As String
    Public label_stop_generator_if_battery_voltage_is_above_text As String
    Public label_start_additional_load_if_battery_voltage_is_above_text As String
    Public label_stop_additional_load_if_battery_voltage_is_below_text As String
    Public label_start_generator_if_SOC_is_below_text As String
    Public label_stop_generator_if_soc_is_above_text As String
    Public label_start_additional_load_if_SOC_is_above_text As String
    Public label_stop_additional_load_if_soc_is_below_text As String
    Public box_mcu_menu_bootloading_text As String
    Public label_mcu_menu_bootloading_explaining_text As String
    Public radiobutton_mcu_menu_latest_bootfile_text As String
    Public radiobutton_mcu_menu_individual_bootfile_text As String
    Public label_mcu_menu_available_bootfiles_text As String
    ''' <summary>
    ''' The three bootfile labels for mcu, mps and mppt have no _text suffix, unlike the bootloading
    ''' buttons and labels around them.
    ''' </summary>
    Public label_mcu_menu_bootfiles_mcu As String
    Public label_mcu_menu_bootfiles_mps As String
    Public label_mcu_menu_bootfiles_mppt As String
    Public button_mcu_menu_bootfiles_actualize_text As String
    Public label_mcu_menu_step1_bootloading_text As String
    Public label_mcu_menu_step2_bootloading_text As String
    Public button_mcu_menu_bootloading_text As String
    Public button_mcu_menu_mps_menu_bootloading_text As String
    Public button_mcu_menu_mppt_menu_bootloading_text As String
    Public label_mcu_menu_bootloading_text As String
    Public label_mcu_menu_mps_menu_bootloading_text As String
    Public label_mcu_menu_mppt_menu_bootloading_text As String
    Public label_mcu_menu_Bootload_files_text As String
    ''' <summary>
    ''' This is the longest identifier in the module. VB allows it, but because every reference must
    ''' repeat it exactly, a rename has to change every use at once.
    ''' </summary>
    Public label_mcu_menu_MCU_Bootloading_when_MCU_in_already_in_Bootmode_text As String
    Public label_mcu_menu_MCU48_Bootload_File_text As String
    Public label_mcu_menu_MPPT33_Bootload_File_text As String
    Public label_mcu_menu_MCS_Bootloading_text As String
    Public label_mcu_menu_MCS_Bootload_File_text As String
    Public label_mcu_menu_PWM_explaining_text As String
    Public button_mcu_menu_PWM_text As String
    Public label_mcu_menu_Bank_explaining_text As String
    Public button_mcu_menu_Bank_text As String
    Public box_mcu_menu_grounding_text As String
    Public label_mcu_menu_explaining_grounding_text As String
    Public label_mcu_menu_grounding_1_text As String
    Public box_mcu_menu_charge_mode_text As String
    Public radio_button_mcu_menu_pwm_text As String
    Public radio_button_mcu_menu_bank_text As String
    Public box_mcu_menu_battery_capacity_text As String
    Public label_mcu_menu_soc_calc_text As String
    Public label_mcu_menu_battery_cap_text As String
    Public box_mcu_menu_datalogger_intervall_text As String
    Public label_mcu_menu_intervall_text As String
    Public box_mcu_menu_date_time_text As String
    Public label_mcu_menu_date_text As String
    Public label_mcu_menu_day_text As String
    Public label_mcu_menu_months_text As String
    Public label_mcu_menu_year_text As String
    Public label_mcu_menu_time_text As String
    Public label_mcu_menu_hours_text As String
    Public label_mcu_menu_minutes_text As String
    Public label_mcu_menu_attachment_text As String
    ''' <summary>
    ''' label_set_mcu_date_time ends the MCU block without the _text suffix its date and time
    ''' neighbours carry.
    ''' </summary>
    Public label_set_mcu_date_time As String
    'Form MPS Load
    Public box_mps_load_dipswitch_text As String
    Public label_mps_load_dip_switch_text As String
    Public button_mps_load_settings_text As String
    Public button_mps_load_status_text As String
    Public box_mps_load_low_battery_1_text As String
    Public radiobutton_mps_load_Soc_controlled_text As String
    Public radiobutton_mps_load_Bat_Volt_controlled_text As String
    Public label_mps_load_volt_soc_off_text As String
    Public label_mps_load_volt_soc_on_text As String
    Public label_mps_load_soc_off_text As String
    Public label_mps_load_soc_on_text As String
    Public label_mps_load_battery_volt_off_text As String
    Public label_mps_load_battery_volt_on_text As String
    Public box_mps_load_low_battery_2_text As String
    Public label_mps_load_serial_number_text As String
    Public label_mps_load_current_text As String
    Public label_mps_load_max_current_text As String
    Public label_mps_load_Load_ah_today_text As String
    ''' <summary>
    ''' label_mps_Load_Wh_today has no _text suffix, unlike the ah-today label just above it.
    ''' </summary>
    Public label_mps_Load_Wh_today As String
    Public label_mps_load_type_text As String
    Public label_mps_load_autoreconnect_text As String
    Public label_mps_load_voltage_soc_controlled_text As String
    Public label_mps_load_grounding_text As String
    Public label_mps_load_switch_status_text As String
    Public label_mps_load_HVD_text As String
    Public label_mps_load_LVD_text As String
    Public label_mps_load_EVD_text As String
    Public label_mps_load_Overcurrent_text As String
    Public label_mps_load_Overtemp_90_text As String
    Public label_mps_load_Voltage_dif_text As String
    Public label_mps_load_Overtemp_80_90_text As String
    'Form MPS Charger
    Public box_mps_charger_dipswitch_text As String
    Public label_mps_charger_dipswitch_text As String
    Public radiobutton_mps_charger_PV_Controller_text As String
    Public radiobutton_mps_charger_Dump_Controller_text As String
    Public button_mps_charger_status_text As String
    Public label_mps_charger_serial_number_text As String
    Public label_mps_charger_current_text As String
    Public label_mps_charger_excess_current_text As String
    Public label_mps_charger_PWM_value_text As String
    Public label_mps_charger_Ah_today_text As String
    Public label_mps_charger_Ah_excess_text As String
    Public label_mps_charger_type_text As String
    Public label_mps_charger_Charging_characteristic_text As String
    Public label_mps_charger_day_night_text As String
    Public label_mps_charger_over_current_text As String
    Public label_mps_charger_over_temp_text As String
    Public label_mps_charger_charging_on_text As String
    Public label_mps_charger_PWM_overcurrent_text As String
    Public label_mps_charger_PWM_overtemp_text As String
    Public label_mps_charger_PWM_end_of_charge_text As String
    Public label_mps_charger_bad_battery_text As String
    Public label_mps_charger_PV_Open_Circuit_Voltage_text As String
    Public label_mps_charger_Wh_Actual_Today_text As String
    Public label_mps_charger_Grounding_text As String
    Public label_mps_charger_Battery_voltage_difference_text As String
    'Form Datalogger
    Public button_datalogger_system_data_text As String
    Public button_datalogger_monthly_text As String
    Public button_datalogger_daily_text As String
    Public button_datalogger_daily_intervall_text As String
    'Form Relays
    Public Button_Exercisemode_text As String
    Public CheckBox_excercisemode_active_text As String
    Public Label398_text As String
    Public Label401_text As String
    Public Label406_text As String
    Public Label402_text As String
    Public Label407_text As String
    Public Label410_text As String
    ''' <summary>
    ''' The relay event check box suffixes are not consecutive per device: MCU has 00, 01, 04 and
    ''' 05; MPPT has 03, 04, 05 and 07; MPS Charger has 02, 03, 05 and 06; MPS Load has 01 to 06;
    ''' MCS has 00. Declaration order, with MCU_Relay_event_01 before 00, has no effect on the
    ''' values.
    ''' </summary>
    Public CheckBox_MCU_Relay_event_01_text As String
    Public Label400_text As String
    Public CheckBox_MPPT_Relay_event_03_text As String
    Public CheckBox_MPPT_Relay_event_04_text As String
    Public CheckBox_MPPT_Relay_event_05_text As String
    Public CheckBox_MPPT_Relay_event_07_text As String
    Public CheckBox_MPS_Charger_Relay_event_02_text As String
    Public CheckBox_MPS_Charger_Relay_event_03_text As String
    Public CheckBox_MPS_Charger_Relay_event_05_text As String
    Public CheckBox_MPS_Charger_Relay_event_06_text As String
    Public CheckBox_MCU_Relay_event_00_text As String
    Public CheckBox_MCU_Relay_event_04_text As String
    Public CheckBox_MCU_Relay_event_05_text As String
    Public CheckBox_MPS_Load_Relay_event_01_text As String
    Public CheckBox_MPS_Load_Relay_event_02_text As String
    Public CheckBox_MPS_Load_Relay_event_03_text As String
    Public CheckBox_MPS_Load_Relay_event_04_text As String
    Public CheckBox_MPS_Load_Relay_event_05_text As String
    Public CheckBox_MPS_Load_Relay_event_06_text As String
    Public CheckBox_MCS_Relay_event_00_text As String
    Public GroupBox59_text As String
    ''' <summary>
    ''' These six MCU check box texts come as higher/lower pairs for temperature, battery voltage
    ''' and SOC. They carry no number, unlike the numbered event fields above.
    ''' </summary>
    Public CheckBox_MCU_Temp_higer_Relay_event_text As String
    Public CheckBox_MCU_Temp_lower_Relay_event_text As String
    Public CheckBox_MCU_Bat_volt_higher_Relay_event_text As String
    Public CheckBox_MCU_Bat_volt_lower_Relay_event_text As String
    Public CheckBox_MCU_SOC_higher_Relay_event_text As String
    Public CheckBox_MCU_SOC_lower_Relay_event_text As String
    Public Button21_text As String
    Public Button_Import_complete_datalogger_text As String
    Public Button29_text As String
    Public Button_Relay_Reset_text As String
    Public Button_refresh_text As String
    Public Button_refresh_datalogger_text As String
    Public Label801_text As String
    Public Label800_text As String
    Public Label807_text As String
    Public Label806_text As String
    Public GroupBox32_text As String
    Public Label887_text As String
    Public currents_text As String
    Public Label791_text As String
    Public Label792_text As String
    Public Label793_text As String
    Public Label794_text As String
    Public Label811_text As String
    Public GroupBox31_text As String
    Public Label789_text As String
    Public Label815_text As String
    Public Label790_text As String
    Public Label311_text As String
    Public Label798_text As String
    Public Label799_text As String
    Public GroupBox33_text As String
    Public Label884_text As String
    Public Label795_text As String
    Public GroupBox49_text As String
    Public Label292_text As String
    Public Label295_text As String
    Public Label294_text As String
    Public Label775_text As String
    Public Label776_text As String
    Public Label777_text As String
    Public Label780_text As String
    Public Label779_text As String
    Public Label778_text As String
    Public Label781_text As String
    Public Label90_text As String
    Public Label117_text As String
    Public Label172_text As String
    Public Label316_text As String
    Public Label320_text As String
    Public Label319_text As String
    Public Label318_text As String
    Public Label322_text As String
    Public Label192_text As String
    Public Label323_text As String
    Public Label416_text As String
    Public Label415_text As String
    Public GroupBox40_text As String
    Public Label46_text As String
    'Form SAVE_CSV_FILE
    Public Button_save_csv_file_text As String
    Public Button_save_csv_status_text As String
    Public Button_save_csv_day_datalogger_text As String
    Public Button_save_csv_daily_datalogger_text As String
    Public Button_save_csv_monthly_datalogger_text As String
    'Form Import CSV file
    Public GroupBox41_text As String
    ''' <summary>
    ''' The import-CSV group mixes numbered names such as Label11_text and Button37_text with
    ''' descriptive ones. As in the relays group, a number-only name says nothing about its text.
    ''' </summary>
    Public Label11_text As String
    Public Button_save_file_dialog_text As String
    Public Button_open_file_dialog_text As String
    Public Label220_text As String
    Public Button37_text As String
    Public Button38_text As String
    Public Label248_text As String
    Public Label309_text As String
    'Form Datalogger Graphs
    Public Button_back_to_detail_datalogger_from_graphs_text As String
    'Form All Menue/Tool Strip Menu Texte
    Public MenuItem1_text As String
    ''' <summary>
    ''' The menu item fields skip numbers and are declared out of order, for example MenuItem43_text
    ''' before MenuItem5_text. Only two have descriptive names: MenuItem_Refresh_comports_text and
    ''' MenuItem_Main_menu_text.
    ''' </summary>
    Public MenuItem2_text As String
    Public MenuItem43_text As String
    Public MenuItem5_text As String
    Public MenuItem13_text As String
    Public MenuItem_Refresh_comports_text As String
    Public MenuItem_Main_menu_text As String
    Public MenuItem11_text As String
    Public MenuItem4_text As String
    Public MenuItem14_text As String
    Public MenuItem15_text As String
    Public MenuItem17_text As String
    Public MenuItem20_text As String
    Public MenuItem16_text As String
    Public MenuItem18_text As String
    Public MenuItem21_text As String
    Public MenuItem22_text As String
    'Form_MCS
    Public GroupBox10_text As String
    ''' <summary>
    ''' The Form_MCS group also holds Button_MPPT_add_text and the Label_MCU_detail_datalogger_
    ''' series, so the heading does not restrict the fields under it to MCS names.
    ''' </summary>
    Public Label54_text As String
    Public Label55_text As String
    Public Label72_text As String
    Public Label40_text As String
    Public Label41_text As String
    Public Label77_text As String
    Public Label103_text As String
    Public Label399_text As String
    Public Label115_text As String
    Public Label116_text As String
    Public Label136_text As String
    Public Label135_text As String
    Public Label140_text As String
    Public Label139_text As String
    Public Label138_text As String
    Public Label137_text As String
    Public Button_MPPT_add_text As String
    Public GroupBox47_text As String
    Public Label152_text As String
    Public GroupBox_MCS_Status_text As String
    Public Label332_text As String
    Public Label339_text As String
    Public Label374_text As String
    Public Label353_text As String
    Public Label355_text As String
    Public Label358_text As String
    Public Label291_text As String
    Public Label359_text As String
    Public Label372_text As String
    Public Label380_text As String
    Public Label378_text As String
    Public Label327_text As String
    Public Label285_text As String
    Public Label241_text As String
    Public Button_graph_details_00_text As String
    Public Label317_text As String
    Public Button_details_00_text As String
    Public Button_others_text As String
    Public Button_Adresses_Serialnumbers_text As String
    Public Label338_text As String
    Public Label340_text As String
    Public Label341_text As String
    Public Label342_text As String
    Public Label343_text As String
    Public Label344_text As String
    Public Label345_text As String
    Public Label346_text As String
    Public Label347_text As String
    Public Label348_text As String
    Public Label349_text As String
    Public Label310_text As String
    ''' <summary>
    ''' Label_MCU_detail_datalogger_11_text is declared between 6 and 7. Declaration order does not
    ''' affect the values; the numbers in the names are what distinguish the eleven fields.
    ''' </summary>
    Public Label_MCU_detail_datalogger_1_text As String
    Public Label_MCU_detail_datalogger_2_text As String
    Public Label_MCU_detail_datalogger_3_text As String
    Public Label_MCU_detail_datalogger_4_text As String
    Public Label_MCU_detail_datalogger_5_text As String
    Public Label_MCU_detail_datalogger_6_text As String
    Public Label_MCU_detail_datalogger_11_text As String
    Public Label_MCU_detail_datalogger_7_text As String
    Public Label_MCU_detail_datalogger_8_text As String
    Public Label_MCU_detail_datalogger_9_text As String
    Public Label_MCU_detail_datalogger_10_text As String
    ''' <summary>
    ''' From here on, every field carries fixed English text or an empty string, not Nothing. The
    ''' twelve MCU day-datalogger headers put their units in parentheses, for example "In Energy
    ''' (Ah)" and "R. on time (hh:mm)".
    ''' </summary>
    Public text_ueberschrift_1_MCU_day_datalogger As String = "Date"
    Public text_ueberschrift_2_MCU_day_datalogger As String = "In Energy (Ah)"
    Public text_ueberschrift_3_MCU_day_datalogger As String = "Out Energy (Ah)"
    ''' <summary>
    ''' The runs of spaces inside "min.         U battery (V)" and the max. header below belong to
    ''' the stored value. Trimming or collapsing whitespace when reading these fields changes the
    ''' text any consumer receives.
    ''' </summary>
    Public text_ueberschrift_4_MCU_day_datalogger As String = "min.         U battery (V)"
    Public text_ueberschrift_5_MCU_day_datalogger As String = "max.         U battery (V)"
    Public text_ueberschrift_6_MCU_day_datalogger As String = "min. Soc (%)"
    Public text_ueberschrift_7_MCU_day_datalogger As String = "max. Soc (%)"
    Public text_ueberschrift_8_MCU_day_datalogger As String = "min. Temp (°C)"
    Public text_ueberschrift_9_MCU_day_datalogger As String = "max. Temp (°C)"
    Public text_ueberschrift_10_MCU_day_datalogger As String = "Num LVD"
    Public text_ueberschrift_11_MCU_day_datalogger As String = "R. on time (hh:mm)"
    Public text_ueberschrift_12_MCU_day_datalogger As String = "Num Bus E"

    'MPPT datalogger Wert Text
    Public text_ueberschrift_MPPT_Wert1_day_datalogger As String = "max. PV volt.  (V)"
    Public text_ueberschrift_MPPT_Wert2_day_datalogger As String = "Energy (Ah)"
    Public text_ueberschrift_MPPT_Wert3_day_datalogger As String = "max. Current (A)"

    'MPS Load datalogger Wert Text
    Public text_ueberschrift_MPS_Load_Wert1_day_datalogger As String = ""
    Public text_ueberschrift_MPS_Load_Wert2_day_datalogger As String = "Load (Ah)"
    Public text_ueberschrift_MPS_Load_Wert3_day_datalogger As String = "max. Current (A)"

    'MPS charger datalogger Wert Text
    Public text_ueberschrift_MPS_Charger_Wert1_day_datalogger As String = "max. PV volt.  (V)"
    Public text_ueberschrift_MPS_Charger_Wert2_day_datalogger As String = "Energy (Ah)"
    Public text_ueberschrift_MPS_Charger_Wert3_day_datalogger As String = "max. Current (A)"

    'MCS datalogger Wert Text
    Public text_ueberschrift_MCS_Wert1_day_datalogger As String = "Dis-   charging   (Ah)"
    Public text_ueberschrift_MCS_Wert2_day_datalogger As String = "Charg. (Ah)"
    Public text_ueberschrift_MCS_Wert3_day_datalogger As String = "max. Current (A)"

    'All Caption or Labels in 0C_datenlogger_form - MCS Part
    'MCS_labels
    Public MCS_text_0C_datenlogger_00 As String = "Dis-   charging   (Ah)"
    Public MCS_text_0C_datenlogger_01 As String = "Charg. (Ah)"
    Public MCS_text_0C_datenlogger_02 As String = "max. Current (A)"
    ''' <summary>
    ''' The two Wh labels, 03 and 04, include leading and inner spaces as part of their values; 04
    ''' begins with five spaces before "Charging".
    ''' </summary>
    Public MCS_text_0C_datenlogger_03 As String = "Dis- charging      (Wh)"
    Public MCS_text_0C_datenlogger_04 As String = "     Charging      (Wh)"
    Public MCS_text_0C_datenlogger_05 As String = "Add"
    Public MCS_text_0C_datenlogger_06 As String = "Serialnumber"

    'MPS load_labels
    Public MPS_load_text_0C_datenlogger_00 As String = ""
    Public MPS_load_text_0C_datenlogger_01 As String = "Load (Ah)"
    Public MPS_load_text_0C_datenlogger_02 As String = "max. Current (A)"
    Public MPS_load_text_0C_datenlogger_03 As String = "Wh"
    Public MPS_load_text_0C_datenlogger_04 As String = ""
    Public MPS_load_text_0C_datenlogger_05 As String = "Add"
    Public MPS_load_text_0C_datenlogger_06 As String = "Serialnumber"

    'MPS Charger_labels
    Public MPS_charger_text_0C_datenlogger_00 As String = "max. PV volt.  (V)"
    Public MPS_charger_text_0C_datenlogger_01 As String = "Energy (Ah)"
    Public MPS_charger_text_0C_datenlogger_02 As String = "max. Current (A)"
    Public MPS_charger_text_0C_datenlogger_03 As String = "Wh"
    Public MPS_charger_text_0C_datenlogger_04 As String = ""
    Public MPS_charger_text_0C_datenlogger_05 As String = "Add"
    Public MPS_charger_text_0C_datenlogger_06 As String = "Serialnumber"

    'MPPT_labels
    Public MPPT_text_0C_datenlogger_00 As String = "max. PV volt.  (V)"
    Public MPPT_text_0C_datenlogger_01 As String = "Energy (Ah)"
    Public MPPT_text_0C_datenlogger_02 As String = "max. Current (A)"
    Public MPPT_text_0C_datenlogger_03 As String = "Wh"
    Public MPPT_text_0C_datenlogger_04 As String = ""
    Public MPPT_text_0C_datenlogger_05 As String = "Add"
    Public MPPT_text_0C_datenlogger_06 As String = "Serialnumber"

    'MCU detail datalogger Text Überschriften
    Public text_ueberschrift1_MCU_detail_datalogger As String = "Time"
    Public text_ueberschrift2_MCU_detail_datalogger As String = "Charge Mode"
    Public text_ueberschrift3_MCU_detail_datalogger As String = "Bus Error"
    Public text_ueberschrift4_MCU_detail_datalogger As String = "Over voltage"
    Public text_ueberschrift5_MCU_detail_datalogger As String = "Status Relay"
    Public text_ueberschrift6_MCU_detail_datalogger As String = "Extern Temp con."
    Public text_ueberschrift7_MCU_detail_datalogger As String = "Power Up"
    Public text_ueberschrift8_MCU_detail_datalogger As String = "Temp (°C)"
    Public text_ueberschrift9_MCU_detail_datalogger As String = "U battery average (V)"
    Public text_ueberschrift10_MCU_detail_datalogger As String = "Soc (%)"
    Public text_ueberschrift11_MCU_detail_datalogger As String = "Sett. Cha."


    'MPPT Datenloggger Ueberschriften StatusWerte 
    Public text_ueberschrift_MPPT_Wert1_detail_datalogger As String = "max. PV Voltage(V)"
    Public text_ueberschrift_MPPT_Wert2_detail_datalogger As String = "Max.Current(A)"
    Public text_ueberschrift_MPPT_Status1_detail_datalogger As String = "Charging"
    ''' <summary>
    ''' "Track- ing" keeps a hyphen followed by a space inside the value, like "Charg- ing" in the
    ''' charger block.
    ''' </summary>
    Public text_ueberschrift_MPPT_Status2_detail_datalogger As String = "Track- ing"
    Public text_ueberschrift_MPPT_Status3_detail_datalogger As String = "Range Scan"
    Public text_ueberschrift_MPPT_Status4_detail_datalogger As String = "High Bat. Volt."
    Public text_ueberschrift_MPPT_Status5_detail_datalogger As String = "Over Current"
    Public text_ueberschrift_MPPT_Status6_detail_datalogger As String = "High Panel Volt."
    Public text_ueberschrift_MPPT_Status7_detail_datalogger As String = "High Intern Temp."
    Public text_ueberschrift_MPPT_Status8_detail_datalogger As String = "Off Over Temp"

    'MPS Load Datenloggger Ueberschriften StatusWerte 
    Public text_ueberschrift_MPS_Load_Wert1_detail_datalogger As String = ""
    Public text_ueberschrift_MPS_Load_Wert2_detail_datalogger As String = "Max.Current(A)"
    Public text_ueberschrift_MPS_Load_Status1_detail_datalogger As String = "On"
    Public text_ueberschrift_MPS_Load_Status2_detail_datalogger As String = "HVD"
    Public text_ueberschrift_MPS_Load_Status3_detail_datalogger As String = "LVD"
    Public text_ueberschrift_MPS_Load_Status4_detail_datalogger As String = "EVD"
    Public text_ueberschrift_MPS_Load_Status5_detail_datalogger As String = "Over Current"
    Public text_ueberschrift_MPS_Load_Status6_detail_datalogger As String = "Over Temp"
    Public text_ueberschrift_MPS_Load_Status7_detail_datalogger As String = "MCU Volt. diff."
    Public text_ueberschrift_MPS_Load_Status8_detail_datalogger As String = "High Over Temp"

    'MPS Charger Datenloggger Ueberschriften StatusWerte 
    Public text_ueberschrift_MPS_Charger_Wert1_detail_datalogger As String = "max. PV Voltage(V)"
    Public text_ueberschrift_MPS_Charger_Wert2_detail_datalogger As String = "Max.Current(A)"
    Public text_ueberschrift_MPS_Charger_Status1_detail_datalogger As String = "Day/ Night"
    Public text_ueberschrift_MPS_Charger_Status2_detail_datalogger As String = "Charg- ing"
    Public text_ueberschrift_MPS_Charger_Status3_detail_datalogger As String = "Over Current"
    Public text_ueberschrift_MPS_Charger_Status4_detail_datalogger As String = "Over Temp."
    Public text_ueberschrift_MPS_Charger_Status5_detail_datalogger As String = "Charge Volt. Reach."
    Public text_ueberschrift_MPS_Charger_Status6_detail_datalogger As String = "Bad Battery"
    Public text_ueberschrift_MPS_Charger_Status7_detail_datalogger As String = "MCU Volt. diff."
    ''' <summary>
    ''' Only Status8 of the MPS Charger detail headers is empty; Status1 to Status7 carry text.
    ''' </summary>
    Public text_ueberschrift_MPS_Charger_Status8_detail_datalogger As String = ""

    'MCS Datenloggger Ueberschriften StatusWerte 
    Public text_ueberschrift_MCS_Wert1_detail_datalogger As String = "Max. Charge Cur.(A)"
    Public text_ueberschrift_MCS_Wert2_detail_datalogger As String = "Max. Disch. Cur.(A)"
    ''' <summary>
    ''' The Status1 value begins with "&gt;" followed by three spaces and ends with a trailing
    ''' space. Both belong to the string, so an exact match against a trimmed form fails.
    ''' </summary>
    Public text_ueberschrift_MCS_Status1_detail_datalogger As String = ">   100A Shunt "
    Public text_ueberschrift_MCS_Status2_detail_datalogger As String = "Grd"
    Public text_ueberschrift_MCS_Status3_detail_datalogger As String = "Over Current"
    Public text_ueberschrift_MCS_Status4_detail_datalogger As String = ""
    Public text_ueberschrift_MCS_Status5_detail_datalogger As String = ""
    Public text_ueberschrift_MCS_Status6_detail_datalogger As String = ""
    Public text_ueberschrift_MCS_Status7_detail_datalogger As String = ""
    Public text_ueberschrift_MCS_Status8_detail_datalogger As String = ""


End Module
