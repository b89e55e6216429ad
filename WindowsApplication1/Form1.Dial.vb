' Renders one round gauge of a five-gauge strip onto the shared oGrafico surface. instrumentnumber
' chooses both the gauge's horizontal slot in PictureBox1 and which scale, trend, min/max and
' pointer data it shows. drawface draws the bezel, a thin ring of colored trend wedges and the
' tick marks, and records label positions. It then passes to placescalenumbers, PlaceName,
' drawminmax and drawPointer for numbers, captions, markers and needles. Results travel through
' form-level fields rather than return values: pboxwidth set here is read by PlaceName, and
' numberPosX, numberPosY, shiftX and shiftY are filled before placescalenumbers runs. A reading of
' 2000 is treated as no data in several places.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub drawface()
        Dim x As Integer
        Dim y As Integer
        Dim pboxdiameter As Integer
        Dim sameHeight As Boolean
        Dim drawSelectedRange As Integer
        Dim HeightDiff As Double
        Dim Scalediff As Double
        Dim drawEndPoint As Integer
        Dim drawStartAngle As Integer
        Dim angleDiff As Integer
        Dim drawRangeTotal As Integer
        Dim FillStartPoint As Integer
        Dim FillEndPoint As Integer
        Dim drawColor As Long
        Dim r As Integer
        Dim i As Integer
        Dim startAngle As Integer
        Dim dataDiff As Integer
        Dim endPoint As Single
        Dim ofsetEndpoint As Single
        Dim startPoint As Integer
        Dim startDeg As Single
        Dim anglerange As Integer
        Dim DegValue As Single
        Dim minorTickWidth As Single
        Dim pointerWidth As Single

        Dim centerScaleX As Integer
        Dim centerScaleY As Integer
        Dim scaleRect As Rectangle
        Dim posStartPoint As Single
        Dim tmpBrush As Drawing2D.LinearGradientBrush
        Dim yval As Integer
        Dim ctrlPic As PictureBox
        Dim instFillColor As Color
        Dim unitDeg As Single
        Dim radiusname As Single
        Dim radiusmark As Single
        Dim posAngle As Double
        Dim oValue As String
        Dim majorTickWidth As Single
        Dim midTickWidth As Single
        Dim startPo As Integer
        Dim endPo As Integer
        Dim rectSize As Single

        centerScaleX = 0
        centerScaleY = 0

        ctrlPic = PictureBox1
        ' Sets the form's own height to half its width each time a face is drawn.
        Height = Width / 2

        ' Each gauge gets a fifth of the picture box width, shrunk by 1/88 to leave a gap. A 1000
        ' px box gives a slot of 200, pboxwidth about 197.7, and an x offset of 200 times
        ' instrumentnumber.
        pboxwidth = (ctrlPic.Width / 5)
        pboxwidth = pboxwidth - (pboxwidth / 88)
        ofset = (ctrlPic.Width / 5) * instrumentnumber
        ' Radii are fractions of the half width: ticks start at 93% and end inward at 75% (major),
        ' 80% (mid) or 87% (minor), and labels and the needle use 87%.
        radius = (pboxwidth / 2) * 0.93
        radius1 = (pboxwidth / 2) * 0.75
        radius2 = (pboxwidth / 2) * 0.8
        radius3 = (pboxwidth / 2) * 0.87
        radiuspointer = (pboxwidth / 2) * 0.87

        ' centerPosX/Y is the dial centre used by ticks and pointers; centerScaleX/Y is the
        ' top-left corner of the bounding square used by the ellipse and pie fills.
        centerPosY = (pboxwidth / 2)
        centerPosX = pboxwidth / 2 + ofset

        centerScaleX = ofset
        centerScaleY = 0

        'draw edged surround 
        posStartPoint = 1
        pboxdiameter = pboxwidth
        ' The diameter is kept at 20 or more so it stays positive after the two 4 px insets below.
        If pboxdiameter < 20 Then pboxdiameter = 20
        scaleRect = New Rectangle(centerScaleX, centerScaleY, pboxdiameter, pboxdiameter)
        tmpBrush = New Drawing2D.LinearGradientBrush(scaleRect, Color.FromArgb(50, 50, 50), Color.FromArgb(155, 155, 155), 225)
        oGrafico.FillEllipse(tmpBrush, centerScaleX, centerScaleY, pboxdiameter, pboxdiameter)

        tmpBrush.Dispose()
        ' A near-white disc inset by 2 px on every side leaves the dark gradient showing as a 2 px
        ' bevel.
        tmpBrush = New Drawing2D.LinearGradientBrush(scaleRect, Color.FromArgb(250, 250, 250), Color.FromArgb(255, 255, 255), 225)
        pboxdiameter = pboxdiameter - 4
        centerScaleY = centerScaleY + 2
        centerScaleX = centerScaleX + 2
        oGrafico.FillEllipse(tmpBrush, centerScaleX, centerScaleY, pboxdiameter, pboxdiameter)

        drawSelectedRange = 0
        ' Later lines win, so a barometer with both 9 and 8 ON uses range 8, and with neither ON
        ' range 0 stays selected. Instruments 2 and 4 always use ranges 13 and 10.
        If instrumentnumber = 0 And selectedrange(9) = "ON" Then drawSelectedRange = 9
        If instrumentnumber = 0 And selectedrange(8) = "ON" Then drawSelectedRange = 8
        If instrumentnumber = 1 And selectedrange(4) = "ON" Then drawSelectedRange = 4
        If instrumentnumber = 1 And selectedrange(5) = "ON" Then drawSelectedRange = 5
        If instrumentnumber = 2 Then drawSelectedRange = 13
        If instrumentnumber = 3 And selectedrange(11) = "ON" Then drawSelectedRange = 11  'Wind speed
        If instrumentnumber = 3 And selectedrange(14) = "ON" Then drawSelectedRange = 14
        If instrumentnumber = 4 Then drawSelectedRange = 10                               'Wind direction

        y = 0
        'Get range min max etc values
        drawRangeTotal = 0

        ' For wind direction the trend ring always spans a fixed 0 to 360 over the full circle,
        ' whatever the stored range says.
        If instrumentnumber = 4 Then
            drawRangeTotal = 360
        Else
            drawRangeTotal = Val(scaleRangeHi(drawSelectedRange))
        End If
        FillEndPoint = 0
        If instrumentnumber = 4 Then
            FillEndPoint = 0
        Else
            FillEndPoint = Val(scaleRangeLo(drawSelectedRange))
        End If

        drawEndPoint = drawRangeTotal - FillEndPoint
        anglerange = 0
        If instrumentnumber = 4 Then
            anglerange = 360
        Else
            anglerange = Val(scaleRange(drawSelectedRange))
        End If

        ' Scalediff is degrees of sweep per unit of reading. drawStartAngle centres the unused gap
        ' at the bottom: a 270° sweep gives 45 + 90 = 135, lower left in FillPie's
        ' clockwise-from-east angles. Wind direction starts at -90, straight up.
        Scalediff = anglerange / drawEndPoint
        drawStartAngle = ((360 - anglerange) / 2) + 90
        If instrumentnumber = 4 Then drawStartAngle = -90

        startAngle = 0
        dataDiff = 0
        FillStartPoint = 0
        ' Each pass fills a wedge from reading r to reading r+1 in trend color r, so strtrendData
        ' needs rows 0 to 23. Angles are stored in Integers, so they round to whole degrees. The
        ' pies reach the centre, but the face drawn after the loop covers all except a 2 px band,
        ' leaving the trend as a colored ring.
        For r = 0 To 22
            instFillColor = Color.FromArgb(trendred(r), trendgreen(r), trendblue(r))
            HeightDiff = (Val(strtrendData(r, drawSelectedRange)) - FillEndPoint) * Scalediff
            startAngle = HeightDiff + drawStartAngle
            HeightDiff = (Val(strtrendData(r + 1, drawSelectedRange)) - FillEndPoint) * Scalediff
            FillStartPoint = HeightDiff + drawStartAngle
            dataDiff = FillStartPoint - startAngle

            If instrumentnumber = 4 Then
                ' For direction the wedge takes the shorter way round. From 350 to 10 the angles
                ' are 260 and -80, so dataDiff -340 becomes +20.
                If Math.Abs(dataDiff) > 180 Then
                    If dataDiff > 0 Then
                        dataDiff = dataDiff - 360
                    Else
                        dataDiff = dataDiff + 360
                    End If
                End If

            End If

            If startAngle >= 360 Then
                FillStartPoint = startAngle - 360
            Else
                FillStartPoint = startAngle
            End If

            Using wedgeBrush As New SolidBrush(instFillColor)
                oGrafico.FillPie(wedgeBrush, centerScaleX, centerScaleY, pboxdiameter, pboxdiameter, startAngle, dataDiff)
            End Using

            y = Val(strtrendData(r, drawSelectedRange))

        Next r

        tmpBrush.Dispose()
        ' The dark inner face is inset another 2 px and painted over the wedges.
        tmpBrush = New Drawing2D.LinearGradientBrush(scaleRect, Color.FromArgb(50, 50, 50), Color.FromArgb(155, 155, 155), 225)
        pboxdiameter = pboxdiameter - 4
        centerScaleY = centerScaleY + 2
        centerScaleX = centerScaleX + 2
        oGrafico.FillEllipse(tmpBrush, centerScaleX, centerScaleY, pboxdiameter, pboxdiameter)

        tmpBrush.Dispose()

        drawColor = 14671839
            ' star is raised only around these eight calls. The diagonal marks are 70% of the
            ' pointer radius and the cardinal marks 90%.
            If instrumentnumber = 4 Then
                star = True
                drawPointer(oGrafico, centerPosX, centerPosY, 0.7 * radiuspointer, 1, 1, 0.15, drawColor, 45, False)
                drawPointer(oGrafico, centerPosX, centerPosY, 0.7 * radiuspointer, 1, 1, 0.15, drawColor, 135, False)
                drawPointer(oGrafico, centerPosX, centerPosY, 0.7 * radiuspointer, 1, 1, 0.15, drawColor, 225, False)
                drawPointer(oGrafico, centerPosX, centerPosY, 0.7 * radiuspointer, 1, 1, 0.15, drawColor, 315, False)
                drawPointer(oGrafico, centerPosX, centerPosY, 0.9 * radiuspointer, 1, 1, 0.15, drawColor, 0, False)
                drawPointer(oGrafico, centerPosX, centerPosY, 0.9 * radiuspointer, 1, 1, 0.15, drawColor, 90, False)
                drawPointer(oGrafico, centerPosX, centerPosY, 0.9 * radiuspointer, 1, 1, 0.15, drawColor, 180, False)
                drawPointer(oGrafico, centerPosX, centerPosY, 0.9 * radiuspointer, 1, 1, 0.15, drawColor, 270, False)
                star = False
            End If

            majorTickWidth = 2.5
            midTickWidth = 1.5
            minorTickWidth = 1
            endPoint = 0
            startDeg = 0

            ' startDeg and endPoint are the angles of the low and high ends in the convention used
            ' by DrawTics and drawPointer, where the angle falls as the value rises. A 270° sweep
            ' gives startDeg 225 and endPoint 540 - 225 = 315. The other branch would give -45,
            ' the same direction, so this branch keeps it positive. A 180° sweep gives 180 and 0.
            If scaleRange(drawSelectedRange) > 180 Then
                startDeg = 90 + scaleRange(drawSelectedRange) / 2
                endPoint = startDeg + 2 * (270 - startDeg)
            Else
                startDeg = (90 + scaleRange(drawSelectedRange) / 2)
                endPoint = (startDeg - scaleRange(drawSelectedRange))
            End If
            DegValue = 0
            ofsetEndpoint = 0

            ' Since posStartPoint is 1, both values are degrees per unit: a range of 950 to 1050
            ' over 270° gives 2.7. For "In" both are divided by 10 so tick steps become tenths;
            ' the pointer formulas multiply ofsetEndpoint by 10 again.
            DegValue = scaleRange(drawSelectedRange) / ((scaleRangeHi(drawSelectedRange) - scaleRangeLo(drawSelectedRange)) / posStartPoint)
            ofsetEndpoint = scaleRange(drawSelectedRange) / (scaleRangeHi(drawSelectedRange) - scaleRangeLo(drawSelectedRange))
            If instrumentref(drawSelectedRange) = "In" Then
                DegValue = DegValue / 10
                ofsetEndpoint = ofsetEndpoint / 10
            End If
            ' Ticks begin at the high-end angle and walk toward the low end in steps of DegValue.
            drawAngle = endPoint

            ' Each major division is one major tick, four minor, one mid and four more minor, then
            ' a final step, so it covers 10 steps of DegValue: 10 units, or 1 unit for "In". At
            ' 2.7° per unit, major ticks fall every 27°. After the loop VB leaves i at
            ' scaleNumbers + 1, the index used for the closing tick's label.
            For i = 1 To scaleNumbers(drawSelectedRange)
                ' The pen of the step before is released; the last one is released after the loop.
                If i > 1 Then oPen.Dispose()
                oPen = New Pen(Color.White, majorTickWidth)
                ' Major ticks are drawn from the exact centre and run to radius1, making them the
                ' longest. Minor and mid ticks use the centre shifted by ofsetX/ofsetY and the
                ' shorter inner radii radius3 and radius2.
                DrawTics(oGrafico, radius, radius1, centerPosX, centerPosY, drawAngle)
                ' numberPosition leaves its result in PointX(3), PointY(3) and valShiftNumber,
                ' which are copied per label here.
                numberPosition(radius3, drawAngle, centerPosX, centerPosY)
                numberPosX(i) = PointX(3)
                numberPosY(i) = PointY(3)
                shiftNumberY(i) = valShiftNumber

                ' shiftX falls linearly from 1 at 0° to 0 at 180° and climbs back to 1 at 360°.
                ' shiftY is 0 at 90°, 1 at 270° and 0.5 at 0° and 180°.
                If drawAngle < 180.01 Then
                    shiftX(i) = 1 - (drawAngle / 180)
                Else
                    shiftX(i) = 1 - ((360 - drawAngle) / 180)
                End If

                If drawAngle < 270.01 Then
                    shiftY(i) = System.Math.Abs(((drawAngle - 90) / 180))
                Else
                    shiftY(i) = System.Math.Abs(1 - ((drawAngle - 270) / 180))
                End If

                ' The width is changed on the shared oPen before each group of DrawTics calls.
                oPen.Width = minorTickWidth
                For angleDiff = 1 To 4
                    drawAngle = drawAngle + DegValue
                    ' Wrapping keeps the angle within 0 to 360 as minor steps pass the 0° line.
                    If drawAngle > 360 Then drawAngle = drawAngle - 360
                    DrawTics(oGrafico, radius, radius3, centerPosX + ofsetX, centerPosY + ofsetY, drawAngle)
                Next angleDiff

                oPen.Width = midTickWidth
                drawAngle = drawAngle + DegValue
                DrawTics(oGrafico, radius, radius2, centerPosX + ofsetX, centerPosY + ofsetY, drawAngle)

                oPen.Width = minorTickWidth
                For angleDiff = 1 To 4
                    drawAngle = drawAngle + DegValue
                    If drawAngle > 360 Then drawAngle = drawAngle - 360
                    DrawTics(oGrafico, radius, radius3, centerPosX + ofsetX, centerPosY + ofsetY, drawAngle)
                Next angleDiff
                drawAngle = drawAngle + DegValue

            Next i

            ' The closing major tick marks the last scale position, and its label is stored at
            ' index i.
            oPen.Width = majorTickWidth
            DrawTics(oGrafico, radius, radius1, centerPosX, centerPosY, drawAngle)

            numberPosition(radius3, drawAngle, centerPosX, centerPosY)
            numberPosX(i) = PointX(3)
            numberPosY(i) = PointY(3)
            shiftNumberY(i) = valShiftNumber

            If drawAngle < 180.01 Then
                shiftX(i) = 1 - (drawAngle / 180)
            Else
                shiftX(i) = 1 - ((360 - drawAngle) / 180)
            End If

            If drawAngle < 270.01 Then
                shiftY(i) = System.Math.Abs(((drawAngle - 90) / 180))
            Else
                shiftY(i) = System.Math.Abs(1 - ((drawAngle - 270) / 180))
            End If

            ' These are the main needle's settings; dewpoint and gust change unitDeg and
            ' sameHeight, and the settings are restored before the main needle is drawn.
            pointerWidth = 0.3
            unitDeg = 1.3
            rectSize = 0.06
            sameHeight = True
            placescalenumbers(oGrafico)
            oValue = ""
            ' A barometer in hPa is rounded to a whole number, and its other unit keeps two
            ' decimals. Str gives positive numbers a leading space, which Trim removes.
            If instrumentnumber = 0 Then
                If presUnit = "hPa" Then
                    oValue = Trim(Str(Math.Round(pointerpos(instrumentnumber))))
                Else
                    oValue = Trim(Str(Math.Round(pointerpos(instrumentnumber), 2)))
                End If
            Else 'instrumentnumber is not barometer
                oValue = Trim(Str(Math.Round(pointerpos(instrumentnumber))))
            End If
            PlaceName(oGrafico, instrumentref(drawSelectedRange), instrumentnote(drawSelectedRange), oValue)

        ' Releases the last pen created in the tick loop.
        oPen.Dispose()

        startPoint = scaleRangeLo(drawSelectedRange)
        radiusname = (pboxwidth / 2) * 0.9
        radiusmark = (pboxwidth / 2) * 0.8


        ' The min marker's reading is turned into an angle with the same formula as the needle.
        ' The min() index matches the range chosen above, and "In" multiplies by 10 to undo the
        ' earlier division. For 950 to 1050 over 270°, a min of 1000 gives 225 - 50 × 2.7 = 90.
        oValue = "255000255000"
        '///////////////////////////
        'get the min value here
        If instrumentnumber = 0 And instrumentref(drawSelectedRange) = "In" Then
            posAngle = (startDeg - ((min(8) - startPoint) * ofsetEndpoint * 10))
        End If

        If instrumentnumber = 0 And instrumentref(drawSelectedRange) = "hPa" Then
            posAngle = (startDeg - ((min(9) - startPoint) * ofsetEndpoint))
        End If


        If instrumentnumber = 1 And instrumentref(drawSelectedRange) = "ºC" Then
            posAngle = (startDeg - ((min(5) - startPoint) * ofsetEndpoint))
        End If
        If instrumentnumber = 1 And instrumentref(drawSelectedRange) = "ºF" Then
            posAngle = (startDeg - ((min(4) - startPoint) * ofsetEndpoint))
        End If

        If instrumentnumber = 2 Then
            posAngle = (startDeg - ((min(13) - startPoint) * ofsetEndpoint))
        End If

        If instrumentnumber = 3 And instrumentref(drawSelectedRange) = "MPH" Then
            posAngle = (startDeg - ((min(11) - startPoint) * ofsetEndpoint))
        End If
        If instrumentnumber = 3 And instrumentref(drawSelectedRange) = "KPH" Then
            posAngle = (startDeg - ((min(14) - startPoint) * ofsetEndpoint))
        End If
        ' Wind direction gets no markers. Angles at or below zero wrap, so the high end's -45
        ' becomes 315. Markers are not clamped to the scale.
        If instrumentnumber < 4 Then
            If posAngle < 0.0001 Then posAngle = posAngle + 360
            drawminmax(oGrafico, centerPosX, centerPosY, radiusname, radiusmark, oValue, posAngle)
        End If

        '///////////////////////////
        'get the max value here
        radiusname = (pboxwidth / 2) * 0.9
        radiusmark = (pboxwidth / 2) * 0.8

        oValue = "255255000000"

        ' The max marker uses the same mapping as the min marker, with max() indices matching the
        ' selected range.
        If instrumentnumber = 0 And instrumentref(drawSelectedRange) = "In" Then
            posAngle = (startDeg - ((max(8) - startPoint) * ofsetEndpoint * 10))
        End If

        If instrumentnumber = 0 And instrumentref(drawSelectedRange) = "hPa" Then
            posAngle = (startDeg - ((max(9) - startPoint) * ofsetEndpoint))
        End If


        If instrumentnumber = 1 And instrumentref(drawSelectedRange) = "ºC" Then
            posAngle = (startDeg - ((max(5) - startPoint) * ofsetEndpoint))
        End If
        If instrumentnumber = 1 And instrumentref(drawSelectedRange) = "ºF" Then
            posAngle = (startDeg - ((max(4) - startPoint) * ofsetEndpoint))
        End If

        If instrumentnumber = 2 Then
            posAngle = (startDeg - ((max(13) - startPoint) * ofsetEndpoint))
        End If

        If instrumentnumber = 3 And instrumentref(drawSelectedRange) = "MPH" Then
            posAngle = (startDeg - ((max(11) - startPoint) * ofsetEndpoint))
        End If
        If instrumentnumber = 3 And instrumentref(drawSelectedRange) = "KPH" Then
            posAngle = (startDeg - ((max(14) - startPoint) * ofsetEndpoint))
        End If

        If instrumentnumber < 4 Then
            If posAngle < 0.0001 Then posAngle = posAngle + 360
            drawminmax(oGrafico, centerPosX, centerPosY, radiusname, radiusmark, oValue, posAngle)
        End If

        ' radius1 and radius2 are left at 85% of radius after this method; the next call sets them
        ' again at the top.
        radius1 = (radius) * 0.85
        radius2 = (radius) * 0.85

        startPoint = 0
        posAngle = pointerpos(instrumentnumber)
        endPo = 0
        startPoint = scaleRangeLo(drawSelectedRange)

        '/////////////////////////////////////
        'here dewpoint
        '//////////////////////
        If instrumentnumber = 1 And dewpoint <> 2000 Then
            unitDeg = 0.8
            posAngle = dewpoint
            If posAngle > scaleRangeHi(drawSelectedRange) Then posAngle = scaleRangeHi(drawSelectedRange)
            If posAngle < scaleRangeLo(drawSelectedRange) Then posAngle = scaleRangeLo(drawSelectedRange)
            sameHeight = False
            posAngle = (startDeg - ((posAngle - startPoint) * ofsetEndpoint))
            If posAngle < 0.0001 Then posAngle = posAngle + 360
            drawColor = 16448250
            drawPointer(oGrafico, centerPosX, centerPosY, radiuspointer, pointerWidth, unitDeg, rectSize, drawColor, posAngle, sameHeight)
        End If

        '/////////////////////////////////////
        'Here gust
        '///////////////////////////////////////
        If instrumentnumber = 3 And gustpoint <> 2000 Then
            unitDeg = 0.8
            ' One pointer is drawn per whole unit from just above the current speed up to the
            ' gust, building a band. A gust at or below the speed draws nothing. Speed 12.4 or 12.5
            ' and gust 18 give pointers at 13 through 18.
            startPo = Int(pointerpos(3)) + 1
            endPo = gustpoint
            ' Clamping keeps the gust band on the scale, and because endPo is an Integer the gust
            ' is rounded to a whole unit.
            If endPo > scaleRangeHi(drawSelectedRange) Then endPo = scaleRangeHi(drawSelectedRange)
            If endPo < scaleRangeLo(drawSelectedRange) Then endPo = scaleRangeLo(drawSelectedRange)

            For x = startPo To endPo
                sameHeight = False
                ' Each whole unit is mapped with the needle's angle formula and wrapped if at or
                ' below zero.
                yval = (startDeg - ((x - startPoint) * ofsetEndpoint))
                If yval < 0.0001 Then yval = yval + 360
                drawColor = 16448250
                drawPointer(oGrafico, centerPosX, centerPosY, radiuspointer, pointerWidth, unitDeg, rectSize, drawColor, yval, sameHeight)
            Next x
        End If


        If instrumentnumber = 3 And pointerpos(3) = 2000 Then
            Exit Sub   'if no wind speed present when the julian date rolls over this stops the Sub from claiming there is still speed for the remainder of the year
        End If
    '////////////////////////////////////////

        If instrumentnumber = 2 And pointerpos(2) > 101 Then Exit Sub  'with out this exit the Sub will draw off scale pointers
        sameHeight = True
        unitDeg = 1.3


        'These next three lines stop the pointers from going off scale
        posAngle = pointerpos(instrumentnumber)
        ' Readings are clamped to the scale ends, except wind direction, whose readings wrap
        ' around the circle instead.
        If posAngle > scaleRangeHi(drawSelectedRange) And instrumentnumber <> 4 Then posAngle = scaleRangeHi(drawSelectedRange)
        If posAngle < scaleRangeLo(drawSelectedRange) And instrumentnumber <> 4 Then posAngle = scaleRangeLo(drawSelectedRange)

        ' Inches use ofsetEndpoint times 10 to undo the earlier division by 10.
        If instrumentnumber = 0 And instrumentref(drawSelectedRange) = "In" Then
            posAngle = (startDeg - ((posAngle - startPoint) * ofsetEndpoint * 10))
        Else
            posAngle = (startDeg - ((posAngle - startPoint) * ofsetEndpoint))
        End If
       
        If posAngle < 0.0001 Then posAngle = posAngle + 360
        drawColor = 16448250

        ' For wind direction, a speed of 0 or 2000 means calm or no reading, so no arrow is drawn
        ' even though the compass marks are already on the face.
        If instrumentnumber = 4 And (pointerpos(3) = 0 Or pointerpos(3) = 2000) Then
            ' don't draw any arrows for wind direction here
            Exit Sub
        End If
        drawPointer(oGrafico, centerPosX, centerPosY, radiuspointer, pointerWidth, unitDeg, rectSize, drawColor, posAngle, sameHeight)

    End Sub
    ''' <summary>
    ''' Writes the gauge caption, the units and the current value as text centred in this gauge's
    ''' slot. It recomputes ofset the same way drawface does and reads pboxwidth from it. anyPic is
    ''' late bound, and only MeasureString, DrawString and FillRectangle are called on it.
    ''' </summary>
    Private Sub PlaceName(ByVal anyPic As Object, ByVal name As String, ByVal instname As String, ByVal value As String)
        Dim size As Integer
        Dim ht As Integer
        Dim wd As Integer
        Dim x As Integer
        Dim y As Integer
        Dim oFont As System.Drawing.Font
        Dim oBrush As System.Drawing.SolidBrush
        Dim numbSize As System.Drawing.SizeF

        x = PictureBox1.Width / 100
        ofset = (PictureBox1.Width / 5) * instrumentnumber
        ' Font sizes scale with the picture width, width/80 for the caption and width/90 for units
        ' and value, with a floor of 3 points; 1000 px gives 12 and 11.
        size = Int(PictureBox1.Width / 80)
        If size < 3 Then size = 3
        oFont = New System.Drawing.Font("Arial", size)
        'creates the material to draw the text
        oBrush = New System.Drawing.SolidBrush(Color.AntiqueWhite)

        ' Text is centred by its measured width: half the slot minus half the text, plus ofset.
        numbSize = anyPic.MeasureString(instname, oFont)

        ht = numbSize.Height
        wd = numbSize.Width
        x = (pboxwidth / 2 - wd / 2) + ofset
        ' Vertical places are fractions of pboxwidth: caption at 30.8%, units at 78%, value at
        ' 85.5%.
        y = pboxwidth * 0.308

        anyPic.DrawString(instname, oFont, oBrush, x, y)

        size = Int(PictureBox1.Width / 90)
        If size < 3 Then size = 3
        ' The caption font is released before the smaller one replaces it.
        oFont.Dispose()
        oFont = New System.Drawing.Font("Arial", size)
        numbSize = anyPic.MeasureString(name, oFont)

        ht = numbSize.Height
        wd = numbSize.Width
        x = (pboxwidth / 2 - wd / 2) + ofset
        y = pboxwidth * 0.78

        anyPic.DrawString(name, oFont, oBrush, x, y)

        ' Wind direction shows no value box.
        If instrumentnumber <> 4 Then
            oBrush.Dispose()
            oBrush = New System.Drawing.SolidBrush(Color.LightGray)
            ' The light gray box spans from 41% to about 59.5% of pboxwidth, roughly centred under
            ' the value text.
            x = (pboxwidth / 2 * 0.82) + ofset
            y = pboxwidth * 0.86
            wd = (pboxwidth / 2) * 0.37
            ht = y * 0.08


            anyPic.FillRectangle(oBrush, x, y, wd, ht)
            ' A no-data "2000" or an empty value shows as 0, which becomes the string "0" on
            ' assignment.
            If value = "2000" Or value = "" Then value = 0
            oBrush.Dispose()
            oBrush = New System.Drawing.SolidBrush(Color.Black)
            numbSize = anyPic.MeasureString(value, oFont)

            ht = numbSize.Height
            wd = numbSize.Width
            x = (pboxwidth / 2 - wd / 2) + ofset
            y = pboxwidth * 0.855
            anyPic.DrawString(value, oFont, oBrush, x, y)
        End If


        oFont.Dispose()
        oBrush.Dispose()

    End Sub
End Class
