''' <summary>
''' Holds the program's shared colors and images as module-wide fields, each set by an initializer
''' that runs once, when any member of the module is first used. Every bitmap is read from the
''' pictures folder under Current_Software_path, so that path must already hold the program's folder
''' before the first access. If a file is missing or can't be read, the Bitmap constructor throws
''' and the module's initialization fails; every later use of any field here, colors included, then
''' raises a TypeInitializationException. Each Color and Bitmap exists as one instance that all
''' callers share.
''' </summary>
Module Variablen_Strukturen_Farben_Bilder

    'Hier werden alle wichtigen Programmfarben gespeichert:
    Public blau As Color = ColorTranslator.FromHtml("#0066CC")                        'Hintergrund des Userinterfaces
    ''' <summary>
    ''' Like blau above, these colors are parsed by FromHtml from six-digit hex codes into fully
    ''' opaque colors. For example, #F3F3F3 gives 243 for each of red, green and blue, a near-white
    ''' gray, and #0066CC gives R 0, G 102, B 204.
    ''' </summary>
    Public grau As Color = ColorTranslator.FromHtml("#F3F3F3")                        '  "
    Public gelb As Color = ColorTranslator.FromHtml("#FF9900")                        '  "
    Public rot As Color = ColorTranslator.FromHtml("#990000")                         '  "
    Public gruen As Color = ColorTranslator.FromHtml("#009900")                       '  "

    ''' <summary>
    ''' #C0C0C0 gives 192 for each channel, a mid gray that is darker than grau.
    ''' </summary>
    Public Hintergrund_grau As Color = ColorTranslator.FromHtml("#C0C0C0")            'Hintergrund für Controlls (Progressbar)

    ''' <summary>
    ''' The _dia colors take named .NET colors directly instead of hex codes, so this diagram
    ''' palette is separate from the interface colors above.
    ''' </summary>
    Public schwarz_dia As Color = Color.Black
    Public rot_dia As Color = Color.Red
    Public gelb_dia As Color = Color.Yellow
    Public blau_dia As Color = Color.Blue

    'Bitmaps:
    Public picture_dip_off As New Bitmap(Current_Software_path & "\pictures\Dip_Switch_off.PNG")
    ''' <summary>
    ''' Each New Bitmap reads its file while the module initializes, not when the image is first
    ''' shown. A Bitmap built from a file keeps that file open until it is disposed, so these images
    ''' stay locked for as long as the program runs.
    ''' </summary>
    Public picture_dip_on As New Bitmap(Current_Software_path & "\pictures\Dip_Switch_on.PNG")
    Public picture_start As New Bitmap(Current_Software_path & "\pictures\presentation.PNG")
    Public picture_Mod_System_small As New Bitmap(Current_Software_path & "\pictures\Mod_System_small.PNG")
    Public picture_return_pfeil As New Bitmap(Current_Software_path & "\pictures\return_pfeil.PNG")
    Public picture_Diagramms As New Bitmap(Current_Software_path & "\pictures\Diagramms.PNG")
    Public picture_Tools As New Bitmap(Current_Software_path & "\pictures\Tools.PNG")
    Public picture_MPS_Charger As New Bitmap(Current_Software_path & "\pictures\MPS.PNG")
    ''' <summary>
    ''' This opens the same MPS.PNG as picture_MPS_Charger, but as a separate Bitmap, so anything
    ''' drawn into one of them doesn't show in the other.
    ''' </summary>
    Public picture_MPS_load As New Bitmap(Current_Software_path & "\pictures\MPS.PNG")
    Public picture_MPPT As New Bitmap(Current_Software_path & "\pictures\MPPT.PNG")
    Public picture_MCU As New Bitmap(Current_Software_path & "\pictures\MCU.PNG")
    Public picture_MCS As New Bitmap(Current_Software_path & "\pictures\MCS.PNG")
    ''' <summary>
    ''' File extensions mix .png and .PNG. These paths resolve because Windows file names aren't
    ''' case-sensitive.
    ''' </summary>
    Public picture_MPS_Connection As New Bitmap(Current_Software_path & "\pictures\MPS_Connection.png")
    Public picture_MPS_small As New Bitmap(Current_Software_path & "\pictures\MPS_small.png")
    Public picture_MPPT_small As New Bitmap(Current_Software_path & "\pictures\MPPT_small.png")
    Public picture_DinRail As New Bitmap(Current_Software_path & "\pictures\DinRail.PNG")
    Public picture_DIP_mummernblock_big As New Bitmap(Current_Software_path & "\pictures\Dip_Switch_big.PNG")
    Public picture_MCU_small As New Bitmap(Current_Software_path & "\pictures\MCU_small.PNG")
    Public picture_battery_box_Status As New Bitmap(Current_Software_path & "\pictures\battery_box_Status.PNG")
    Public picture_relay_load_setting As New Bitmap(Current_Software_path & "\pictures\Relaise_level1_smaller_level2.PNG")
    Public picture_relay_generator_setting As New Bitmap(Current_Software_path & "\pictures\Relaise_level1_bigger_level2.PNG")
    ''' <summary>
    ''' Each axis scale gets its own prepared background bitmap, named after the range it shows:
    ''' 10A, 50A, 100A, 100 percent, 0V_16V up to 40V_64V, and temperature.
    ''' </summary>
    Public picture_Diagramm_backround As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround.PNG")
    Public picture_Diagramm_backround_10A As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_10A.png")
    Public picture_Diagramm_backround_50A As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_50A.png")
    Public picture_Diagramm_backround_100A As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_100A.png")
    Public picture_Diagramm_backround_100_proz As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_100_Prozent.PNG")
    Public picture_Diagramm_backround_0V_16V As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_0V_16V.png")
    Public picture_Diagramm_backround_20V_32V As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_20V_32V.png")
    Public picture_Diagramm_backround_30V_48V As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_30V_48V.png")
    Public picture_Diagramm_backround_40V_64V As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_40V_64V.png")
    Public picture_Diagramm_backround_temp As New Bitmap(Current_Software_path & "\pictures\Diagramm_backround_temp.png")
    ''' <summary>
    ''' There are three time-axis images, one each for the 15-, 30- and 60-minute intervals, named
    ''' to match their files.
    ''' </summary>
    Public picture_time_axe_diagramm_15min_intervall As New Bitmap(Current_Software_path & "\pictures\Time_diagramm_Intervall_15min.png")
    Public picture_time_axe_diagramm_30min_intervall As New Bitmap(Current_Software_path & "\pictures\Time_diagramm_Intervall_30min.png")
    Public picture_time_axe_diagramm_60min_intervall As New Bitmap(Current_Software_path & "\pictures\Time_diagramm_Intervall_60min.png")
    Public picture_red_balk As New Bitmap(Current_Software_path & "\pictures\red_balk.PNG")
    Public picture_MPS_time_management_Diagramm As New Bitmap(Current_Software_path & "\pictures\TIME_LOADMANAGEMENT.PNG")
    Public picture_MPS_SOC_management_Diagramm As New Bitmap(Current_Software_path & "\pictures\SOC_LOADMANAGEMENT.PNG")
    Public picture_logo As New Bitmap(Current_Software_path & "\pictures\logo.PNG")
    ''' <summary>
    ''' warten1 and warten2 are two separate images, numbered 1 and 2 in their file names.
    ''' </summary>
    Public warten1 As New Bitmap(Current_Software_path & "\pictures\drehender_ball_1.png")
    Public warten2 As New Bitmap(Current_Software_path & "\pictures\drehender_ball_2.png")
    Public picture_datalogger_leselinie As New Bitmap(Current_Software_path & "\pictures\readline.png")
    Public picture_red_point As New Bitmap(Current_Software_path & "\pictures\Red_point.PNG")
    Public picture_green_point As New Bitmap(Current_Software_path & "\pictures\Green_point.PNG")
    Public picture_exclamation_mark As New Bitmap(Current_Software_path & "\pictures\Exclamation_mark.PNG")
    Public picture_MPS_load_print As New Bitmap(Current_Software_path & "\pictures\MPS_load_print.PNG")
    Public picture_MPS_charger_PV_print As New Bitmap(Current_Software_path & "\pictures\MPS_charger_PV_print.PNG")
    Public picture_MPS_charger_Dump_print As New Bitmap(Current_Software_path & "\pictures\MPS_charger_Dump_print.PNG")
    Public picture_MPPT_charger_print As New Bitmap(Current_Software_path & "\pictures\MPPT_print.PNG")
    ''' <summary>
    ''' The grounding and connection images for print come in negative and positive pairs: one pair
    ''' for the battery, and one pair each for the PV, load and dump-load connections.
    ''' </summary>
    Public picture_battery_neg_print As New Bitmap(Current_Software_path & "\pictures\battery_neg_grounding_print.PNG")
    Public picture_battery_pos_print As New Bitmap(Current_Software_path & "\pictures\battery_pos_grounding_print.PNG")
    Public picture_MPS_neg_PV As New Bitmap(Current_Software_path & "\pictures\MPS_neg_PV_for_print.PNG")
    Public picture_MPS_pos_PV As New Bitmap(Current_Software_path & "\pictures\MPS_pos_PV_for_print.PNG")
    Public picture_MPS_neg_Load As New Bitmap(Current_Software_path & "\pictures\MPS_neg_Load_for_print.PNG")
    Public picture_MPS_pos_Load As New Bitmap(Current_Software_path & "\pictures\MPS_pos_Load_for_print.PNG")
    Public picture_MPS_neg_Dumpload As New Bitmap(Current_Software_path & "\pictures\MPS_neg_Dumpload_for_print.PNG")
    Public picture_MPS_pos_Dumpload As New Bitmap(Current_Software_path & "\pictures\MPS_pos_Dumpload_for_print.PNG")
    Public picture_relay_on As New Bitmap(Current_Software_path & "\pictures\Relay_on.PNG")
    Public picture_relay_off As New Bitmap(Current_Software_path & "\pictures\Relay_off.PNG")
    ''' <summary>
    ''' There is one map bitmap for the world view and one each for China and India.
    ''' </summary>
    Public picture_world_map As New Bitmap(Current_Software_path & "\pictures\map_world.png")
    Public picture_China_map As New Bitmap(Current_Software_path & "\pictures\map_China.png")
    Public picture_India_map As New Bitmap(Current_Software_path & "\pictures\map_India.png")
    ''' <summary>
    ''' There is one DIP-switch description image per device type: MPS load, MCS, MPS charger and
    ''' MPPT.
    ''' </summary>
    Public picture_dip_description_mps_load As New Bitmap(Current_Software_path & "\pictures\dip_description_mps_load.PNG")
    Public picture_dip_description_mcs As New Bitmap(Current_Software_path & "\pictures\dip_description_mcs.PNG")
    Public picture_dip_description_mps_charger As New Bitmap(Current_Software_path & "\pictures\dip_description_mps_charger.PNG")
    Public picture_dip_description_mppt As New Bitmap(Current_Software_path & "\pictures\dip_description_mppt.PNG")

    'Mehr Farben zum Zeichnen im Diagramm machen zur unterscheidung bei größerem Netz:
    Public Diagramm_Farbe_00 As Color = Color.Red
    ''' <summary>
    ''' Diagramm_Farbe_00 above is red. From index 04 onward, every even index is Beige, so only 00
    ''' to 03 and the odd indices from 05 upward give colors that differ from each other. For
    ''' example, indices 04, 06 and 34 all draw in the same Beige.
    ''' </summary>
    Public Diagramm_Farbe_01 As Color = Color.Blue
    Public Diagramm_Farbe_02 As Color = Color.Brown
    Public Diagramm_Farbe_03 As Color = Color.Gold
    Public Diagramm_Farbe_04 As Color = Color.Beige
    Public Diagramm_Farbe_05 As Color = Color.MediumPurple
    Public Diagramm_Farbe_06 As Color = Color.Beige
    Public Diagramm_Farbe_07 As Color = Color.Fuchsia
    Public Diagramm_Farbe_08 As Color = Color.Beige
    Public Diagramm_Farbe_09 As Color = Color.GreenYellow
    Public Diagramm_Farbe_10 As Color = Color.Beige
    Public Diagramm_Farbe_11 As Color = Color.Indigo
    Public Diagramm_Farbe_12 As Color = Color.Beige
    ''' <summary>
    ''' Honeydew here, LightCyan at 19 and MintCream at 29 are very pale shades, close to white.
    ''' </summary>
    Public Diagramm_Farbe_13 As Color = Color.Honeydew
    Public Diagramm_Farbe_14 As Color = Color.Beige
    Public Diagramm_Farbe_15 As Color = Color.DarkRed
    Public Diagramm_Farbe_16 As Color = Color.Beige
    Public Diagramm_Farbe_17 As Color = Color.Goldenrod
    Public Diagramm_Farbe_18 As Color = Color.Beige
    Public Diagramm_Farbe_19 As Color = Color.LightCyan
    Public Diagramm_Farbe_20 As Color = Color.Beige
    Public Diagramm_Farbe_21 As Color = Color.LightBlue
    Public Diagramm_Farbe_22 As Color = Color.Beige
    Public Diagramm_Farbe_23 As Color = Color.MediumSlateBlue
    Public Diagramm_Farbe_24 As Color = Color.Beige
    Public Diagramm_Farbe_25 As Color = Color.MediumSeaGreen
    Public Diagramm_Farbe_26 As Color = Color.Beige
    Public Diagramm_Farbe_27 As Color = Color.MediumTurquoise
    Public Diagramm_Farbe_28 As Color = Color.Beige
    Public Diagramm_Farbe_29 As Color = Color.MintCream
    Public Diagramm_Farbe_30 As Color = Color.Beige
    Public Diagramm_Farbe_31 As Color = Color.Orange
    Public Diagramm_Farbe_32 As Color = Color.Beige
    Public Diagramm_Farbe_33 As Color = Color.Peru
    Public Diagramm_Farbe_34 As Color = Color.Beige


End Module
