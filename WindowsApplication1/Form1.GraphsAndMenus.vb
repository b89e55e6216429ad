' Draws the 24-hour trend graph for the selected instrument onto oGrafico and handles the main
' menu commands. drawgraphs chooses a gauge slot from instrumentnumber and the selectedrange
' flags, then reads that slot's scale range, units and strtrendData column. The unit menu items
' set one flag of a pair to "ON" and the other to "OFF", save and reload the settings with
' writefacedata and getfacedata, then rebuild the display with readdata, trendData and drawpcwm.
' Updating, started from the menu or from Timer1, downloads two files per listed station into
' stationspath and then runs the same rebuild. The shared updating flag keeps a second update from
' starting, and allok decides whether the viewer items open.
Imports System.IO
Imports System.Net
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Draw graphs"
    ''' <summary>
    ''' Draws in this order: the background box, one horizontal line and scale label for each tick,
    ''' a 23-cell coloured strip above the box, the hour labels and vertical hour lines, and then
    ''' the trend line. Every x position is shifted by ofset, and oGrafico must already be set up.
    ''' </summary>
    Private Sub drawgraphs()

        Dim scales As Integer
        Dim gap, leftmargin, verticalmargin As Integer
        Dim yreducer, yrangefile As Single
        Dim xoffset, yoffset, offset2, offset3, gaugeslot, topscale, bottomscale, timegap, timespacing As Integer
        Dim blackline As Pen
        Dim blackbrush As SolidBrush
        Dim labelfont As Font
        Dim hour1 As Single
        Dim hourwidth As Single
        Dim boxheight, widthobox, graphticks As Single
        Dim labelwidth As Integer
        Dim labeltext As String
        Dim winddirectionsboxlabels() As String = {"N", "NW", "W", "SW", "S", "SE", "E", "NE", "N"}
        Dim diffmove As Boolean
        Dim oldypos, newypos As Integer
        Dim column As Integer
        Dim xpos, ypos As Single
        Dim xpos2 As Single
        Dim xpos3 As Integer
        Dim strlocation As String

        boxheight = PictureBox1.Height
        ' Each panel is one fifth of the picture width, less 1/88 of that fifth. For a width of
        ' 880, 880/5 = 176 and 176 - 2 = 174.
        pboxwidth = PictureBox1.Width / 5
        pboxwidth = pboxwidth - pboxwidth / 88

        xoffset = 0
        ' This is the top edge of the plot box. For a width of 860 it is 200.
        yoffset = PictureBox1.Width / 4.3

        ' At this point widthobox is only a font size: a hundredth of the width, rounded, with a
        ' floor of 5. The font is 2 points smaller, so at least 3 points. For a width of 880 it is
        ' 9, giving a 7-point font.
        widthobox = PictureBox1.Width / 100
        widthobox = Math.Round(widthobox, 0)
        If widthobox < 5 Then widthobox = 5.0
        labelfont = New Font("Arial", widthobox - 2, FontStyle.Regular)
        ' Later checks override earlier ones, so if both flags of a pair are ON the second one
        ' wins; with no match gaugeslot stays 0.
        If instrumentnumber = 0 And selectedrange(9) = "ON" Then gaugeslot = 9
        If instrumentnumber = 0 And selectedrange(8) = "ON" Then gaugeslot = 8
        If instrumentnumber = 1 And selectedrange(4) = "ON" Then gaugeslot = 4
        If instrumentnumber = 1 And selectedrange(5) = "ON" Then gaugeslot = 5
        If instrumentnumber = 2 Then gaugeslot = 13
        If instrumentnumber = 3 And selectedrange(11) = "ON" Then gaugeslot = 11
        If instrumentnumber = 3 And selectedrange(14) = "ON" Then gaugeslot = 14
        If instrumentnumber = 4 Then gaugeslot = 10


        ' If no instrument/flag case matched, the range comes from slot 0.
        topscale = scaleRangeHi(gaugeslot)
        bottomscale = scaleRangeLo(gaugeslot)


        timegap = 45
        labelwidth = pboxwidth * 0.7 / (((topscale - bottomscale) / 10) - 1) 'width of temperature label boxes

        ' widthobox is now reused as the plot box width, 80% of the panel. The box height is 88%
        ' of the picture height minus the top offset. For a height of 600 and yoffset 200, that is
        ' 528 - 200 = 328.
        widthobox = pboxwidth * 0.8
        boxheight = boxheight * 0.88 - yoffset

        gap = 0
        ' Scale labels are centred at half this margin, so they sit left of the box.
        leftmargin = pboxwidth / 6.76

        verticalmargin = leftmargin / 2

        timespacing = pboxwidth / 5.6333

        blackbrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(250, 250, 250))
        oGrafico.FillRectangle(blackbrush, xoffset + leftmargin + ofset, yoffset, widthobox, boxheight)

        ypos = yoffset
        diffmove = False

        scales = topscale
        ' Tick intervals are one per 10 scale units, or one per unit when the units are "In". For
        ' a range of 950 to 1050 hPa this gives 100/10 = 10 intervals and 11 lines, and yreducer
        ' is the pixel height of one interval.
        yrangefile = topscale - bottomscale
        If instrumentref(gaugeslot) <> "In" Then
            yrangefile = yrangefile / 10
        End If
        yreducer = boxheight / yrangefile
        blackbrush.Dispose()
        blackbrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(50, 50, 50))
        blackline = New System.Drawing.Pen(System.Drawing.Color.FromArgb(150, 150, 150), 1)
        ' The loop runs from 0 to yrangefile inclusive, drawing the top value first and stepping
        ' down. For wind, graphticks indexes the 9-entry compass array, so that scale must give no
        ' more than 8 intervals.
        For graphticks = 0 To yrangefile

            xpos = xoffset + verticalmargin + ofset
            ypos = yoffset + yreducer * graphticks
            Using drawstring As New StringFormat
                With drawstring
                    .Alignment = StringAlignment.Center
                    .LineAlignment = StringAlignment.Center
                End With
                ' Instruments other than 0 and 4 print the number directly. Instrument 0 in inches
                ' goes through Str, which adds a leading space. Instrument 0 in hPa prints
                ' directly. Every other case prints compass labels.
                If instrumentnumber <> 4 And instrumentnumber <> 0 Then
                    oGrafico.DrawString(scales, labelfont, blackbrush, xpos, ypos, drawstring) 'temperature ie values
                Else : If instrumentnumber = 0 And instrumentref(gaugeslot) = "In" Then 'pressure values higher resolution
                        oGrafico.DrawString(Str(Val(scales)), labelfont, blackbrush, xpos, ypos, drawstring)
                    Else : If instrumentnumber = 0 And instrumentref(gaugeslot) = "hPa" Then 'pressure values higher resolution
                            oGrafico.DrawString(scales, labelfont, blackbrush, xpos, ypos, drawstring)
                        Else 'wind
                            oGrafico.DrawString(winddirectionsboxlabels(graphticks), labelfont, blackbrush, xpos, ypos, drawstring)
                        End If
                    End If
                End If
            End Using
            '
            If instrumentnumber = 0 And instrumentref(gaugeslot) = "In" Then 'pressure values higher resolution
                ' The step of 1 matches the undivided interval count used for inches.
                scales = scales - 1
            Else : scales = scales - 10
            End If
            xpos = xoffset + leftmargin + ofset
            oGrafico.DrawLine(blackline, xpos, ypos, xpos + widthobox, ypos)
            '
        Next
        ' The width is split into 23 gaps, so 24 hourly points span the box exactly.
        hourwidth = (widthobox / 23)
        ypos = yoffset - 3.5 'temperature trend marker
        xpos = xoffset + leftmargin + ofset
        ' Cells 0 to 22 take their colours from the trendred, trendgreen and trendblue arrays.
        ' They are drawn 3 pixels high, just above the box.
        For column = 0 To 22
            xpos2 = xpos + hourwidth
            blackbrush.Dispose()
            blackbrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(trendred(column), trendgreen(column), trendblue(column)))
            oGrafico.FillRectangle(blackbrush, xpos, ypos, hourwidth, 3)
            xpos = xpos2
        Next
        blackbrush.Dispose()
        blackbrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(50, 50, 50))
        xpos = (xoffset + leftmargin + ofset) + widthobox / 2
        ypos = yoffset - (widthobox / 6.76)
        labeltext = "Local Time"
        Using drawstring As New StringFormat
            With drawstring
                .Alignment = StringAlignment.Center
                .LineAlignment = StringAlignment.Center
            End With
            oGrafico.DrawString(labeltext, labelfont, blackbrush, xpos, ypos, drawstring) 'local time
        End Using

        ' The leftmost label is the hour after localhour, and labels wrap past 23. For localhour
        ' 10 the labels run 11, 12, … 23, 0, … 10, so the rightmost label is the current hour.
        hour1 = localhour + 1
        If hour1 > 23 Then hour1 = hour1 - 24
        For offset2 = 0 To 23
            ' Str gives a string with a leading space. The comparisons and the subtraction convert
            ' it to a number and back, and Trim removes the space.
            labeltext = Str(hour1 + offset2)
            If labeltext > 23 Then labeltext = labeltext - 24
            If labeltext < 0 Then labeltext = labeltext + 24
            labeltext = Trim(labeltext)
            xpos = verticalmargin + ofset + hourwidth * offset2 + timespacing / 3 + hourwidth / 2
            ypos = (yoffset * 0.95)
            ' diffmove starts False, so labels appear only at odd offsets. At those hours the
            ' vertical line starts a little above the box (97% of yoffset). The other hours' lines
            ' start at the box top.
            If diffmove = True Then
                Using drawstring2 As New StringFormat
                    With drawstring2
                        .Alignment = StringAlignment.Center
                        .LineAlignment = StringAlignment.Center
                    End With
                    oGrafico.DrawString(labeltext, labelfont, blackbrush, xpos, ypos, drawstring2) '45 degrees
                End Using
                newypos = (yoffset * 0.97)
                diffmove = False
            Else : newypos = yoffset
                diffmove = True
            End If
            ' Offset 0 lands on the box's left edge and offset 23 on its right edge, because 23 ×
            ' hourwidth = widthobox.
            xpos = (xoffset + leftmargin + ofset) + hourwidth * offset2
            '
            oGrafico.DrawLine(blackline, xpos, newypos, xpos, yoffset + boxheight)
        Next
        ' Each pass joins hour offset3-1 to hour offset3. A segment is skipped when either reading
        ' is an empty string.
        For offset3 = 1 To 23

            If strtrendData(offset3 - 1, gaugeslot) <> "" And strtrendData(offset3, gaugeslot) <> "" Then
                xpos3 = xoffset + leftmargin + ofset + hourwidth * (offset3 - 1)
                If instrumentnumber <> 4 And instrumentnumber <> 0 Then
                    ' Height above the box bottom is (value - bottomscale) rounded, divided by 10
                    ' to get intervals, times yreducer. For hPa 950–1050 with boxheight 328,
                    ' yreducer is 32.8. A reading of 1000 gives 50/10 × 32.8 = 164 pixels up.
                    oldypos = yoffset + (boxheight - Math.Round(Val(strtrendData(offset3 - 1, gaugeslot)) - bottomscale) / 10 * yreducer)
                Else : If instrumentnumber = 0 And instrumentref(gaugeslot) = "In" Then 'pressure values higher resolution
                        ' hour1 is reused as scratch here. For inches there is no /10 and no
                        ' rounding, because each interval is one unit.
                        hour1 = Val(strtrendData(offset3 - 1, gaugeslot)) - bottomscale
                        oldypos = yoffset + boxheight - (hour1 * yreducer)
                    Else : If instrumentnumber = 0 And instrumentref(gaugeslot) = "hPa" Then 'pressure values higher resolution 
                            oldypos = yoffset + (boxheight - Math.Round(Val(strtrendData(offset3 - 1, gaugeslot)) - bottomscale) / 10 * yreducer)
                        Else 'wind
                            ' For wind, the stored reading is divided by 4.5 before it is mapped
                            ' like the other scales.
                            oldypos = yoffset + (boxheight - Math.Round(Val(strtrendData(offset3 - 1, gaugeslot) / 4.5) - bottomscale) / 10 * yreducer)
                        End If
                    End If
                End If
                xpos = xoffset + leftmargin + ofset + hourwidth * offset3
                If instrumentnumber <> 4 And instrumentnumber <> 0 Then
                    ypos = yoffset + (boxheight - Math.Round(Val(strtrendData(offset3, gaugeslot)) - bottomscale) / 10 * yreducer)
                Else : If instrumentnumber = 0 And instrumentref(gaugeslot) = "In" Then 'pressure values higher resolution
                        hour1 = Val(strtrendData(offset3, gaugeslot)) - bottomscale
                        ypos = yoffset + (boxheight - (hour1 * yreducer))
                    Else : If instrumentnumber = 0 And instrumentref(gaugeslot) = "hPa" Then 'pressure values higher resolution
                            ypos = yoffset + (boxheight - Math.Round(Val(strtrendData(offset3, gaugeslot)) - bottomscale) / 10 * yreducer)
                        Else 'wind
                            ypos = yoffset + (boxheight - Math.Round(Val(strtrendData(offset3, gaugeslot) / 4.5) - bottomscale) / 10 * yreducer)
                        End If
                    End If
                End If
                blackline.Dispose()
                ' The grid pen is replaced with a darker 2-pixel pen, and the old pen is disposed
                ' first.
                blackline = New System.Drawing.Pen(System.Drawing.Color.FromArgb(50, 50, 50), 2)
                ' For instrument 1, a segment is drawn only when both readings lie strictly inside
                ' the scale range. Other instruments draw every segment even if it leaves the box.
                If instrumentnumber = 1 And Val(strtrendData(offset3 - 1, gaugeslot)) < topscale And Val(strtrendData(offset3 - 1, gaugeslot)) > bottomscale And Val(strtrendData(offset3, gaugeslot)) < topscale And Val(strtrendData(offset3, gaugeslot)) > bottomscale Then
                    oGrafico.DrawLine(blackline, xpos3, oldypos, xpos, ypos)
                End If
                If instrumentnumber <> 1 Then
                    oGrafico.DrawLine(blackline, xpos3, oldypos, xpos, ypos)
                End If
            End If
        Next
        ' Overlays translucent white text in large type, but only for instrument 4 when both allok
        ' and registered are False.
        If allok = False AndAlso (instrumentnumber = 4 And registered = False) Then
            xpos = PictureBox1.Width / 80
            ypos = PictureBox1.Width / 22
            strlocation = "Not Registered"
            oGrafico.DrawString(strlocation, New Font("Verdana", 72, FontStyle.Bold), New SolidBrush(Color.FromArgb(150, 255, 255, 255)), xpos, ypos)
        End If
        ' Each earlier pen or brush was disposed before it was replaced, so only the last ones
        ' remain to release here.
        blackline.Dispose()
        blackbrush.Dispose()
        labelfont.Dispose()
    End Sub
#End Region

#Region "Menu items"
    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem.Click
        ' updating is the re-entry flag: DoEvents during the download lets clicks and ticks run, and
        ' this check stops a second update starting. Every exit path must set it back to False.
        If updating = True Then Exit Sub
        updating = True
        updatestations()
    End Sub

    ''' <summary>
    ''' Reads the station list from data.readwrite. Fewer than 4 characters is treated as no
    ''' stations, and updating is cleared before returning. The first four characters of each entry
    ''' name both files fetched for that station.
    ''' </summary>
    Private Sub updatestations()
        Dim _readwrite As New data.readwrite
        Dim stationinfo As String = _readwrite.getdata(160000, fullpath)
        If Len(stationinfo) < 4 Then
            MessageBox.Show("No station to update", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            updating = False
            Exit Sub
        End If
        pbProgreso.Width = Me.Width / 2.3
        Label4.Visible = False
        ' loaded stays False while the files are being rewritten, and is set True again just
        ' before the reload.
        loaded = False
        Label1.Visible = True
        pbProgreso.Visible = True
        Dim movex As Integer
        Dim movey As Integer
        Dim increasepbar As Double
        ' The bar sits at 90% of the space left beside it, 30 pixels from the top.
        movex = (PictureBox1.Width - pbProgreso.Width) * 0.9
        movey = 30
        pbProgreso.Left = movex
        pbProgreso.Top = movey
        Label1.Top = movey
        Label1.Left = 20
        Label1.Text = "Downloading "
        System.Windows.Forms.Application.DoEvents()
        ' One slot for each '|'-separated entry.
        Dim filesname() As String
        Dim array1() As String
        array1 = Split(stationinfo, "|")
        ' An empty entry, such as one from a trailing '|', yields the file names ".txt" and
        ' ".TXT".
        ReDim filesname(UBound(array1))
        Dim tp As Integer = 0
        Dim contador As Integer
        For contador = 0 To UBound(array1)
            filesname(tp) = array1(contador)
            tp = tp + 1
        Next
        ' Each station adds two steps. With 3 stations, Int(100/6) = 16 per step and 96 in total.
        ' Beyond 50 stations the step becomes 0.
        increasepbar = Int(100.0 / (tp * 2))
        ' The same 1 KB buffer serves both downloads of every station.
        Dim Buffer As Byte() = New Byte(1023) {}
        Dim reader1 As System.IO.Stream
        Dim URI As String
        Dim bytesRead As Long
        Dim request As System.Net.WebRequest
        Dim response As System.Net.WebResponse
        Dim fs1 As System.IO.FileStream
        Dim path As String
        Dim contador1 As Integer
        For contador1 = 0 To tp - 1
            ' Saves the station file as code.txt from URLpresent/code.TXT.
            path = stationspath & Mid(filesname(contador1), 1, 4) & ".txt"
            URI = URLpresent & "/" & Mid(filesname(contador1), 1, 4) & ".TXT"
            ' An address that is not a web address fails here and is reported like a failed download.
            Try
                request = WebRequest.Create(URI)
                response = request.GetResponse()
                reader1 = response.GetResponseStream()
                ' FileMode.Create truncates any existing file, and FileShare.None keeps other
                ' readers out while it is written.
                fs1 = New FileStream(path, FileMode.Create, FileAccess.Write, FileShare.None)
                System.Windows.Forms.Application.DoEvents()
                Do
                    ' Read returns 0 at end of stream. The final zero-length Write then does
                    ' nothing, and the loop ends.
                    bytesRead = reader1.Read(Buffer, 0, 1024)
                    fs1.Write(Buffer, 0, CType(bytesRead, Integer))
                    System.Windows.Forms.Application.DoEvents()
                Loop While bytesRead <> 0
                reader1.Close()
                fs1.Close()
                response.Close()
            Catch ex As Exception
                ' A failed read or write leaves neither the file nor the connection open.
                If fs1 IsNot Nothing Then fs1.Close()
                If response IsNot Nothing Then response.Close()
                ' After the message, the loop carries on: the progress bar still advances and the
                ' next file is tried.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
            pbProgreso.Value = pbProgreso.Value + increasepbar
            System.Windows.Forms.Application.DoEvents()
            Label1.Text = "Downloading " + filesname(contador1)
            ' Saves the trend file as codetrend.txt from URLtrend/code.TREND.
            path = stationspath & Mid(filesname(contador1), 1, 4) & "trend.txt"
            URI = URLtrend & "/" & Mid(filesname(contador1), 1, 4) & ".TREND"
            ' An address that is not a web address fails here and is reported like a failed download.
            Try
                request = WebRequest.Create(URI)
                response = request.GetResponse()
                reader1 = response.GetResponseStream()
                fs1 = New FileStream(path, FileMode.Create, FileAccess.Write, FileShare.None)
                System.Windows.Forms.Application.DoEvents()
                Do
                    bytesRead = reader1.Read(Buffer, 0, 1024)
                    fs1.Write(Buffer, 0, CType(bytesRead, Integer))
                    System.Windows.Forms.Application.DoEvents()
                Loop While bytesRead <> 0
                reader1.Close()
                fs1.Close()
                response.Close()
            Catch ex As Exception
                ' A failed read or write leaves neither the file nor the connection open.
                If fs1 IsNot Nothing Then fs1.Close()
                If response IsNot Nothing Then response.Close()
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            pbProgreso.Value = pbProgreso.Value + increasepbar
            System.Windows.Forms.Application.DoEvents()
            Label1.Text = "Downloading " + filesname(contador1)
        Next
        ' Resets the progress display, then reloads data, trends and the display in that order.
        ' updating is cleared only at the end, so no new update can start during the redraw.
        pbProgreso.Value = 0
        pbProgreso.Visible = False
        Label1.Text = ""
        Label1.Visible = False
        Label4.Visible = True
        loaded = True
        readdata()
        trendData()
        drawpcwm()
        updating = False
    End Sub

    Private Sub SiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SiteToolStripMenuItem.Click
        ' Ignored while updating; otherwise opens only when allok is True.
        If updating = True Then Exit Sub
        If allok = True Then
            Dim _sitesViewer As New SiteViewer.Form4
            _sitesViewer.ViewSites(fullpath, programpath)
        Else : MessageBox.Show("This facility is available to registered users", "Not registered", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub InchesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InchesToolStripMenuItem.Click
        ' Sets the partner item's Checked to the result of comparing its current value with 0.
        ' Then flag 8 is set ON and 9 OFF, so drawgraphs picks slot 8 for instrument 0. The
        ' settings are saved and re-read, and the graph is rebuilt.
        HectopascalsToolStripMenuItem.Checked = HectopascalsToolStripMenuItem.Checked = 0
        selectedrange(8) = "ON"
        selectedrange(9) = "OFF"
        writefacedata()
        getfacedata()
        readdata()
        trendData()
        drawpcwm()
    End Sub

    Private Sub HectopascalsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HectopascalsToolStripMenuItem.Click
        ' Mirror of the inches item: slot 9 ON and 8 OFF, followed by the same save, reload and
        ' redraw.
        InchesToolStripMenuItem.Checked = InchesToolStripMenuItem.Checked = 0
        selectedrange(9) = "ON"
        selectedrange(8) = "OFF"
        writefacedata()
        getfacedata()
        readdata()
        trendData()
        drawpcwm()
    End Sub

    Private Sub ºFToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ºFToolStripMenuItem.Click
        ºCToolStripMenuItem.Checked = ºCToolStripMenuItem.Checked = 0
        selectedrange(4) = "ON"
        selectedrange(5) = "OFF"
        writefacedata()
        getfacedata()
        readdata()
        trendData()
        drawpcwm()
    End Sub

    Private Sub ºCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ºCToolStripMenuItem.Click
        ºFToolStripMenuItem.Checked = ºFToolStripMenuItem.Checked = 0
        selectedrange(5) = "ON"
        selectedrange(4) = "OFF"
        writefacedata()
        getfacedata()
        readdata()
        trendData()
        drawpcwm()
    End Sub

    Private Sub MPHToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MPHToolStripMenuItem.Click
        ' The wind-speed pair uses slots 11 and 14 for instrument 3.
        KPHToolStripMenuItem.Checked = KPHToolStripMenuItem.Checked = 0
        selectedrange(11) = "ON"
        selectedrange(14) = "OFF"
        writefacedata()
        getfacedata()
        readdata()
        trendData()
        drawpcwm()
    End Sub

    Private Sub KPHToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KPHToolStripMenuItem.Click
        MPHToolStripMenuItem.Checked = MPHToolStripMenuItem.Checked = 0
        selectedrange(14) = "ON"
        selectedrange(11) = "OFF"
        writefacedata()
        getfacedata()
        readdata()
        trendData()
        drawpcwm()
    End Sub

    Private Sub MapsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsToolStripMenuItem.Click
        If updating = True Then Exit Sub
        If allok = True Then
            Dim _mapViewer As New MpViwer.Form3
            _mapViewer.ViewMaps(fullpath, mapspath)
        Else
            MessageBox.Show("This facility is available to registered users", "Not registered", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub StationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StationsToolStripMenuItem.Click
        Dim _findstat As New fndstatn.FindStations
        _findstat.Visible = True
    End Sub

    Private Sub UrlsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UrlsToolStripMenuItem.Click
        Dim _urlForm As New Urls.Form5
        _urlForm.launch(path)
    End Sub

    Private Sub FoldersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FoldersToolStripMenuItem.Click
        Dim _foldersForm As New foldrs.Form6
        _foldersForm.showfolders(setuppath, mapspath, stationspath)
    End Sub

    Private Sub MapFinderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapFinderToolStripMenuItem.Click
        Dim oForm As New MapFinder.FindMaps
        Dim stationnumber, stationname As String
        stationnumber = ""
        stationname = ""

        oForm.showform(stationnumber, stationname, path)

    End Sub

    Private Sub AutoUpdateONToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoUpdateONToolStripMenuItem.Click
        ' Saves the auto-update choice alongside the unit flags and starts Timer1's ticks.
        AutoUpdateOffToolStripMenuItem.Checked = AutoUpdateOffToolStripMenuItem.Checked = 0
        autoupdate = "ON"
        Timer1.Enabled = True
        writefacedata()
        getfacedata()
    End Sub

    Private Sub AutoUpdateOffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoUpdateOffToolStripMenuItem.Click
        AutoUpdateONToolStripMenuItem.Checked = AutoUpdateONToolStripMenuItem.Checked = 0
        autoupdate = "OFF"
        ' Stopping the timer ends automatic updates; the saved value is re-read through
        ' getfacedata.
        Timer1.Enabled = False
        writefacedata()
        getfacedata()
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick 'this is for automatic updating
        ' A tick that arrives during an update, including one run through DoEvents, does nothing.
        If updating = True Then Exit Sub
        Timer1.Interval = 1000000 'reset to 1000 seconds
        ' Updates only when presentstation has more than 3 characters. updating is set here and
        ' cleared by updatestations.
        If Len(presentstation) > 3 Then
            updating = True
            updatestations()
        End If
    End Sub


    Private Sub MinMaxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinMaxToolStripMenuItem.Click
        Dim _form9 As New minmx.Form9
        _form9.minmax(stationspath, presentstation)
    End Sub

    Private Sub RegisterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegisterToolStripMenuItem.Click
        Dim _register As New regwm.Form1
        _register.start(fullpath)
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Dim _help As New HelpViewer.Form10
        _help.help(programpath)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim _abt As New abinfo.about
        _abt.start()
    End Sub

#End Region

End Class
