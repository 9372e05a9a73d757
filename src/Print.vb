' Draws one installation-plan page with a fixed layout onto a Graphics surface that the caller
' supplies. It draws in this order: the header texts, a boxed frame with a three-cell header band,
' bitmap images placed into three-point parallelograms, a title, and then two label/value columns.
' All coordinates are absolute page values. Every font, pen, brush and string format created here
' is disposed at the end, while the caller's Graphics stays open.
Partial Module Print


    ''' <summary>
    ''' Sub for Printing.
    ''' print one page with the installation plan
    ''' </summary>
    Public Function MPS_installation_print(ByRef bb As Graphics, ByRef dd As Rectangle)


        ' Fonts use GraphicsUnit.World, so the sizes 20 and 50 are in the surface's world
        ' coordinates and scale with any transform the caller has set on the Graphics.
        Dim Font_Arial_20_Bold_World As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.World)
        Dim Font_Arial_50_Bold_World As Font = New Font("Arial", 50, FontStyle.Bold, GraphicsUnit.World)
        Dim e As Integer, f As Integer, g As Integer, h As Integer, i As Integer
        Dim n As Graphics
        Dim aside As Integer
        Dim Xname, Xposition, Yname, Yposition, YRankdown, BoardSize, Quotient, Reminder As Integer
        Dim WhatIsPrinted As Integer = 160
        Dim MultipleAdress(4), MultipleAdressRange(4) As Integer
        MultipleAdress(0) = 0
        MultipleAdressRange(0) = 0

        ' n refers to the caller's Graphics object; it is drawn on but never disposed here.
        n = bb
        Dim myPen As Pen = New Pen(schwarz_dia, 1)
        Dim mySolidBrush As SolidBrush = New SolidBrush(schwarz_dia)


        Dim RowHeight As Single = n.MeasureString("X", Font_Arial_20_Bold_World).Height
        Dim sf As StringFormat = New StringFormat(StringFormatFlags.NoWrap)

        ''''''''''''''DRUCKEN BEGIN
        n.DrawString("ADRESS: 001", Font_Arial_20_Bold_World, Brushes.Black, 50, 50)
        ' Header texts start at x 50, 250 and 550, just inside the three header cells formed by
        ' the frame edges and the dividers at x 240 and 540 drawn below.
        n.DrawString("INSTALLATION PLAN", Font_Arial_20_Bold_World, Brushes.Black, 250, 50)
        n.DrawString(Convert.ToString(Date.Now), Font_Arial_20_Bold_World, Brushes.Black, 550, 50)

        'Kasten
        Dim bigPen As Pen = New Pen(schwarz_dia, 3)

        ' The frame spans x 40 to 790 and y 40 to 1130; the header band is the strip from y 40 to
        ' 90, split at xframe + XValue = 240 and xframe + YValue = 540.
        Dim xframe = 40
        Dim yframe = 40
        Dim width = 750
        Dim height = 1090
        Dim YNameText = 50
        Dim XValue = 200
        Dim YValue = 500
        n.DrawLine(bigPen, xframe, yframe, xframe, yframe + height) ' vertikal left
        n.DrawLine(bigPen, xframe, yframe, xframe + width, yframe) 'horzontal top
        n.DrawLine(bigPen, xframe + width, yframe, xframe + width, yframe + height) 'vertikal right
        n.DrawLine(bigPen, xframe, yframe + height, xframe + width, yframe + height) 'horizontal below
        n.DrawLine(bigPen, xframe, yframe + YNameText, xframe + width, yframe + YNameText) ' horizontal line
        n.DrawLine(bigPen, xframe + XValue, yframe, xframe + XValue, yframe + YNameText) ' vertical line
        n.DrawLine(bigPen, xframe + YValue, yframe, xframe + YValue, yframe + YNameText) ' vertical line

        ''''''''''''PICTUREBOX with Logo
        Dim CoordinatesPrintLOGO() As Point = {New Point(295, 1050), New Point(295 + 170, 1050), New Point(295, 1050 + 50)}
        ' Each destination array gives the upper-left, upper-right and lower-left corners, and
        ' GDI+ scales the image into that parallelogram; here the name image fills a 350 by 500
        ' box starting at (75, 200).
        Dim CoordinatesPrintMPSName() As Point = {New Point(75, 200), New Point(75 + 350, 200), New Point(75, 200 + 500)}


        Dim X0 = 470
        Dim X00 = 450
        Dim Y0 = 500
        Dim Y00 = 400
        Dim Xrange = 500
        Dim Yrange = 300
        Dim Ythickness = 50
        Dim Xthickness = 35
        ' Because Xdistance equals Xthickness, the switch images touch edge to edge with no gap
        ' between them.
        Dim Xdistance = 35

        ' Switch k starts at X0 + k * 35, so switch 3 runs from 575 to 610; the eight switches
        ' cover x 470 to 750, a width of 280.
        Dim CoordinatesPrintDIP0() As Point = {New Point(X0 + 0 * Xdistance, Y0), New Point(X0 + 0 * Xdistance + Xthickness, Y0), New Point(X0 + 0 * Xdistance, Y0 + Ythickness)}
        Dim CoordinatesPrintDIP1() As Point = {New Point(X0 + 1 * Xdistance, Y0), New Point(X0 + 1 * Xdistance + Xthickness, Y0), New Point(X0 + 1 * Xdistance, Y0 + Ythickness)}
        Dim CoordinatesPrintDIP2() As Point = {New Point(X0 + 2 * Xdistance, Y0), New Point(X0 + 2 * Xdistance + Xthickness, Y0), New Point(X0 + 2 * Xdistance, Y0 + Ythickness)}
        Dim CoordinatesPrintDIP3() As Point = {New Point(X0 + 3 * Xdistance, Y0), New Point(X0 + 3 * Xdistance + Xthickness, Y0), New Point(X0 + 3 * Xdistance, Y0 + Ythickness)}
        Dim CoordinatesPrintDIP4() As Point = {New Point(X0 + 4 * Xdistance, Y0), New Point(X0 + 4 * Xdistance + Xthickness, Y0), New Point(X0 + 4 * Xdistance, Y0 + Ythickness)}
        Dim CoordinatesPrintDIP5() As Point = {New Point(X0 + 5 * Xdistance, Y0), New Point(X0 + 5 * Xdistance + Xthickness, Y0), New Point(X0 + 5 * Xdistance, Y0 + Ythickness)}
        Dim CoordinatesPrintDIP6() As Point = {New Point(X0 + 6 * Xdistance, Y0), New Point(X0 + 6 * Xdistance + Xthickness, Y0), New Point(X0 + 6 * Xdistance, Y0 + Ythickness)}
        Dim CoordinatesPrintDIP7() As Point = {New Point(X0 + 7 * Xdistance, Y0), New Point(X0 + 7 * Xdistance + Xthickness, Y0), New Point(X0 + 7 * Xdistance, Y0 + Ythickness)}

        ' The number-block image is 280 wide, matching the span of the eight switches, and sits
        ' directly under them from y 550 to 580.
        Dim CoordinatesPrintDIP() As Point = {New Point(X0, Y0 + 50), New Point(X0 + 280, Y0 + 50), New Point(X0, Y0 + 80)}


        ' The logo occupies a 170 by 50 box from (295, 1050), inside the bottom of the frame,
        ' which ends at y 1130.
        n.DrawImage(picture_logo, CoordinatesPrintLOGO)
        n.DrawImage(picture_MPS_neg_PV, CoordinatesPrintMPSName)
        ' The switch states are fixed: positions 2, 3, 5 and 7 use the on image and the others use
        ' the off image.
        n.DrawImage(picture_dip_off, CoordinatesPrintDIP0)
        n.DrawImage(picture_dip_off, CoordinatesPrintDIP1)
        n.DrawImage(picture_dip_on, CoordinatesPrintDIP2)
        n.DrawImage(picture_dip_on, CoordinatesPrintDIP3)
        n.DrawImage(picture_dip_off, CoordinatesPrintDIP4)
        n.DrawImage(picture_dip_on, CoordinatesPrintDIP5)
        n.DrawImage(picture_dip_off, CoordinatesPrintDIP6)
        n.DrawImage(picture_dip_on, CoordinatesPrintDIP7)

        n.DrawImage(picture_DIP_mummernblock_big, CoordinatesPrintDIP)

        ' The title sits at y 100, just below the header band, which ends at y 90.
        n.DrawString("MPS CHARGER", Font_Arial_50_Bold_World, Brushes.Black, 200, 100)
        Dim XValueName = 100
        Dim YValueName = 700
        ' Labels go at Xname and values at Xname + XRankValue = 300; rows within a group are 20
        ' apart, with a gap of 30 between the serial/type group and the time group.
        Xname = XValueName
        Yname = YValueName
        Dim YRankName = 50
        Dim XRankValue = 200
        n.DrawString("Serialnumber:", Font_Arial_20_Bold_World, Brushes.Black, Xname, Yname + 50)
        n.DrawString("123 456 789", Font_Arial_20_Bold_World, Brushes.Black, Xname + XRankValue, Yname + 50)
        n.DrawString("Typ:", Font_Arial_20_Bold_World, Brushes.Black, Xname, Yname + 70)
        n.DrawString("MPS 40", Font_Arial_20_Bold_World, Brushes.Black, Xname + XRankValue, Yname + 70)

        n.DrawString("TIME ON:", Font_Arial_20_Bold_World, Brushes.Black, Xname, Yname + 100)
        n.DrawString("14:00 Uhr", Font_Arial_20_Bold_World, Brushes.Black, Xname + XRankValue, Yname + 100)
        n.DrawString("TIME OFF:", Font_Arial_20_Bold_World, Brushes.Black, Xname, Yname + 120)
        n.DrawString("17:00 Uhr:", Font_Arial_20_Bold_World, Brushes.Black, Xname + XRankValue, Yname + 120)

        ' These calls release the GDI resources created in this call; the Graphics itself belongs
        ' to the caller.
        Font_Arial_20_Bold_World.Dispose()
        Font_Arial_50_Bold_World.Dispose()
        myPen.Dispose()
        mySolidBrush.Dispose()
        sf.Dispose()
        bigPen.Dispose()



    End Function


End Module
