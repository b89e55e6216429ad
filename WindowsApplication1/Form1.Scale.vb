' Draws the parts of a round instrument dial onto a late-bound drawing surface: radial tick lines,
' scale labels or compass letters, and a coloured min/max marker line. Every position comes from
' an angle in degrees, counted counterclockwise from the positive x axis with screen y growing
' downward. Each angle is folded into 0–90 so the same sine expressions work in all four
' quadrants. The methods share form fields: PointX/PointY hold computed points, oPen is the
' drawing pen, and ofsetX/ofsetY shift positions onto the screen. placescalenumbers reads the
' per-range scale tables and the per-slot numberPosX/numberPosY and shiftX/shiftY arrays, so those
' arrays must be filled before it runs.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Dial scale procedures "


    ''' <summary>
    ''' Draws one radial tick from radius1 out to radius2 at drawAngle around the given centre. The
    ''' rounded inner end is left in PointX(1)/PointY(1) and the outer end in PointX(2)/PointY(2).
    ''' No ofsetX/ofsetY is added here. anyPic is late-bound, so any object with a DrawLine(pen, x1,
    ''' y1, x2, y2) method can be passed, such as a Graphics.
    ''' </summary>
    Private Sub DrawTics(ByVal anyPic As Object, ByVal radius1 As Single, ByVal radius2 As Single, _
    ByVal centerPosX As Single, ByVal centerPosY As Single, ByVal drawAngle As Single)
        Dim dX, dY, angleX, ppi As Double
        ppi = 3.14159265
        angleX = drawAngle
        Dim ppp As Double
        ' ppp is sin(90°), practically 1, so dividing by it hardly changes the lengths; sin(90 -
        ' a) serves as the cosine of a.
        ppp = System.Math.Sin(90 * ppi / 180)
        If angleX < 90 Then
            dX = radius2 * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius2 * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(2) = Math.Round(centerPosX + dX)
            ' Screen y grows downward, so points in the upper half (angles below 180) subtract dY
            ' from the centre and points in the lower half add it.
            PointY(2) = Math.Round(centerPosY - dY)
            dX = radius1 * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius1 * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(1) = Math.Round(centerPosX + dX)
            PointY(1) = Math.Round(centerPosY - dY)
        ElseIf angleX < 180 Then
            ' Example: drawAngle 120 folds to 60. With radius2 100 and centre (200,200), dX =
            ' 100·sin 30° = 50 and dY = 100·sin 60° ≈ 86.6, which puts the outer end at (150,
            ' 113), up and to the left.
            angleX = 180 - angleX
            dX = radius2 * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius2 * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(2) = Math.Round(centerPosX - dX)
            PointY(2) = Math.Round(centerPosY - dY)
            dX = radius1 * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius1 * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(1) = Math.Round(centerPosX - dX)
            PointY(1) = Math.Round(centerPosY - dY)
        ElseIf angleX < 270 Then
            angleX = angleX - 180
            dX = radius2 * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius2 * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(2) = Math.Round(centerPosX - dX)
            PointY(2) = Math.Round(centerPosY + dY)
            dX = radius1 * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius1 * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(1) = Math.Round(centerPosX - dX)
            PointY(1) = Math.Round(centerPosY + dY)
        Else
            angleX = 360 - angleX
            dX = radius2 * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius2 * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(2) = Math.Round(centerPosX + dX)
            PointY(2) = Math.Round(centerPosY + dY)
            dX = radius1 * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius1 * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(1) = Math.Round(centerPosX + dX)
            PointY(1) = Math.Round(centerPosY + dY)
        End If
        ' Draws with whatever pen the shared oPen field holds at this moment.
        anyPic.DrawLine(oPen, PointX(1), PointY(1), PointX(2), PointY(2))
    End Sub

    ''' <summary>
    ''' Computes the anchor point for one scale label at numAngle and stores it in
    ''' PointX(3)/PointY(3), using the same quadrant folding as DrawTics but in Single precision. It
    ''' also sets valShiftNumber.
    ''' </summary>
    Private Sub numberPosition(ByVal radius As Single, ByVal numAngle As Single, ByVal centerPosX As Single, _
    ByVal centerPosY As Single)
        ' Labels sit on a circle at 80% of the given radius, inside the tick ring; a radius of 100
        ' becomes 80.
        radius = radius * 0.8
        Dim angleX, ppi As Single
        Dim dX, dY As Single
        ppi = 3.14159265
        Dim ppp As Single
        ppp = System.Math.Sin(90 * ppi / 180)
        angleX = numAngle
        If angleX < 90 Then
            dX = radius * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(3) = Math.Round(centerPosX + dX)
            PointY(3) = Math.Round(centerPosY - dY)
            ' valShiftNumber comes from the drawAngle field, not from numAngle. Across the four
            ' branches it forms a triangle wave: 0 at 0°, -1 at 90°, 0 at 180°, 1 at 270° and back
            ' to 0 at 360°. For example, 45 gives -0.5 and 225 gives 0.5.
            valShiftNumber = (-1) * (drawAngle / 90)
        ElseIf angleX < 180 Then
            angleX = 180 - angleX
            dX = radius * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(3) = Math.Round(centerPosX - dX)
            PointY(3) = Math.Round(centerPosY - dY)
            valShiftNumber = (-1) + 1 * ((drawAngle - 90) / 90)
        ElseIf angleX < 270 Then
            angleX = angleX - 180
            dX = radius * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(3) = Math.Round(centerPosX - dX)
            PointY(3) = Math.Round(centerPosY + dY)
            valShiftNumber = 1 * ((drawAngle - 180) / 90)
        Else
            angleX = 360 - angleX
            dX = radius * System.Math.Sin((90 - angleX) * ppi / 180) / ppp
            dY = radius * System.Math.Sin(angleX * ppi / 180) / ppp
            PointX(3) = Math.Round(centerPosX + dX)
            PointY(3) = Math.Round(centerPosY + dY)
            valShiftNumber = 1 - 1 * ((drawAngle - 270) / 90)
        End If
    End Sub
    ''' <summary>
    ''' Chooses one scale-table index from instrumentnumber and the selectedrange flags. It then
    ''' writes labels stepping down from scaleRangeHi to scaleRangeLo at precomputed slot positions,
    ''' or compass letters when instrumentnumber is 4.
    ''' </summary>
    Public Sub placescalenumbers(ByVal anyPic As Object)
        Dim fontHit, fontWidth As Single
        Dim fontSize, selectedinstr As Integer
        Dim counter As Single
        Dim labelValue As Single
        Dim labelFont As Font
        Dim slot As Single
        Dim InkBrush As SolidBrush
        Dim dataAnglex, dataAngley As Single
        Dim textX, textY As Integer
        Dim currentCharSize As SizeF
        Dim achar As String() = {"", "S", "SE", "E", "NE", "N", "NW", "W", "SW"}
        Dim numMax As Integer
        ' Font size follows the picture box width, never going below 3. A width of 450 gives 5, or
        ' 4 for instrument 0.
        fontSize = Int(PictureBox1.Width / 90)
        If instrumentnumber = 0 Then
            fontSize = fontSize - 1
        End If
        If fontSize < 3 Then fontSize = 3
        labelFont = New Font("Arial", fontSize)
        InkBrush = New SolidBrush(Drawing.Color.LightYellow)
        selectedinstr = 0
        ' Later lines override earlier ones. When both flags are ON, 8 beats 9, 5 beats 4 and 14
        ' beats 11. When nothing matches, index 0 is used.
        If instrumentnumber = 0 And selectedrange(9) = "ON" Then selectedinstr = 9
        If instrumentnumber = 0 And selectedrange(8) = "ON" Then selectedinstr = 8
        If instrumentnumber = 1 And selectedrange(4) = "ON" Then selectedinstr = 4
        If instrumentnumber = 1 And selectedrange(5) = "ON" Then selectedinstr = 5
        If instrumentnumber = 2 Then selectedinstr = 13
        If instrumentnumber = 3 And selectedrange(11) = "ON" Then selectedinstr = 11
        If instrumentnumber = 3 And selectedrange(14) = "ON" Then selectedinstr = 14
        If instrumentnumber = 4 Then selectedinstr = 10
        labelValue = scaleRangeHi(selectedinstr)
        ' counter is the value step between labels. With hi 1050, lo 950 and scaleNumbers 10, the
        ' step is 10.
        counter = (scaleRangeHi(selectedinstr) - scaleRangeLo(selectedinstr)) / scaleNumbers(selectedinstr)
        ' The arc is centred on the top (90°), so the start angle dataAnglex lies range/2 to its
        ' left. A range of 270 gives start 225 and end 540 - 225 = 315. A range of 180 gives start
        ' 180 and end 0.
        If scaleRange(selectedinstr) > 180 Then
            dataAnglex = 90 + scaleRange(selectedinstr) / 2
            dataAngley = dataAnglex + 2 * (270 - dataAnglex)
        Else
            dataAnglex = 90 + scaleRange(selectedinstr) / 2
            dataAngley = dataAnglex - scaleRange(selectedinstr)
        End If
        ' The two angles match only for a range of 360 (or 0). On a full circle the highest and
        ' lowest labels would land on the same spot, so the highest is dropped and drawing starts
        ' at slot 2 with hi minus one step.
        If dataAnglex = dataAngley Then
            numMax = 2
            labelValue = labelValue - counter  'erase last point
        Else
            numMax = 1
        End If
        ' Compass mode starts at slot 0, which draws achar's empty first entry.
        If instrumentnumber = 4 Then
            labelValue = 180
            numMax = 0
            ' Compass labels come from achar, whose slot 0 is empty and which ends at slot 8, so
            ' scaleNumbers(10) must not exceed 8. labelValue is not used on this path.
            For slot = numMax To scaleNumbers(selectedinstr)
                currentCharSize = anyPic.MeasureString(achar(slot), labelFont)
                fontHit = currentCharSize.Height
                fontWidth = currentCharSize.Width
                ' The measured text width and height are scaled by the slot's shiftX/shiftY
                ' factors, which moves the text box relative to its anchor; ofsetX/ofsetY then
                ' move it into screen position.
                textX = ofsetX + numberPosX(slot) - fontWidth * shiftX(slot)
                textY = ofsetY + numberPosY(slot) - fontHit * shiftY(slot)
                anyPic.DrawString(achar(slot), labelFont, InkBrush, textX, textY)
            Next
        ElseIf instrumentnumber = 0 And instrumentref(selectedinstr) = "In" Then
            ' Normally slots 1 to scaleNumbers+1 each get one value, from hi down to lo: 11
            ' labels, 1050 to 950, in the example above. On a full circle, slots 2 to 11 give 1040
            ' to 950.
            For slot = numMax To scaleNumbers(selectedinstr) + 1
                currentCharSize = anyPic.MeasureString(labelValue, labelFont)
                fontHit = currentCharSize.Height
                fontWidth = currentCharSize.Width
                textX = ofsetX + numberPosX(slot) - fontWidth * shiftX(slot)
                textY = ofsetY + numberPosY(slot) - fontHit * shiftY(slot)
                anyPic.DrawString(labelValue, labelFont, InkBrush, textX, textY)
                labelValue = labelValue - counter
            Next
        ElseIf instrumentnumber = 0 And instrumentref(selectedinstr) = "hPa" Then
            For slot = numMax To scaleNumbers(selectedinstr) + 1
                currentCharSize = anyPic.MeasureString(labelValue, labelFont)
                fontHit = currentCharSize.Height
                fontWidth = currentCharSize.Width
                textX = ofsetX + numberPosX(slot) - fontWidth * shiftX(slot)
                textY = ofsetY + numberPosY(slot) - fontHit * shiftY(slot)
                anyPic.DrawString(labelValue, labelFont, InkBrush, textX, textY)
                labelValue = labelValue - counter
            Next
        Else
            For slot = numMax To scaleNumbers(selectedinstr) + 1
                currentCharSize = anyPic.MeasureString(labelValue, labelFont)
                fontHit = currentCharSize.Height
                fontWidth = currentCharSize.Width
                textX = ofsetX + numberPosX(slot) - fontWidth * shiftX(slot)
                textY = ofsetY + numberPosY(slot) - fontHit * shiftY(slot)
                anyPic.DrawString(labelValue, labelFont, InkBrush, textX, textY)
                labelValue = labelValue - counter
            Next
        End If
        ' The font and brush are created on each call, so they are released here.
        labelFont.Dispose()
        InkBrush.Dispose()
    End Sub
    Private Sub drawminmax(ByVal anyPic As Object, ByVal centerX As Single, ByVal centerY As Single, _
    ByVal radiusout As Single, ByVal radiusin As Single, ByVal instPointColor As String, ByVal angle As Single)
        Dim alpha, r, g, b As Integer
        Dim dX, dY, angleX, ppi As Single
        Dim x0, y0, x1, y1 As Single
        ppi = 3.14159265
        ' The colour string is read as fixed three-digit fields: characters 1–3 alpha, 4–6 red,
        ' 7–9 green, 10–12 blue. For example, "255000128255" gives an opaque colour with red 0,
        ' green 128 and blue 255. Val yields 0 for a missing field, and Color.FromArgb throws if
        ' any field exceeds 255.
        r = Val(Mid$(instPointColor, 4, 3))
        g = Val(Mid$(instPointColor, 7, 3))
        b = Val(Mid$(instPointColor, 10, 3))
        alpha = Val(Mid$(instPointColor, 1, 3))
        ' Replaces the shared oPen field, which DrawTics also draws with.
        oPen = New System.Drawing.Pen(Color.FromArgb(alpha, r, g, b), 2.5)
        angleX = angle
        ' The 90.0000001-style thresholds send exactly 90, 180 and 270 into the lower branch. For
        ' angle 90 and radiusout 100, dY is 100 and dX is 0, so the outer end lies straight above
        ' the centre.
        If angle < 90.0000001 Then
            dY = radiusout * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            y1 = centerY - dY
            angleX = 90 - angle
            dX = radiusout * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            x1 = centerX + dX
        ElseIf angle < 180.0000001 Then
            angleX = 180 - angle
            dY = radiusout * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            y1 = centerY - dY
            angleX = 90 - angleX
            dX = radiusout * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            x1 = centerX - dX
        ElseIf angle < 270.0000001 Then
            angleX = angle - 180
            y1 = radiusout * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            y1 = centerY + y1
            angleX = 90 - angleX
            x1 = radiusout * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            x1 = centerX - x1
        Else
            angleX = 360 - angle
            y1 = radiusout * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            y1 = centerY + y1
            angleX = 90 - angleX
            x1 = radiusout * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            x1 = centerX + x1
        End If
        ' Unlike DrawTics, this method shifts both ends by the screen offsets.
        x1 = x1 + ofsetX
        y1 = y1 + ofsetY ' adjust for screen
        ' The same quadrant folding is repeated for the inner end at radiusin.
        angleX = angle
        If angle < 90.0000001 Then
            dY = radiusin * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            y0 = centerY - dY
            angleX = 90 - angle
            dX = radiusin * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            x0 = centerX + dX
        ElseIf angle < 180.0000001 Then
            angleX = 180 - angle
            dY = radiusin * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            y0 = centerY - dY
            angleX = 90 - angleX
            dX = radiusin * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            x0 = centerX - dX
        ElseIf angle < 270.0000001 Then
            angleX = angle - 180
            y0 = radiusin * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            y0 = centerY + y0
            angleX = 90 - angleX
            x0 = radiusin * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            x0 = centerX - x0
        Else
            angleX = 360 - angle
            y0 = radiusin * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            y0 = centerY + y0
            angleX = 90 - angleX
            x0 = radiusin * Math.Sin(angleX * ppi / 180) / Math.Sin(90 * ppi / 180)
            x0 = centerX + x0
        End If
        x0 = x0 + ofsetX
        y0 = y0 + ofsetY
        anyPic.DrawLine(oPen, x0, y0, x1, y1)
        ' After this call the oPen field refers to a disposed pen, so a new pen has to be assigned
        ' there before DrawTics draws again.
        oPen.Dispose()
    End Sub
#End Region



End Class
