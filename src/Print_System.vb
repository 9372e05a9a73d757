Partial Module Print
    ''' <summary>
    ''' Draws one page of the installation plan onto bb. It first settles everything that depends on
    ''' the whole system: the switch-image variables, the two column counts, device_count and the
    ''' grounding score. These must be fixed before any row is drawn, because the row anchors and
    ''' both bus pens have to be known by then. It then draws in passes: battery image and pole
    ''' signs, header and frame, left device rows, right load rows, ground symbol and buses, left
    ''' switch rows, and right switch rows. It also writes basic_system_data.grounding.
    ''' </summary>
    Public Function System_installation_print(ByRef bb As Graphics, ByRef dd As Drawing.Rectangle, ByVal ADRESSES As DEVICE_ADRESSES)
        ' The fonts use GraphicsUnit.World, so sizes 10, 15 and 20 follow the Graphics page
        ' transform just as the coordinates do.
        Dim schriftart_1 As New Font("Arial", 10, FontStyle.Bold, GraphicsUnit.World)
        ' Three sizes are used. Size 10 is for the unit labels and the MCU text. Size 15 is for
        ' the two column headings and the notice at the foot. Size 20 is for the title, the date
        ' and the plus and minus signs over the buses.
        Dim schriftart_5 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.World)
        Dim schriftart_2 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.World)
        ' g is the caller's Graphics, and every drawing call below writes to it directly.
        Dim g As Graphics = bb

        ' These pens and the brush are made for this call only and released by the Dispose calls
        ' at the end. pen_schwarz_3 draws the frame and the header rule. It is also the starting
        ' value of both bus pens, which the grounding tests may replace.
        Dim pen_schwarz_1 As New Pen(schwarz_dia, 1)
        Dim pen_schwarz_3 As New Pen(schwarz_dia, 3)
        ' pen_rot_3 and pen_blau_3 have the same width 3 as pen_schwarz_3. Swapping the bus pens
        ' between branches therefore changes only the colour, never the line weight of buses,
        ' stubs or the ground symbol.
        Dim pen_rot_3 As New Pen(rot, 3)
        Dim pen_blau_3 As New Pen(blau, 3)
        Dim black As New SolidBrush(schwarz_dia)

        ' Layout constants in page units. startx2, startx2c, startx3, startx4, startx5b and
        ' startx7 are used as vertical positions. startx13 (1090) is the frame height and starty8
        ' (750) the frame width. The block at 205 moves the row anchors down by 120 for small
        ' systems.
        Dim startx1 As Integer = 600
        ' Top of every load switch row in the right column. The number block under a row is drawn
        ' at this value plus 15 and is 10 tall. So a load in row 0 has switches from 130 to 145
        ' and its block from 145 to 155 unshifted.
        Dim startx2 As Integer = 130
        ' x of the load labels. The load switch row starts at startx1 = 600 and is eight switches
        ' of 10 each, ending at 680. The labels therefore begin 40 units to its right.
        Dim startx2b As Integer = 720
        ' Holds the same value as startx2 in both layouts, 130 or 250. The two are separate
        ' variables and both are set again in the shift block. A change to one must be made to the
        ' other too, or a load label would leave the line of its switches.
        Dim startx2c As Integer = 130
        ' Top of each load image, which is 80 by 40 at x 500. A load in row 0 spans 120 to 160
        ' unshifted, so its switch row at startx2 begins 10 below the image top.
        Dim startx3 As Integer = 120
        ' y of the upper load stub; the lower one is drawn 10 below. At 140 and 150 unshifted,
        ' both stubs fall inside the load image's span of 120 to 160, so they meet the picture's
        ' side rather than passing above or below it.
        Dim startx4 As Integer = 140
        ' x of the left switch rows. Eight switches of 10 units give the span 160 to 240, which
        ' sits between the labels at x 50 and the device images at x 270. The layout shift never
        ' changes it.
        Dim startx5 As Integer = 160
        ' Top of each left switch row. It always equals startx7, so a charger's or MPPT's switches
        ' sit on the same line as its label. The number block follows at this value plus 15.
        Dim startx5b As Integer = 115
        ' x of the left labels such as "MPS OCP 000" and "MPPT 000". The text starts 110 units
        ' left of the switch row at startx5.
        Dim startx6 As Integer = 50
        Dim startx7 As Integer = 115
        ' Every row, device or switch, in either column is 60 units below the one before. Row n
        ' starts at its anchor plus 60 n, e.g. 110 + 3 * 60 = 290.
        Dim row_spacing As Integer = 60
        ' Row anchor of the left column. Together with starty2, startx7 and startx5b it forms a
        ' group that moves as one. For left row h a charger image top is starty1 + 60 h, e.g. 230
        ' + 120 = 350 for row 2 in the shifted layout.
        Dim starty1 As Integer = 110
        Dim starty2 As Integer = 120
        Dim startx11 As Integer = 1080
        Dim startx8 As Integer = 550
        ' startx12 and starty7 are the frame's top-left corner. All four frame lines and the
        ' header rule are computed from them. The device rows, buses, battery and ground symbol
        ' use fixed numbers instead, so changing these two moves only the frame and rule.
        Dim startx12 As Integer = 40
        Dim starty7 As Integer = 40
        Dim starty8 As Integer = 750
        Dim startx13 As Integer = 1090
        ' Offset of the header rule below the frame top, giving y 75. The title and date at y 45
        ' sit above it, and the column headings at 85 and the pole signs at 90 sit below it.
        Dim startx15 As Integer = 35


        ' Row counts per column for the layout test at 205.
        Dim grounding_array_count_poselement As Integer = 0
        Dim grounding_array_count_negelement As Integer = 0

        ' These bitmaps stay Nothing unless the PV/DUMP or PWM/BANK tests below assign them.
        Dim picture_dip_mcs_3_print, picture_dip_mcs_4_print, picture_dip_mcs_5_print, picture_dip_mcs_6_print, picture_dip_mcs_7_print, picture_dip_mcs_8_print, picture_dip_mcs_9_print, picture_dip_mcs_10_print, picture_dip_mcs_11_print, picture_dip_mcs_12_print, picture_dip_mcs_13_print, picture_dip_mcs_14_print, picture_dip_mcs_15_print, picture_dip_mcs_16_print, picture_dip_mcs_17_print, picture_dip_mcs_18_print As Bitmap
        ' Only the charger switch rows draw these, as switch 6. The MPPT switch rows draw fixed on
        ' and off images and never read them. In a Dim list that shares one As clause, every name
        ' gets that type, so all thirty-two names on these two lines are Bitmap.
        Dim picture_dip_mppt_01_print, picture_dip_mppt_02_print, picture_dip_mppt_03_print, picture_dip_mppt_04_print, picture_dip_mppt_05_print, picture_dip_mppt_06_print, picture_dip_mppt_07_print, picture_dip_mppt_08_print, picture_dip_mppt_09_print, picture_dip_mppt_10_print, picture_dip_mppt_11_print, picture_dip_mppt_12_print, picture_dip_mppt_13_print, picture_dip_mppt_14_print, picture_dip_mppt_15_print, picture_dip_mppt_16_print As Bitmap

        ' Picks the switch 7 image for each charger: "PV" shows on and "DUMP" shows off. Charger
        ' slot n maps to picture_dip_mcs_(n+3)_print, so charger 00 uses mcs_3 and charger 15 uses
        ' mcs_18. The switch rows below use the same mapping. The source follows
        ' create_system_modus, as the charger image rows below do, so a switch and its image come
        ' from the same value. A value that is neither string leaves the bitmap Nothing, and
        ' Graphics.DrawImage throws ArgumentNullException when that charger's switch row is drawn.
        If create_system_modus = True Then
            ' Each assignment copies only a reference. The variable points at the shared
            ' picture_dip_on or picture_dip_off object, so nothing here is cloned and nothing
            ' needs disposing. All sixteen are set even for slots whose address is 999. Those
            ' images are simply never drawn, because the switch pass skips such slots.
            If mps_charger_00_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_3_print = picture_dip_on
            If mps_charger_01_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_4_print = picture_dip_on
            If mps_charger_02_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_5_print = picture_dip_on
            If mps_charger_03_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_6_print = picture_dip_on
            If mps_charger_04_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_7_print = picture_dip_on
            If mps_charger_05_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_8_print = picture_dip_on
            If mps_charger_06_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_9_print = picture_dip_on
            If mps_charger_07_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_10_print = picture_dip_on
            If mps_charger_08_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_11_print = picture_dip_on
            If mps_charger_09_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_12_print = picture_dip_on
            If mps_charger_10_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_13_print = picture_dip_on
            If mps_charger_11_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_14_print = picture_dip_on
            If mps_charger_12_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_15_print = picture_dip_on
            If mps_charger_13_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_16_print = picture_dip_on
            If mps_charger_14_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_17_print = picture_dip_on
            If mps_charger_15_Dump_or_Direct_create_system = "PV" Then picture_dip_mcs_18_print = picture_dip_on

            ' The DUMP pass runs after the PV pass. A value can equal at most one of the two
            ' strings, so neither pass overwrites the other's result, and swapping the two groups
            ' would give the same bitmaps.
            If mps_charger_00_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_3_print = picture_dip_off
            If mps_charger_01_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_4_print = picture_dip_off
            If mps_charger_02_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_5_print = picture_dip_off
            If mps_charger_03_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_6_print = picture_dip_off
            If mps_charger_04_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_7_print = picture_dip_off
            If mps_charger_05_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_8_print = picture_dip_off
            If mps_charger_06_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_9_print = picture_dip_off
            If mps_charger_07_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_10_print = picture_dip_off
            If mps_charger_08_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_11_print = picture_dip_off
            If mps_charger_09_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_12_print = picture_dip_off
            If mps_charger_10_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_13_print = picture_dip_off
            If mps_charger_11_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_14_print = picture_dip_off
            If mps_charger_12_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_15_print = picture_dip_off
            If mps_charger_13_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_16_print = picture_dip_off
            If mps_charger_14_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_17_print = picture_dip_off
            If mps_charger_15_Dump_or_Direct_create_system = "DUMP" Then picture_dip_mcs_18_print = picture_dip_off

        Else

            If status_mps_charger_00.Dump_or_Direct = "PV" Then picture_dip_mcs_3_print = picture_dip_on
            If status_mps_charger_01.Dump_or_Direct = "PV" Then picture_dip_mcs_4_print = picture_dip_on
            If status_mps_charger_02.Dump_or_Direct = "PV" Then picture_dip_mcs_5_print = picture_dip_on
            If status_mps_charger_03.Dump_or_Direct = "PV" Then picture_dip_mcs_6_print = picture_dip_on
            If status_mps_charger_04.Dump_or_Direct = "PV" Then picture_dip_mcs_7_print = picture_dip_on
            If status_mps_charger_05.Dump_or_Direct = "PV" Then picture_dip_mcs_8_print = picture_dip_on
            If status_mps_charger_06.Dump_or_Direct = "PV" Then picture_dip_mcs_9_print = picture_dip_on
            If status_mps_charger_07.Dump_or_Direct = "PV" Then picture_dip_mcs_10_print = picture_dip_on
            If status_mps_charger_08.Dump_or_Direct = "PV" Then picture_dip_mcs_11_print = picture_dip_on
            If status_mps_charger_09.Dump_or_Direct = "PV" Then picture_dip_mcs_12_print = picture_dip_on
            If status_mps_charger_10.Dump_or_Direct = "PV" Then picture_dip_mcs_13_print = picture_dip_on
            If status_mps_charger_11.Dump_or_Direct = "PV" Then picture_dip_mcs_14_print = picture_dip_on
            If status_mps_charger_12.Dump_or_Direct = "PV" Then picture_dip_mcs_15_print = picture_dip_on
            If status_mps_charger_13.Dump_or_Direct = "PV" Then picture_dip_mcs_16_print = picture_dip_on
            If status_mps_charger_14.Dump_or_Direct = "PV" Then picture_dip_mcs_17_print = picture_dip_on
            If status_mps_charger_15.Dump_or_Direct = "PV" Then picture_dip_mcs_18_print = picture_dip_on

            If status_mps_charger_00.Dump_or_Direct = "DUMP" Then picture_dip_mcs_3_print = picture_dip_off
            If status_mps_charger_01.Dump_or_Direct = "DUMP" Then picture_dip_mcs_4_print = picture_dip_off
            If status_mps_charger_02.Dump_or_Direct = "DUMP" Then picture_dip_mcs_5_print = picture_dip_off
            If status_mps_charger_03.Dump_or_Direct = "DUMP" Then picture_dip_mcs_6_print = picture_dip_off
            If status_mps_charger_04.Dump_or_Direct = "DUMP" Then picture_dip_mcs_7_print = picture_dip_off
            If status_mps_charger_05.Dump_or_Direct = "DUMP" Then picture_dip_mcs_8_print = picture_dip_off
            If status_mps_charger_06.Dump_or_Direct = "DUMP" Then picture_dip_mcs_9_print = picture_dip_off
            If status_mps_charger_07.Dump_or_Direct = "DUMP" Then picture_dip_mcs_10_print = picture_dip_off
            If status_mps_charger_08.Dump_or_Direct = "DUMP" Then picture_dip_mcs_11_print = picture_dip_off
            If status_mps_charger_09.Dump_or_Direct = "DUMP" Then picture_dip_mcs_12_print = picture_dip_off
            If status_mps_charger_10.Dump_or_Direct = "DUMP" Then picture_dip_mcs_13_print = picture_dip_off
            If status_mps_charger_11.Dump_or_Direct = "DUMP" Then picture_dip_mcs_14_print = picture_dip_off
            If status_mps_charger_12.Dump_or_Direct = "DUMP" Then picture_dip_mcs_15_print = picture_dip_off
            If status_mps_charger_13.Dump_or_Direct = "DUMP" Then picture_dip_mcs_16_print = picture_dip_off
            If status_mps_charger_14.Dump_or_Direct = "DUMP" Then picture_dip_mcs_17_print = picture_dip_off
            If status_mps_charger_15.Dump_or_Direct = "DUMP" Then picture_dip_mcs_18_print = picture_dip_off
        End If

        ' All sixteen switch 6 images take one value from the single MCU setting: "PWM" shows on
        ' and "BANK" shows off. Charger slot n uses picture_dip_mppt_(n+1)_print. Any other
        ' setting leaves them Nothing, and DrawImage throws ArgumentNullException on the first
        ' present charger's switch row.
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_01_print = picture_dip_on
        ' The same setting is compared on every line. After both passes the sixteen variables are
        ' therefore all on, all off or all Nothing. No charger can show a switch 6 that differs
        ' from another charger's.
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_02_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_03_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_04_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_05_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_06_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_07_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_08_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_09_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_10_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_11_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_12_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_13_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_14_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_15_print = picture_dip_on
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "PWM" Then picture_dip_mppt_16_print = picture_dip_on

        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_01_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_02_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_03_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_04_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_05_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_06_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_07_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_08_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_09_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_10_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_11_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_12_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_13_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_14_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_15_print = picture_dip_off
        If Settings_Actual_MCU.PWM_or_Bank_Switching = "BANK" Then picture_dip_mppt_16_print = picture_dip_off


        ' Chargers and MPPTs both go into the left column count despite the counter's name. Loads,
        ' drawn in the right column, are counted separately below.
        If ADRESSES.adress_mps_charger_00 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_01 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_02 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_03 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_04 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_05 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_06 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_07 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_08 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_09 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_10 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_11 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_12 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_13 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_14 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mps_charger_15 <> 999 Then grounding_array_count_poselement += 1

        ' Example: 5 chargers and 7 MPPTs make 12 left rows, which keeps the unshifted layout even
        ' with no loads at all. 5 chargers and 6 MPPTs make 11, which allows the shift as long as
        ' fewer than 12 loads are present.
        If ADRESSES.adress_mppt_00 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_01 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_02 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_03 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_04 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_05 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_06 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_07 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_08 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_09 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_10 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_11 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_12 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_13 <> 999 Then grounding_array_count_poselement += 1
        If ADRESSES.adress_mppt_14 <> 999 Then grounding_array_count_poselement += 1
        ' With every charger and MPPT present the count reaches 32. Any count from 12 up rules out
        ' the shift, whatever the load count is.
        If ADRESSES.adress_mppt_15 <> 999 Then grounding_array_count_poselement += 1

        ' Loads are the right column. This count and the left one must both stay under 12 for the
        ' layout shift.
        If ADRESSES.adress_mps_load_00 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_01 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_02 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_03 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_04 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_05 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_06 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_07 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_08 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_09 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_10 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_11 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_12 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_13 <> 999 Then grounding_array_count_negelement += 1
        If ADRESSES.adress_mps_load_14 <> 999 Then grounding_array_count_negelement += 1
        ' The load count runs from 0 to 16. Twelve or more loads alone keep the unshifted layout,
        ' even for a system with a single charger.
        If ADRESSES.adress_mps_load_15 <> 999 Then grounding_array_count_negelement += 1

        ' The counts cover the left column (chargers plus MPPTs) and the right column (loads).
        ' Only when both are under 12 does every row anchor move down by 120: 130 to 250, 120 to
        ' 240, 115 to 235 and 110 to 230. Example: with 11 left rows after the shift, the last
        ' charger image starts at 230 + 10 * 60 = 830. With 12 rows it stays unshifted and starts
        ' at 110 + 11 * 60 = 770.
        If grounding_array_count_poselement < 12 And grounding_array_count_negelement < 12 Then
            ' Only y anchors change here. x positions such as startx1 (600), startx5 (160) and
            ' startx6 (50) keep their values. The buses, frame, battery, MCU and ground symbol use
            ' fixed numbers. The shift therefore moves rows down but nothing sideways and nothing
            ' at the foot of the page.
            startx2 = 250
            startx2c = 250
            startx3 = 240
            ' startx4 moves from 140 to 260, the same 120 as the other anchors. Each load's stubs
            ' therefore stay 20 and 30 below its image top: 260 and 270 against an image top of
            ' 240.
            startx4 = 260
            startx5b = 235
            startx7 = 235
            ' After the shift the partners keep their gaps. starty2 is starty1 + 10 and startx7 is
            ' starty1 + 5 in both layouts, and startx2 stays startx3 + 10. Changing one of a pair
            ' without the other would move a stub or label off its image.
            starty1 = 230
            starty2 = 240
        End If


        ' Counts every present unit of all three kinds. The grounding score below is compared
        ' against this count and against twice this count.
        Dim device_count As Integer = 0
        ' These are the same per-slot tests as the two column counts above. device_count therefore
        ' always ends equal to grounding_array_count_poselement plus
        ' grounding_array_count_negelement, and with sixteen of each kind it reaches 48.
        If ADRESSES.adress_mps_charger_00 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_01 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_02 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_03 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_04 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_05 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_06 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_07 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_08 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_09 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_10 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_11 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_12 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_13 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_14 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_charger_15 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_00 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_01 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_02 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_03 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_04 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_05 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_06 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_07 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_08 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_09 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_10 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_11 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_12 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_13 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_14 <> 999 Then device_count += 1
        If ADRESSES.adress_mps_load_15 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_00 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_01 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_02 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_03 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_04 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_05 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_06 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_07 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_08 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_09 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_10 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_11 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_12 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_13 <> 999 Then device_count += 1
        If ADRESSES.adress_mppt_14 <> 999 Then device_count += 1
        ' If every address is 999, device_count is 0 and the score below stays 0. Both grounding
        ' tests then hold as 0 = 0, so both branches run.
        If ADRESSES.adress_mppt_15 <> 999 Then device_count += 1

        ' Grounding score. The weights of 1 and 2 let one sum tell an all-negative system from an
        ' all-positive one.
        Dim grounding_devicepos_greek As Integer = 0

        basic_system_data.grounding = "neg"
        ' Grounding is read from the status_mps_charger and status_mps_load records in either
        ' mode, unlike the PV/DUMP setting above, which follows create_system_modus. A slot whose
        ' address is 999 adds nothing whatever its status says.
        If ADRESSES.adress_mps_charger_00 <> 999 And status_mps_charger_00.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        ' VB's And evaluates both operands. The status record's grounding field is read even for a
        ' slot whose address is 999, and only the result of the If ignores it.
        If ADRESSES.adress_mps_charger_01 <> 999 And status_mps_charger_01.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_02 <> 999 And status_mps_charger_02.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_03 <> 999 And status_mps_charger_03.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_04 <> 999 And status_mps_charger_04.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_05 <> 999 And status_mps_charger_05.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_06 <> 999 And status_mps_charger_06.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_07 <> 999 And status_mps_charger_07.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_08 <> 999 And status_mps_charger_08.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_09 <> 999 And status_mps_charger_09.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_10 <> 999 And status_mps_charger_10.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_11 <> 999 And status_mps_charger_11.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_12 <> 999 And status_mps_charger_12.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_13 <> 999 And status_mps_charger_13.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_14 <> 999 And status_mps_charger_14.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_charger_15 <> 999 And status_mps_charger_15.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        ' Loads take the same weight as chargers. Example: two negative chargers and three
        ' negative loads add 5 to the score here.
        If ADRESSES.adress_mps_load_00 <> 999 And status_mps_load_00.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_01 <> 999 And status_mps_load_01.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_02 <> 999 And status_mps_load_02.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_03 <> 999 And status_mps_load_03.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_04 <> 999 And status_mps_load_04.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_05 <> 999 And status_mps_load_05.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_06 <> 999 And status_mps_load_06.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_07 <> 999 And status_mps_load_07.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_08 <> 999 And status_mps_load_08.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_09 <> 999 And status_mps_load_09.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_10 <> 999 And status_mps_load_10.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_11 <> 999 And status_mps_load_11.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_12 <> 999 And status_mps_load_12.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_13 <> 999 And status_mps_load_13.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mps_load_14 <> 999 And status_mps_load_14.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1
        ' After the loads, the score equals the number of present chargers and loads whose
        ' grounding reads exactly "NEGATIVE". A status with any other text adds nothing.
        If ADRESSES.adress_mps_load_15 <> 999 And status_mps_load_15.grounding = "NEGATIVE" Then grounding_devicepos_greek += 1

        ' MPPT units add 1 with no grounding test, the same weight as a negative charger or load.
        ' Their share is kept in grounding_mppt, as they take the grounding of the system.
        Dim grounding_mppt As Integer = grounding_devicepos_greek
        ' With no MPPT present this group adds nothing and grounding_mppt ends at 0. The positive
        ' test then reduces to a score of 2 * device_count.
        If ADRESSES.adress_mppt_00 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_01 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_02 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_03 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_04 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_05 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_06 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_07 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_08 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_09 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_10 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_11 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_12 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_13 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_14 <> 999 Then grounding_devicepos_greek += 1
        If ADRESSES.adress_mppt_15 <> 999 Then grounding_devicepos_greek += 1
        ' Subtracting the score saved before the MPPT group from the score after it leaves exactly
        ' the MPPT count. For example, 4 before and 7 after gives grounding_mppt = 3.
        grounding_mppt = grounding_devicepos_greek - grounding_mppt

        ' Each of the two branches below writes this field again. When neither test matches, this
        ' is the value basic_system_data.grounding holds when the function returns.
        basic_system_data.grounding = "pos"
        ' Positive units weigh 2, so any mix of negative and positive lands between device_count
        ' and 2 * device_count less the MPPTs and matches neither test below.
        If ADRESSES.adress_mps_charger_00 <> 999 And status_mps_charger_00.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        ' Example: two positive chargers, one negative load and no MPPT give 2 + 2 + 1 = 5. The
        ' positive test compares against 2 * 3 = 6 and the negative test against 3, so neither
        ' branch runs and both buses stay black.
        If ADRESSES.adress_mps_charger_01 <> 999 And status_mps_charger_01.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_02 <> 999 And status_mps_charger_02.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_03 <> 999 And status_mps_charger_03.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_04 <> 999 And status_mps_charger_04.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_05 <> 999 And status_mps_charger_05.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_06 <> 999 And status_mps_charger_06.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_07 <> 999 And status_mps_charger_07.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_08 <> 999 And status_mps_charger_08.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_09 <> 999 And status_mps_charger_09.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_10 <> 999 And status_mps_charger_10.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_11 <> 999 And status_mps_charger_11.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_12 <> 999 And status_mps_charger_12.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_13 <> 999 And status_mps_charger_13.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_14 <> 999 And status_mps_charger_14.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_charger_15 <> 999 And status_mps_charger_15.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        ' Example: one positive load and one charger whose grounding reads neither "POSITIVE" nor
        ' "NEGATIVE" give a score of 2 with a device_count of 2. The negative test below therefore
        ' matches even though no unit reported "NEGATIVE".
        If ADRESSES.adress_mps_load_00 <> 999 And status_mps_load_00.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_01 <> 999 And status_mps_load_01.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_02 <> 999 And status_mps_load_02.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_03 <> 999 And status_mps_load_03.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_04 <> 999 And status_mps_load_04.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_05 <> 999 And status_mps_load_05.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_06 <> 999 And status_mps_load_06.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_07 <> 999 And status_mps_load_07.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_08 <> 999 And status_mps_load_08.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_09 <> 999 And status_mps_load_09.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_10 <> 999 And status_mps_load_10.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_11 <> 999 And status_mps_load_11.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_12 <> 999 And status_mps_load_12.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_13 <> 999 And status_mps_load_13.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_14 <> 999 And status_mps_load_14.grounding = "POSITIVE" Then grounding_devicepos_greek += 2
        If ADRESSES.adress_mps_load_15 <> 999 And status_mps_load_15.grounding = "POSITIVE" Then grounding_devicepos_greek += 2

        ' pen_grounding draws the bus at x 400 and the wire to the ground symbol, and
        ' pen_groundingb draws the bus at x 450. Red marks positive and blue negative. In both
        ' branches the grounded pole is drawn on the x 400 bus.
        Dim pen_grounding As Pen = pen_schwarz_3, pen_groundingb As Pen = pen_schwarz_3


        ' Each charger or load grounded "NEGATIVE" and every MPPT adds 1, and each charger or load
        ' grounded "POSITIVE" adds 2. So the sum equals 2 * device_count less the MPPTs only when
        ' every charger and load reports "POSITIVE". It equals device_count whenever the
        ' positive units are as many as the units reporting neither string, which includes every
        ' charger and load reporting "NEGATIVE". Example: three positive chargers and one MPPT give
        ' 7 against a device_count of 4, 2 * 4 - 1 = 7, so this branch runs.
        If grounding_devicepos_greek = (2 * device_count) - grounding_mppt Then
            ' This only chooses the pens. Nothing is drawn with them until the device rows, ground
            ' wire and buses further down, so these assignments must stay ahead of the first row
            ' block or those lines would be drawn in the black default.
            pen_grounding = pen_rot_3
            pen_groundingb = pen_blau_3
            basic_system_data.grounding = "pos"
            ' Battery image at (370, 1065), 115 by 50. The buses stop at y 1070, just inside its
            ' top edge.
            g.DrawImage(picture_battery_pos_print, 370, 1065, 115, 50)

            ' The signs start 4 units left of the buses at x 400 and 450, labelling the pole each
            ' bus carries. Here the positive sign is over the grounded bus at x 400.
            g.DrawString("+", schriftart_2, Brushes.Red, 396, 90)
            ' Both signs sit at y 90, above the point where the buses begin at 118. Each sign
            ' therefore heads its own bus, x 400 on the left and x 450 on the right.
            g.DrawString("-", schriftart_2, Brushes.Blue, (396 + 50), 90)

        End If

        ' This test runs after the positive one, so when both hold the negative pens are the ones
        ' left for the wiring. Both hold only with no charger or load, where the sum is the
        ' MPPTs. A mix that meets neither test, such as one negative charger (1) and one positive
        ' load (2) giving 3 against 2, leaves both pens at their black default, pen_schwarz_3.
        If grounding_devicepos_greek = device_count Then
            ' Example: three negative chargers and two MPPTs give 3 + 2 = 5, the same as
            ' device_count 5. The positive test would need 2 * 5 - 2 = 8, so only this branch
            ' runs.
            pen_grounding = pen_blau_3
            pen_groundingb = pen_rot_3
            basic_system_data.grounding = "neg"
            ' The battery image uses the same rectangle as in the positive branch. When both tests
            ' match, which needs no charger or load, both images are drawn there and this one is
            ' drawn over the other.
            g.DrawImage(picture_battery_neg_print, 370, 1065, 115, 50)
            ' Same positions as the positive branch with colours and signs swapped, so the
            ' negative sign sits over the grounded bus at x 400.
            g.DrawString("-", schriftart_2, Brushes.Blue, 396, 90)
            ' When both branches run, each sign position receives both a plus and a minus, drawn
            ' one over the other, while the pens keep the values set in this branch.
            g.DrawString("+", schriftart_2, Brushes.Red, (396 + 50), 90)
        End If

        ' Brushes.Black, Brushes.Red and Brushes.Blue are shared framework brushes, so the Dispose
        ' calls at the end leave them alone. The title at y 45 sits between the frame top at 40
        ' and the header rule at 75.
        g.DrawString("INSTALLATION PLAN", schriftart_2, Brushes.Black, 250, 45)
        ' Convert.ToString(DateTime.Now) formats with the current culture, so the date text and
        ' its width differ by machine. It starts 320 units right of the title.
        g.DrawString(Convert.ToString(DateTime.Now), schriftart_2, Brushes.Black, (250 + 320), 45)

        ' Heads the left column of chargers and MPPTs at x 50 and the right column of loads at x
        ' 500.
        g.DrawString("Over Charge Protection:", schriftart_5, Brushes.Black, 50, 85)
        ' The offset 450 puts this heading at x 500, the x of the load images and the point where
        ' the right-hand stubs end.
        g.DrawString("Low Voltage Disconnect Protection:", schriftart_5, Brushes.Black, (50 + 450), 85)

        ' At y 1100 the notice sits inside the frame's bottom edge at 1130, level with the ground
        ' symbol's bars, which run from 1100 to 1110 at x 315 to 345.
        g.DrawString("Please Notice: Shematic without MCS", schriftart_5, Brushes.Black, 50, 1100)


        ' Four lines outline the page frame from (40, 40) to (790, 1130): width starty8 = 750,
        ' height startx13 = 1090.
        g.DrawLine(pen_schwarz_3, startx12, starty7, startx12, (starty7 + startx13))
        ' Top edge, from (40, 40) to (790, 40). The next two lines are the right edge at x 790 and
        ' the bottom edge at y 1130.
        g.DrawLine(pen_schwarz_3, startx12, starty7, (startx12 + starty8), starty7)
        g.DrawLine(pen_schwarz_3, (startx12 + starty8), starty7, (startx12 + starty8), (starty7 + startx13))
        g.DrawLine(pen_schwarz_3, startx12, (starty7 + startx13), (startx12 + starty8), (starty7 + startx13))

        ' Rule under the title block at y 40 + 35 = 75.
        g.DrawLine(pen_schwarz_3, startx12, (starty7 + startx15), (startx12 + starty8), (starty7 + startx15))

        ' The MCU image and its label at (650, 1080) are at fixed spots near the foot and do not
        ' move with the layout shift.
        g.DrawImage(picture_MCU, 500, 1070, 35, 55)

        g.DrawString("MCU", schriftart_1, Brushes.Black, startx8 + 100, startx11)

        ' h counts left column rows. The charger blocks and then the MPPT blocks share it, so MPPT
        ' rows continue straight under the last present charger. An absent slot leaves no gap
        ' because h only advances inside its If.
        Dim h As Integer = 0

        ' Each block prints a fixed slot number in its label but takes its row from h. The text
        ' always names the slot, while the position depends on how many earlier slots are present.
        ' Example: with only chargers 03 and 07 present, "MPS OCP 003" is in row 0 and "MPS OCP
        ' 007" in row 1.
        If ADRESSES.adress_mps_charger_00 <> 999 Then

            If create_system_modus = True Then
                ' In create-system mode the image follows the planned setting, otherwise the
                ' reported status. A value other than "PV" or "DUMP" draws no image, but the
                ' label, wires and row advance still happen.
                If mps_charger_00_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_00_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_00.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_00.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            ' The label y is startx7 = starty1 + 5, so the text sits 5 units below the image top.
            ' The wire stubs run at starty2 = starty1 + 10 and 10 below that, e.g. 120 and 130 for
            ' row 0 unshifted.
            g.DrawString("MPS OCP 000", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            ' The pen_grounding stub stops at the x 400 bus, while the pen_groundingb stub, 10
            ' units lower, runs on to the x 450 bus.
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            ' h advances only after the image, label and both stubs are drawn, so all four use the
            ' same row. Moving this line up would put the label and stubs one row below their
            ' image.
            h += 1
        End If

        ' If charger 00 is absent, this block runs with h = 0 and takes row 0, with its image top
        ' at 110, or 230 after the shift.
        If ADRESSES.adress_mps_charger_01 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_01_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_01_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_01.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_01.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If

            ' The label y is 115 + 60 h unshifted, e.g. 175 when charger 00 is present and this
            ' charger takes row 1.
            g.DrawString("MPS OCP 001", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' With chargers 00 and 01 present, h is 2 here. In the shifted layout the image top is 230
        ' + 120 = 350, the label is at 355 and the stubs are at 360 and 370.
        If ADRESSES.adress_mps_charger_02 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_02_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_02_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_02.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_02.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 002", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mps_charger_03 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_03_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_03_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_03.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_03.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 003", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' At this block h is at most 4, since only slots 00 to 03 can have advanced it. The
        ' position never depends on the slot number itself, only on how many earlier blocks ran.
        If ADRESSES.adress_mps_charger_04 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_04_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_04_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_04.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_04.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 004", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' Shifted, at most five chargers can precede this one, which gives an image top of 230 +
        ' 300 = 530. The shift itself needs fewer than 12 left rows in total.
        If ADRESSES.adress_mps_charger_05 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_05_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_05_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_05.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_05.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If

            g.DrawString("MPS OCP 005", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mps_charger_06 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_06_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_06_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_06.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_06.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 006", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mps_charger_07 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_07_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_07_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_07.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_07.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If

            g.DrawString("MPS OCP 007", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' With chargers 00 to 07 all present, h is 8 here. Unshifted, the image top is 110 + 480 =
        ' 590 and the stubs are at 600 and 610.
        If ADRESSES.adress_mps_charger_08 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_08_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_08_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_08.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_08.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 008", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mps_charger_09 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_09_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_09_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_09.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_09.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 009", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mps_charger_10 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_10_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_10_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_10.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_10.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 010", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mps_charger_11 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_11_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_11_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_11.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_11.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 011", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' With chargers 00 to 11 all present, h is 12 here and the left count is at least 13, so
        ' the layout is unshifted. The image top is then 110 + 720 = 830 and the label is at 835.
        If ADRESSES.adress_mps_charger_12 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_12_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_12_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_12.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_12.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 012", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mps_charger_13 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_13_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_13_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_13.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_13.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 013", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mps_charger_14 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_14_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_14_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else
                If status_mps_charger_14.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_14.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 014", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' This is the last left block that reads Dump_or_Direct, since the MPPT blocks that follow
        ' draw one fixed picture. With every charger present h is 15 here, and the image top is
        ' 110 + 900 = 1010.
        If ADRESSES.adress_mps_charger_15 <> 999 Then
            If create_system_modus = True Then
                If mps_charger_15_Dump_or_Direct_create_system = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If mps_charger_15_Dump_or_Direct_create_system = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            Else

                If status_mps_charger_15.Dump_or_Direct = "PV" Then g.DrawImage(picture_MPS_charger_PV_print, 270, starty1 + h * row_spacing, 80, 40)
                If status_mps_charger_15.Dump_or_Direct = "DUMP" Then g.DrawImage(picture_MPS_charger_Dump_print, 270, starty1 + h * row_spacing, 80, 40)
            End If
            g.DrawString("MPS OCP 015", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' The MPPT blocks keep counting h from where the chargers stopped. With all sixteen
        ' chargers present, MPPT 00 is row 16 and its image spans 110 + 960 - 30 = 1040 to 1100,
        ' the band where the battery image starts at 1065.
        If ADRESSES.adress_mppt_00 <> 999 Then
            ' The MPPT image is 60 tall and starts 30 above the row, where a charger image is 40
            ' tall and starts at the row. The label and wires keep the charger offsets.
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 000", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If
        ' There is no create-system test in the MPPT blocks. Every present MPPT draws the same
        ' picture_MPPT_charger_print, so an MPPT row reads nothing but its address.
        If ADRESSES.adress_mppt_01 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 001", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' With no chargers and MPPT 00 to 02 present, and fewer than 12 loads, the layout is
        ' shifted and MPPT 02 is row 2. Its image top is 230 + 120 - 30 = 320, the label is at 355
        ' and the stubs are at 360 and 370.
        If ADRESSES.adress_mppt_02 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 002", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_03 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 003", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_04 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 004", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If


        If ADRESSES.adress_mppt_05 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 005", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_06 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 006", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_07 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 007", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        ' With no chargers, MPPT 00 to 07 present and fewer than 12 loads, h is 8 here. The
        ' shifted image then spans 230 + 480 - 30 = 680 to 740.
        If ADRESSES.adress_mppt_08 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 008", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_09 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 009", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_10 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 010", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_11 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 011", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If
        If ADRESSES.adress_mppt_12 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 012", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_13 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 013", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_14 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 014", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            h += 1
        End If

        If ADRESSES.adress_mppt_15 <> 999 Then
            g.DrawImage(picture_MPPT_charger_print, 270, starty1 + h * row_spacing - 30, 80, 60)
            g.DrawString("MPPT 015", schriftart_1, Brushes.Black, startx6, startx7 + h * row_spacing)
            g.DrawLine(pen_grounding, 400, starty2 + h * row_spacing, 350, starty2 + h * row_spacing)                           'vom MPS OCP zur MPS linie
            g.DrawLine(pen_groundingb, 450, starty2 + 10 + h * row_spacing, 350, starty2 + 10 + h * row_spacing)           'vom MPS OCP zur MPS linie
            ' After this block h equals grounding_array_count_poselement, since both were built
            ' from the same thirty-two address tests. The switch pass below resets h and must
            ' reach the same value row for row.
            h += 1
        End If

        ' k counts right column (load) rows and starts at the top, independent of h.
        Dim k As Integer = 0

        ' Load rows never look at create_system_modus or the status records. A load row depends
        ' only on its address and on k.
        If ADRESSES.adress_mps_load_00 <> 999 Then
            ' The load image sits at x 500, where the stubs from both buses end. Its top is
            ' startx3, 120 or 240 for the first row.
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            ' With k = 2 unshifted, the label is at 130 + 120 = 250, which is 10 below that load's
            ' image top at 240.
            g.DrawString("MPS LVD 000", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            ' In this column the pen_grounding stub is the lower (+10) one and starts at the x 400
            ' bus. The pen_groundingb stub is the upper one and starts at the x 450 bus. This is
            ' the reverse of the left column's vertical order.
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        ' If load 00 is absent, load 01 takes right row 0. Shifted, its image spans 240 to 280,
        ' the stubs are at 260 and 270, and the label is at 250.
        If ADRESSES.adress_mps_load_01 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 001", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_02 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 002", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_03 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 003", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If
        If ADRESSES.adress_mps_load_04 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 004", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_05 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 005", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_06 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 006", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_07 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 007", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If
        ' Right rows are counted apart from the left ones. Right row k's image top is always 10
        ' below left row k's: 120 against 110 unshifted, or 240 against 230 shifted.
        If ADRESSES.adress_mps_load_08 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 008", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_09 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 009", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_10 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 010", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_11 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 011", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_12 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 012", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_13 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 013", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_14 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 014", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            k += 1
        End If

        If ADRESSES.adress_mps_load_15 <> 999 Then
            g.DrawImage(picture_MPS_load_print, 500, startx3 + k * row_spacing, 80, 40)
            g.DrawString("MPS LVD 015", schriftart_1, Brushes.Black, startx2b, startx2c + k * row_spacing)
            g.DrawLine(pen_grounding, 400, startx4 + 10 + k * row_spacing, 500, startx4 + 10 + k * row_spacing)       ' zur MPS
            g.DrawLine(pen_groundingb, 450, startx4 + k * row_spacing, 500, startx4 + k * row_spacing)       ' zur MPS
            ' After this block k equals grounding_array_count_negelement, as both were built from
            ' the same sixteen tests. The load switch pass resets k to retrace these rows.
            k += 1
        End If

        ' Joins the x 400 bus to the ground symbol at x 330. The ground is therefore wired to
        ' whichever pole pen_grounding stands for.
        g.DrawLine(pen_grounding, 330, 1060, 400, 1060)
        ' The wire turns at (330, 1060) and runs down to 1115. It passes through the middle of
        ' each bar at 1100, 1105 and 1110 and ends 5 units below the shortest one.
        g.DrawLine(pen_grounding, 330, 1060, 330, 1115)

        ' Three bars 30, 20 and 10 wide, centred on x 330 and 5 units apart, form the ground
        ' symbol at the foot of the line from y 1060 to 1115.
        g.DrawLine(pen_grounding, 315, 1100, 345, 1100)
        g.DrawLine(pen_grounding, 320, 1105, 340, 1105)
        g.DrawLine(pen_grounding, 325, 1110, 335, 1110)

        ' Both buses run from y 118 to 1070 whatever the number of rows. Each row's wire stubs end
        ' on them.
        g.DrawLine(pen_grounding, 400, 118, 400, 1070)
        ' Unshifted, the first stub to reach x 450 is at y 130 on the left and y 140 on the right,
        ' both just below the bus top at 118. The buses are drawn after all device rows, so at
        ' every crossing with a stub the bus colour is on top. Their last 5 units, from 1065 to
        ' 1070, are drawn over the top edge of the battery image.
        g.DrawLine(pen_groundingb, 450, 118, 450, 1070)

        ' Reset so the switch rows line up with the device rows drawn above. This pass must visit
        ' the slots in the same order, chargers 00 to 15 and then MPPT 00 to 15, and skip the same
        ' 999 slots. Otherwise a switch row would print beside the wrong unit.
        h = 0

        ' Charger switch row, left to right. Switches 1 to 4 show the slot number in binary, most
        ' significant first, so slot 00 is off off off off. Switch 5 is on. Switch 6 is the
        ' PWM/BANK image. Switch 7 is the PV/DUMP image. Switch 8 is on.
        If ADRESSES.adress_mps_charger_00 <> 999 Then
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_01_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_3_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            ' Switch 8 is drawn at x 160 + 70 = 230 and ends at 240, 30 units left of the charger
            ' image at x 270. The number block below spans the same 80 units.
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)

            h += 1
        End If

        ' Slot 01: switches 1 to 4 are off off off on, binary 0001 = 1.
        If ADRESSES.adress_mps_charger_01 <> 999 Then
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_02_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_4_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 02: off off on off, binary 0010 = 2. Switch 6 draws picture_dip_mppt_03_print and
        ' switch 7 draws picture_dip_mcs_5_print, the n + 1 and n + 3 images for n = 2.
        If ADRESSES.adress_mps_charger_02 <> 999 Then
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_03_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_5_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 03: off off on on, binary 0011 = 2 + 1 = 3. Switches 6 and 7 come from
        ' picture_dip_mppt_04_print and picture_dip_mcs_6_print.
        If ADRESSES.adress_mps_charger_03 <> 999 Then
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_04_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_6_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 04: off on off off, binary 0100 = 4. Switch 2 carries the value 4, so it is the
        ' only one of switches 1 to 4 that is on.
        If ADRESSES.adress_mps_charger_04 <> 999 Then
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_05_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_7_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 05: off on off on, binary 0101 = 5.
        If ADRESSES.adress_mps_charger_05 <> 999 Then
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_06_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_8_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 06: off on on off, binary 0110 = 4 + 2 = 6. Switch 7 reads picture_dip_mcs_9_print.
        If ADRESSES.adress_mps_charger_06 <> 999 Then
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_07_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_9_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 07: off on on on, binary 0111 = 7. This is the last charger slot with switch 1 off;
        ' every charger from 08 on has switch 1 on.
        If ADRESSES.adress_mps_charger_07 <> 999 Then
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_08_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_10_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 08: on off off off, binary 1000 = 8. Switch 1 carries the value 8. Switch 6 is
        ' picture_dip_mppt_09_print and switch 7 is picture_dip_mcs_11_print.
        If ADRESSES.adress_mps_charger_08 <> 999 Then
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_09_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_11_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If


        ' Slot 09: on off off on, binary 1001 = 8 + 1 = 9. Unshifted, with chargers 00 to 08
        ' present, h is 9 here and the switch row top is 115 + 540 = 655.
        If ADRESSES.adress_mps_charger_09 <> 999 Then
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_10_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_12_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 10: on off on off, binary 1010 = 10.
        If ADRESSES.adress_mps_charger_10 <> 999 Then
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_11_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_13_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 11: on off on on, binary 1011 = 8 + 2 + 1 = 11.
        If ADRESSES.adress_mps_charger_11 <> 999 Then
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_12_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_14_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 12: on on off off, binary 1100 = 8 + 4 = 12. Its images are
        ' picture_dip_mppt_13_print and picture_dip_mcs_15_print.
        If ADRESSES.adress_mps_charger_12 <> 999 Then
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_13_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_15_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 13: on on off on, binary 1101 = 8 + 4 + 1 = 13.
        If ADRESSES.adress_mps_charger_13 <> 999 Then
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_14_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_16_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 14: on on on off, binary 1110 = 8 + 4 + 2 = 14, with picture_dip_mcs_17_print on
        ' switch 7.
        If ADRESSES.adress_mps_charger_14 <> 999 Then
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_15_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_17_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 15: all four on, binary 1111 = 15, the highest value four switches can show.
        If ADRESSES.adress_mps_charger_15 <> 999 Then
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mppt_16_print, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_mcs_18_print, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            ' With all sixteen chargers present, h is 16 after this increment. The MPPT switch
            ' rows then start at row 16, just as the MPPT device rows did.
            h += 1
        End If

        ' MPPT switch row. Switches 1 to 4 carry the slot number in binary as for chargers,
        ' switches 5 to 7 are off and switch 8 is on. Across the three kinds, switches 5 and 8
        ' read on/on for chargers, off/on for MPPTs and on/off for loads.
        If ADRESSES.adress_mppt_00 <> 999 Then

            'Bank OFF
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 01: only switch 4 on, binary 0001 = 1.
        If ADRESSES.adress_mppt_01 <> 999 Then

            'Bank 001
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 02: off off on off, binary 0010 = 2. These are the same first four switches as
        ' charger 02 and load 02.
        If ADRESSES.adress_mppt_02 <> 999 Then

            'Bank 002
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 03: off off on on, binary 0011 = 3. Switches 5 to 7 stay off whatever the PWM/BANK
        ' and PV/DUMP settings are, since the MPPT rows draw fixed images there.
        If ADRESSES.adress_mppt_03 <> 999 Then

            'Bank 003
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If
        ' Slot 04: off on off off, binary 0100 = 4. With no chargers, MPPT 00 to 03 present and
        ' fewer than 12 loads, h is 4 here and the shifted switch row top is 235 + 240 = 475.
        If ADRESSES.adress_mppt_04 <> 999 Then

            'Bank 004
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 05: off on off on, binary 0101 = 4 + 1 = 5.
        If ADRESSES.adress_mppt_05 <> 999 Then

            'Bank 005
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 06: off on on off, binary 0110 = 4 + 2 = 6.
        If ADRESSES.adress_mppt_06 <> 999 Then

            'Bank 006
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)
            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 07: off on on on, binary 0111 = 4 + 2 + 1 = 7.
        If ADRESSES.adress_mppt_07 <> 999 Then

            'Bank 007
            g.DrawImage(picture_dip_off, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 08: only switch 1 on, binary 1000 = 8.
        If ADRESSES.adress_mppt_08 <> 999 Then

            'Bank 008
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 09: on off off on, binary 1001 = 9.
        If ADRESSES.adress_mppt_09 <> 999 Then

            'Bank 009
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 10: on off on off, binary 1010 = 8 + 2 = 10.
        If ADRESSES.adress_mppt_10 <> 999 Then

            'Bank 010
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 11: on off on on, binary 1011 = 8 + 2 + 1 = 11.
        If ADRESSES.adress_mppt_11 <> 999 Then

            'Bank 011
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)
            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 12: on on off off, binary 1100 = 8 + 4 = 12.
        If ADRESSES.adress_mppt_12 <> 999 Then

            'Bank 012
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 13: on on off on, binary 1101 = 8 + 4 + 1 = 13.
        If ADRESSES.adress_mppt_13 <> 999 Then

            'Bank 013
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)
            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 14: on on on off, binary 1110 = 8 + 4 + 2 = 14.
        If ADRESSES.adress_mppt_14 <> 999 Then

            'Bank 014
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Slot 15: on on on on, binary 1111 = 15, the same first four as charger 15. The two rows
        ' differ from switch 5 onward.
        If ADRESSES.adress_mppt_15 <> 999 Then

            'Bank 015
            g.DrawImage(picture_dip_on, (startx5 + 0), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 10), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 20), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 30), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 40), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 50), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx5 + 60), startx5b + h * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx5 + 70), startx5b + h * row_spacing, 10, 15)


            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx5, startx5b + 15 + h * row_spacing, 80, 10)
            h += 1
        End If

        ' Reset for the same reason as h. The load switch rows must follow the order and the 999
        ' skips of the load rows above.
        k = 0

        ' Load switch row at x 600, on the same y as its label at x 720. Switches 1 to 4 show the
        ' slot number in binary, most significant first. Switch 5 is on and switches 6 to 8 are
        ' off.
        If ADRESSES.adress_mps_load_00 <> 999 Then
            ' Load 00: switches 1 to 4 off, binary 0000, then switch 5 on and switches 6 to 8 off.
            ' All of these are fixed images, so no load switch depends on any setting.
            g.DrawImage(picture_dip_off, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 01: off off off on, binary 0001 = 1. Unshifted as row 0, its switches span x 600 to
        ' 680 and y 130 to 145, with the number block from 145 to 155.
        If ADRESSES.adress_mps_load_01 <> 999 Then
            g.DrawImage(picture_dip_off, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 02: off off on off, binary 0010 = 2.
        If ADRESSES.adress_mps_load_02 <> 999 Then
            g.DrawImage(picture_dip_off, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Slot 03: off off on on, binary 0011 = 3.
        If ADRESSES.adress_mps_load_03 <> 999 Then
            g.DrawImage(picture_dip_off, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 04: off on off off, binary 0100 = 4.
        If ADRESSES.adress_mps_load_04 <> 999 Then
            g.DrawImage(picture_dip_off, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 05: off on off on, binary 0101 = 4 + 1 = 5.
        If ADRESSES.adress_mps_load_05 <> 999 Then
            g.DrawImage(picture_dip_off, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 06: off on on off, binary 0110 = 4 + 2 = 6.
        If ADRESSES.adress_mps_load_06 <> 999 Then
            g.DrawImage(picture_dip_off, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 07: off on on on, binary 0111 = 4 + 2 + 1 = 7.
        If ADRESSES.adress_mps_load_07 <> 999 Then
            g.DrawImage(picture_dip_off, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 08: on off off off, binary 1000 = 8. Shifted as right row k, its switch row top is
        ' 250 + 60 k, e.g. 250 + 480 = 730 for k = 8.
        If ADRESSES.adress_mps_load_08 <> 999 Then
            g.DrawImage(picture_dip_on, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 09: on off off on, binary 1001 = 8 + 1 = 9.
        If ADRESSES.adress_mps_load_09 <> 999 Then
            g.DrawImage(picture_dip_on, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 10: on off on off, binary 1010 = 8 + 2 = 10.
        If ADRESSES.adress_mps_load_10 <> 999 Then
            g.DrawImage(picture_dip_on, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 11: on off on on, binary 1011 = 11. With loads 00 to 11 all present the load count
        ' is at least 12, so the layout is unshifted and this row's top is 130 + 660 = 790.
        If ADRESSES.adress_mps_load_11 <> 999 Then
            g.DrawImage(picture_dip_on, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Slot 12: on on off off, binary 1100 = 12.
        If ADRESSES.adress_mps_load_12 <> 999 Then
            g.DrawImage(picture_dip_on, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 13: on on off on, binary 1101 = 8 + 4 + 1 = 13.
        If ADRESSES.adress_mps_load_13 <> 999 Then
            g.DrawImage(picture_dip_on, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 14: on on on off, binary 1110 = 8 + 4 + 2 = 14.
        If ADRESSES.adress_mps_load_14 <> 999 Then
            g.DrawImage(picture_dip_on, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Load 15: on on on on, binary 1111 = 15. With all sixteen loads present k is 15 here,
        ' giving a top of 130 + 900 = 1030 and a number block ending at 1055.
        If ADRESSES.adress_mps_load_15 <> 999 Then
            g.DrawImage(picture_dip_on, (startx1 + 0), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 10), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 20), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 30), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_on, (startx1 + 40), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 50), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 60), startx2 + k * row_spacing, 10, 15)
            g.DrawImage(picture_dip_off, (startx1 + 70), startx2 + k * row_spacing, 10, 15)

            'Mummernblock
            g.DrawImage(picture_DIP_mummernblock_big, startx1, startx2 + 15 + k * row_spacing, 80, 10)
            k += 1
        End If

        ' Only objects created with New in this function are disposed. The bitmaps, the shared
        ' Brushes and the caller's Graphics are not, so bb stays usable after the call. A draw
        ' call that throws leaves the function before these lines, and the fonts and pens are then
        ' not disposed here.
        schriftart_1.Dispose()
        schriftart_5.Dispose()
        schriftart_2.Dispose()
        pen_schwarz_1.Dispose()
        pen_schwarz_3.Dispose()
        pen_rot_3.Dispose()
        pen_blau_3.Dispose()
        black.Dispose()

        ' Always returns Nothing. All output of this function is what it drew on bb.
        Return Nothing
    End Function

End Module
