' Draws a gauge needle as two four-point polygons around a centre, with an optional hub of stacked
' circles, and manages the Station drop-down menu built from a stored station list. Clicking a
' station item stores its caption in presentstation and then runs readdata, trendData and drawpcwm
' in turn. The class fields shared across these methods include presentstation, instrumentnumber,
' pointerpos, star, ofsetX/ofsetY, the min/max arrays and strtrendData. writefacedata saves
' per-instrument face settings as one pipe-delimited record. getminmaxdata widens stored
' per-station minimum and maximum values with the current trend data and rewrites the file only
' when a bound changed.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' angle is in degrees, counterclockwise from the right of the centre: 0 puts the tip to the
    ''' right, 90 puts it above, because screen Y grows downward. width, pointLong and tailLong are
    ''' fractions (of radius, or of edge spans). color is a packed integer. anyPic is late-bound and
    ''' must expose FillEllipse and FillPolygon. The fields star, instrumentnumber and pointerpos
    ''' also change what is drawn.
    ''' </summary>
    Private Sub drawPointer(ByVal anyPic As Object, ByVal centerX As Single, ByVal centerY As Single, ByVal radius As Single, ByVal pointLong As Single, ByVal tailLong As Single, ByVal width As Single, ByVal color As Single, ByVal angle As Single, ByVal centerCircle As Boolean)
        Dim a As Single
        Dim r As Integer
        Dim G As Integer
        Dim B As Integer
        Dim colrstring As String
        Dim halfCirclecalc As Double
        Dim tempAngle As Double
        Dim A1 As Integer
        Dim A2 As Integer
        Dim X1 As Double
        Dim Y1 As Double
        Dim X2 As Double
        Dim Y2 As Double
        Dim X3 As Double
        Dim X4 As Double
        Dim Y4 As Double
        Dim backX3 As Double
        Dim backY3 As Double
        Dim backY4 As Double
        Dim tailX1 As Double
        Dim tailY1 As Double
        Dim tailX2 As Double
        Dim tailY2 As Double
        Dim tipX As Double
        Dim tipY As Double
        Dim a11 As Integer
        Dim g11 As Integer
        Dim b11 As Integer
        Dim a10 As Integer
        Dim g10 As Integer
        Dim b10 As Integer
        Dim a21 As Integer
        Dim g21 As Integer
        Dim b21 As Integer
        Dim a31 As Integer
        Dim g31 As Integer
        Dim b31 As Integer
        Dim r1 As Integer
        Dim G1 As Integer
        Dim B1 As Integer
        Dim r2 As Integer
        Dim G2 As Integer
        Dim B2 As Integer
        Dim r3 As Integer
        Dim G3 As Integer
        Dim B3 As Integer
        Dim pBrush1 As SolidBrush
        Dim Loffset As Double
        Dim poly() As Point
        Dim A3 As Integer = 0
        ' The offsets are zeroed on every call, so the polygon coordinates below are drawn
        ' unshifted.
        ofsetX = 0
        ofsetY = 0
        ' Hex gives the colour as hex digits, and shorter results are left-padded with zeros to
        ' six digits so the fixed positions below line up. For example, 255 becomes "0000FF".
        colrstring = Hex(color)
        If Len(colrstring) < 6 Then
            For a = Len(colrstring) + 1 To 6
                colrstring = "0" & colrstring
            Next
        End If

        ' The lowest byte (digits 5-6) goes to red and the highest byte (digits 1-2) goes to blue.
        ' For 0x00FF80 the string is "00FF80", giving r=128, G=255 and B=0.
        r = CInt(Val("&H" & Mid(colrstring, 5, 2)))
        G = CInt(Val("&H" & Mid(colrstring, 3, 2)))
        B = CInt(Val("&H" & Mid(colrstring, 1, 2)))

        ' The same three bytes are kept in a11, b11 and g11 as the colour of the first needle half
        ' and the hub.
        a11 = CInt(Val("&H" & Mid(colrstring, 5, 2)))
        b11 = CInt(Val("&H" & Mid(colrstring, 3, 2)))
        g11 = CInt(Val("&H" & Mid(colrstring, 1, 2)))
        ' With star set, each channel is clamped into 75..180 (for example, 20 becomes 75 and 250
        ' becomes 180). The clamped values are then copied to the first-half colour, so both
        ' halves share it.
        If star = True Then
            Dim limit As Integer = 75
            If r < limit Then
                r = limit
            End If
            If G < limit Then
                G = limit
            End If
            If B < limit Then
                B = limit
            End If
            limit = 180
            If r > limit Then
                r = limit
            End If
            If G > limit Then
                G = limit
            End If
            If B > limit Then
                B = limit
            End If
            a11 = r
            b11 = G
            g11 = B
        End If
        Loffset = 1.3
        If a11 / Loffset > 0 Then
            a31 = CInt(a11 / Loffset)
        Else
            a31 = 0
        End If
        If b11 / Loffset > 0 Then
            b31 = CInt(b11 / Loffset)
        Else
            b31 = 0
        End If
        If g11 / Loffset > 20 Then
            g31 = CInt(g11 / Loffset)
        Else
            g31 = 0
        End If
        If r * Loffset < 255 Then
            r3 = CInt(r * Loffset)
        Else
            r3 = 255
        End If
        If G * Loffset < 255 Then
            G3 = CInt(G * Loffset)
        Else
            G3 = 255
        End If
        If B * Loffset < 255 Then
            B3 = CInt(B * Loffset)
        Else
            B3 = 255
        End If

        Loffset = 1.2
        If a11 / Loffset > 0 Then
            a21 = CInt(a11 / Loffset)
        Else
            a21 = 0
        End If
        If b11 / Loffset > 0 Then
            b21 = CInt(b11 / Loffset)
        Else
            b21 = 0
        End If
        If g11 / Loffset > 20 Then
            g21 = CInt(g11 / Loffset)
        Else
            g21 = 0
        End If
        If r * Loffset < 255 Then
            r2 = CInt(r * Loffset)
        Else
            r2 = 255
        End If
        If G * Loffset < 255 Then
            G2 = CInt(G * Loffset)
        Else
            G2 = 255
        End If
        If B * Loffset < 255 Then
            B2 = CInt(B * Loffset)
        Else
            B2 = 255
        End If

        Loffset = 1.1
        If a11 / Loffset > 0 Then
            a10 = CInt(a11 / Loffset)
        Else
            a10 = 0
        End If
        If b11 / Loffset > 0 Then
            b10 = CInt(b11 / Loffset)
        Else
            b10 = 0
        End If
        If g11 / Loffset > 20 Then
            g10 = CInt(g11 / Loffset)
        Else
            g10 = 0
        End If
        If r * Loffset < 255 Then
            r1 = CInt(r * Loffset)
        Else
            r1 = 255
        End If
        If G * Loffset < 255 Then
            G1 = CInt(G * Loffset)
        Else
            G1 = 255
        End If
        If B * Loffset < 255 Then
            B1 = CInt(B * Loffset)
        Else
            B1 = 255
        End If


        halfCirclecalc = Math.PI
        ' width arrives as a fraction of the radius and becomes pixels here. For example, 0.1 with
        ' radius 100 gives 10.
        width = radius * width
        tempAngle = angle

        ' When pointLong is zero or negative, no needle geometry is computed and the polygons are
        ' later skipped, so only the hub can appear.
        If pointLong <= 0 Then
        Else
            ' Every quadrant branch computes the same figure with a reduced angle; dividing by
            ' Sin(90°)=1 changes nothing. The tip is (centerX+radius·cos, centerY−radius·sin), and
            ' two edges run parallel to the needle, offset ±width perpendicular to it. For angle
            ' 0, radius 100, width 10 and centre (200,200): the tip is (300,200), one edge runs
            ' (300,190)-(200,190) and the other (300,210)-(200,210).
            If (angle < 90 + 0.0000001) Then  'between 0 and 90 degrees
                Y1 = radius * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                Y1 = centerY - Y1
                tempAngle = 90 - angle
                X1 = radius * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X1 = centerX + X1
                Y4 = Y1 + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                Y2 = Y1 - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backY3 = centerY - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backY4 = centerY + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                tempAngle = angle
                X3 = X1 + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X4 = centerX + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X2 = X1 - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backX3 = centerX - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
            ElseIf (angle < 180 + 0.0000001) Then 'between 90 and 180 degrees 
                tempAngle = 180 - angle
                Y1 = radius * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                Y1 = centerY - Y1
                tempAngle = 90 - tempAngle
                X1 = radius * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X1 = centerX - X1
                tempAngle = angle - 90
                Y2 = Y1 + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backY3 = centerY + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                Y4 = Y1 - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backY4 = centerY - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                tempAngle = 90 - (angle - 90)
                X2 = X1 - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backX3 = centerX - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X3 = X1 + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X4 = centerX + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
            ElseIf (angle < 270 + 0.0000001) Then  'between 180 and 270 degrees
                ' Past 180 the tip drops below the centre (centerY plus the sine term) and lies
                ' left of it, so the edge offsets change sign relative to the first quadrant.
                tempAngle = angle - 180
                Y1 = radius * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                Y1 = centerY + Y1

                tempAngle = 90 - tempAngle
                X1 = radius * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X1 = centerX - X1

                tempAngle = 90 - (angle - 180)
                Y2 = Y1 + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backY3 = centerY + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                Y4 = Y1 - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backY4 = centerY - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)

                tempAngle = angle - 180
                X2 = X1 + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backX3 = centerX + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X3 = X1 - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X4 = centerX - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
            Else
                'between 270 and 360 degrees
                tempAngle = 360 - angle
                ' In the last quadrant the tip is below and to the right of the centre, using
                ' 360−angle as the reduced angle.
                Y1 = radius * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                Y1 = centerY + Y1

                tempAngle = 90 - tempAngle
                X1 = radius * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X1 = centerX + X1

                tempAngle = 90 - (360 - angle)
                Y2 = Y1 - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backY3 = centerY - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                Y4 = Y1 + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backY4 = centerY + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)

                tempAngle = 360 - angle
                X2 = X1 + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                backX3 = centerX + width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X3 = X1 - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
                X4 = centerX - width * Math.Sin(tempAngle * halfCirclecalc / 180) / Math.Sin(90 * halfCirclecalc / 180)
            End If

            'correct the offset
            If X2 < backX3 Then
                ' Both branches of each comparison give the same result, X2 + pointLong·(backX3 −
                ' X2): the edge point slides a pointLong fraction toward the back. The tail point
                ' then moves a further tailLong fraction, and the inner tip moves tailLong from
                ' the tip toward the centre. With the example above, pointLong 0.3 and tailLong
                ' 0.5 give X2=270, tailX1=235 and tipX=250.
                X2 = X2 + pointLong * (backX3 - X2)
                tailX1 = X2 + tailLong * (backX3 - X2)
                tipX = X1 + tailLong * (centerX - X1)
            Else
                X2 = X2 - pointLong * (X2 - backX3)
                tailX1 = X2 - tailLong * (X2 - backX3)
                tipX = X1 - tailLong * (X1 - centerX)
            End If

            ' Same interpolation on Y. In the angle-0 example Y2 equals backY3, so Y2 and tailY1
            ' stay 190, and tipY becomes 200 (on the needle axis).
            If Y2 < backY3 Then
                Y2 = Y2 + pointLong * (backY3 - Y2)
                tailY1 = Y2 + tailLong * (backY3 - Y2)
                tipY = Y1 + tailLong * (centerY - Y1)
            Else
                Y2 = Y2 - pointLong * (Y2 - backY3)
                tailY1 = Y2 - tailLong * (Y2 - backY3)
                tipY = Y1 - tailLong * (Y1 - centerY)
            End If

            ' This moves the opposite edge. In the example X3 becomes 270 and tailX2 becomes 235,
            ' mirroring the first edge.
            If X3 < X4 Then
                X3 = X3 + pointLong * (X4 - X3)
                tailX2 = X3 + tailLong * (X4 - X3)
            Else
                X3 = X3 - pointLong * (X3 - X4)
                tailX2 = X3 - tailLong * (X3 - X4)
            End If

            ' The opposite edge's Y moves the same way. In the example Y4 and tailY2 stay 210.
            If Y4 < backY4 Then
                Y4 = Y4 + pointLong * (backY4 - Y4)
                tailY2 = Y4 + tailLong * (backY4 - Y4)
            Else
                Y4 = Y4 - pointLong * (Y4 - backY4)
                tailY2 = Y4 - tailLong * (Y4 - backY4)
            End If

        End If

        Dim I As Integer
        ' Each needle half is a quadrilateral, so four points (indexes 0..3) are needed.
        ReDim poly(3)

        I = 255


        ' When the current instrument's pointer position equals 2000, nothing at all is drawn.
        If pointerpos(instrumentnumber) <> 2000 Then
            If centerCircle = True Then
                Dim circleX As Integer
                Dim circleY As Integer
                Dim circleRadius As Integer
                Dim ringRadius As Integer
                Dim ringStep As Integer
                Dim ringLeft As Integer
                Dim ringTop As Integer
                Dim ring As Integer
                circleX = centerX
                circleY = centerY
                ' The hub spans a quarter of the needle radius, converted to whole pixels.
                circleRadius = radius * 0.25
                ringStep = 2
                I = 255
                For ring = 0 To 5
                    ' ringStep runs 2, 4 … 12, so the radii are 12/13, 10/13 … 2/13 of the hub
                    ' radius. With a hub radius of 25 that gives 23, 19, 15, 12, 8 and 4. Larger
                    ' circles are drawn first, so each smaller one sits on top.
                    ringRadius = circleRadius * (14 - ringStep) / 13
                    ringStep = ringStep + 2
                    ringLeft = circleX - ringRadius
                    ringTop = circleY - ringRadius
                    ' Each ring is 10 darker per channel than the one before. If a channel would
                    ' reach zero or below, it keeps its last positive value, or 0 if it never was
                    ' positive.
                    If a11 - ring * 10 > 0 Then
                        A1 = a11 - ring * 10
                    End If
                    If b11 - ring * 10 > 0 Then
                        A2 = b11 - ring * 10
                    End If
                    If g11 - ring * 10 > 0 Then
                        A3 = g11 - ring * 10
                    End If
                    ' Argument order is alpha, red, green, blue. The middle byte feeds green and
                    ' the highest byte feeds blue.
                    pBrush1 = New SolidBrush(System.Drawing.Color.FromArgb(I, A1, A2, A3))
                    anyPic.FillEllipse(pBrush1, ringLeft, ringTop, ringRadius * 2, ringRadius * 2)
                    pBrush1.Dispose()
                Next
            Else
                ' Instrument 3 without a hub gets a mostly transparent needle (alpha 50).
                If instrumentnumber = 3 Then
                    I = 50
                End If
                ' Instrument 1 brightens the needle by 10%, unless that would reach 255, in which
                ' case it darkens by 10%. For example, 100 becomes 110, while 240 becomes 216. The
                ' results are stored as integers.
                If instrumentnumber = 1 Then
                    If a11 * 1.1 < 255 Then
                        a11 = a11 * 1.1
                    Else
                        a11 = a11 * 0.9
                    End If
                    If r * 1.1 < 255 Then
                        r = r * 1.1
                    Else
                        r = r * 0.9
                    End If
                End If
            End If

            If pointLong <= 0 Then
            Else
                ' The first half runs from the tip, along one edge, to the tail point and then to
                ' the inner point on the axis. The Double coordinates are converted to integer
                ' pixel points.
                poly(0).X = X1 + ofsetX
                poly(0).Y = Y1 + ofsetY

                poly(1).X = X2 + ofsetX
                poly(1).Y = Y2 + ofsetY

                poly(2).X = tailX1 + ofsetX
                poly(2).Y = tailY1 + ofsetY

                poly(3).X = tipX + ofsetX
                poly(3).Y = tipY + ofsetY
                ' The first half uses the a11/b11/g11 colour at alpha I.
                pBrush1 = New SolidBrush(System.Drawing.Color.FromArgb(I, CByte(a11), CByte(b11), CByte(g11)))
                anyPic.FillPolygon(pBrush1, poly)
                pBrush1.Dispose()


                ' The second half shares the tip and the inner axis point but uses the opposite
                ' edge, so together the halves form a needle split along its axis.
                poly(0).X = X1 + ofsetX
                poly(0).Y = Y1 + ofsetY

                poly(1).X = X3 + ofsetX
                poly(1).Y = Y4 + ofsetY

                poly(2).X = tailX2 + ofsetX
                poly(2).Y = tailY2 + ofsetY

                poly(3).X = tipX + ofsetX
                poly(3).Y = tipY + ofsetY
                ' The second half is filled with the r/G/B values after any star clamping or
                ' instrument-1 adjustment.
                pBrush1 = New SolidBrush(System.Drawing.Color.FromArgb(I, CByte(r), CByte(G), CByte(B)))

                anyPic.FillPolygon(pBrush1, poly)
                pBrush1.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Attached to each station item by fillstationmenu. The item's caption becomes presentstation
    ''' before the data and drawing steps run.
    ''' </summary>
    Private Sub MyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strItem As String
        ' Get the caption of the sender item from the Text property.
        strItem = CType(sender, ToolStripMenuItem).Text
        presentstation = strItem
        ' readdata, trendData and drawpcwm run in this order, each after presentstation already
        ' holds the new name.
        readdata()
        trendData()
        drawpcwm()
    End Sub

    ''' <summary>
    ''' Detaches the click handler and takes all ten fixed station items off the Station menu. The
    ''' item objects themselves are kept, so fillstationmenu can reuse them.
    ''' </summary>
    Private Sub resetmenu()
        RemoveHandler menuitem1.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem2.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem3.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem4.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem5.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem6.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem7.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem8.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem9.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem10.Click, AddressOf MyMenuItem_Click

        StationToolStripMenuItem.DropDownItems.Remove(menuitem1)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem2)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem3)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem4)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem5)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem6)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem7)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem8)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem9)
        StationToolStripMenuItem.DropDownItems.Remove(menuitem10)
    End Sub
    Public Sub fillstationmenu()
        ' The menu is cleared and every handler removed before anything is re-added. Without this,
        ' repeated refills would attach MyMenuItem_Click more than once and a single click would
        ' reload several times.
        StationToolStripMenuItem.DropDownItems.Clear()
        RemoveHandler menuitem1.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem2.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem3.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem4.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem5.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem6.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem7.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem8.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem9.Click, AddressOf MyMenuItem_Click
        RemoveHandler menuitem10.Click, AddressOf MyMenuItem_Click

        Dim stationholder As String
        Dim ret As data.readwrite = New data.readwrite
        ' The stored value is one string with station names separated by "|".
        stationholder = ret.getdata(160000, fullpath)
        Dim stations() As String
        Dim a As Integer
        Dim b As Integer

        stations = Split(stationholder, "|")
        ' gotstations is set even when no station turns out to be usable.
        gotstations = True
        b = UBound(stations)
        a = 0
        If a <= b Then
            ' a advances only after a non-empty entry. An empty entry therefore blocks every later
            ' block, ending the list: "A|B||C" shows only A and B.
            If stations(a) <> vbNullString Then
                menuitem1.Text = stations(a)
                ' Each refill makes the first listed station the current one. If the list is
                ' empty, presentstation is left as it was.
                presentstation = stations(a)
                ' The item name holds the entry's index as text, "0" for the first.
                menuitem1.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem1)
                AddHandler menuitem1.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem2.Text = stations(a)
                menuitem2.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem2)
                AddHandler menuitem2.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem3.Text = stations(a)
                menuitem3.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem3)
                AddHandler menuitem3.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem4.Text = stations(a)
                menuitem4.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem4)
                AddHandler menuitem4.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem5.Text = stations(a)
                menuitem5.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem5)
                AddHandler menuitem5.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem6.Text = stations(a)
                menuitem6.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem6)
                AddHandler menuitem6.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem7.Text = stations(a)
                menuitem7.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem7)
                AddHandler menuitem7.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem8.Text = stations(a)
                menuitem8.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem8)
                AddHandler menuitem8.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem9.Text = stations(a)
                menuitem9.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem9)
                AddHandler menuitem9.Click, AddressOf MyMenuItem_Click
                a = a + 1
            End If
        End If
        ' Only ten fixed items exist, so any stations after the tenth are not shown.
        If a <= b Then
            If stations(a) <> vbNullString Then
                menuitem10.Text = stations(a)
                menuitem10.Name = a
                StationToolStripMenuItem.DropDownItems.Add(menuitem10)
                AddHandler menuitem10.Click, AddressOf MyMenuItem_Click
            End If
        End If

    End Sub
    ''' <summary>
    ''' Writes instruments 4 through 14 (eleven of them), six fields each in a fixed order, then
    ''' autoupdate. That makes 67 fields, each followed by "|". The Do…Loop Until runs the body
    ''' before testing, so index 14 is included. Changing the field order changes what sits at each
    ''' position of the stored record.
    ''' </summary>
    Private Sub writefacedata()
        Dim loader As data.readwrite = New data.readwrite
        Dim data As String = ""
        Dim a As Integer = 4
        Do
            data = data & scaleRangeHi(a) & "|"
            data = data & scaleRangeLo(a) & "|"
            data = data & scaleRange(a) & "|"
            data = data & instrumentref(a) & "|"
            data = data & instrumentnote(a) & "|"
            data = data & selectedrange(a) & "|"

            a = a + 1
        Loop Until a > 14
        ' autoupdate is appended once, after all instrument fields.
        data = data & autoupdate & "|"
        loader.placedata(5000, data, fullpath)
    End Sub
    ''' <summary>
    ''' Loads the stored minimum and maximum per instrument (4..14) for the current station and
    ''' widens them with the 24 trend rows. The file is rewritten only if some bound moved.
    ''' </summary>
    Private Sub getminmaxdata()
        Dim needtosave As Boolean
        Dim myFile As System.IO.StreamReader
        Dim i As Integer
        Dim fileExists As Boolean
        Dim basename As String

        ' presentstation must contain ";"; the base name is the text before the first one. Without
        ' a ";", InStr gives 0 and Mid receives length −1, which it rejects with an exception.
        basename = Mid(presentstation, 1, InStr(presentstation, ";") - 1)

        needtosave = False

        fileExists = File.Exists(stationspath & basename & "minmax.txt")
        If fileExists = True Then
            myFile = New StreamReader(stationspath & basename & "minmax.txt", System.Text.Encoding.Default)

            For i = 4 To 14
                min(i) = Convert.ToDouble(myFile.ReadLine())
                max(i) = Convert.ToDouble(myFile.ReadLine())
            Next

            myFile.Close()

        Else
            ' With no file, min starts at 2000 and max at 0, so trend values between those bounds
            ' replace them on the first pass.
            For i = 4 To 14
                min(i) = 2000
                max(i) = 0
            Next
        End If


        For i = 4 To 14
            For j As Integer = 0 To 23
                ' Val turns a blank or non-numeric entry into 0, so such an entry can pull the
                ' minimum down to 0. For example, values 12, 15 and 9 from a fresh start give min
                ' 9 and max 15.
                If Val(strtrendData(j, i)) < min(i) Then
                    min(i) = Val(strtrendData(j, i))
                    needtosave = True
                End If
                If Val(strtrendData(j, i)) > max(i) Then
                    max(i) = Val(strtrendData(j, i))
                    needtosave = True
                End If
            Next
        Next

        ' The file is overwritten in the same min/max line order and encoding it was read with, so
        ' the next call can load it back.
        If needtosave = True Then
            Dim myWriter As New IO.StreamWriter(stationspath & basename & "minmax.txt", False, System.Text.Encoding.Default)

            For i = 4 To 14

                myWriter.WriteLine(min(i))
                myWriter.WriteLine(max(i))
            Next

            myWriter.Close()
        End If
    End Sub
End Class
