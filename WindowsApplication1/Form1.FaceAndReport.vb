' Loads the gauge face settings and turns a downloaded station weather report into gauge positions
' and display text. getfacedata splits a pipe-separated settings record into per-slot scale
' ranges, units and ON/OFF selections for slots 4 to 14, then syncs the unit menus and the
' auto-update timer. readdata reads the station's text file, takes the station name from the first
' line and the observation time from the second, and finds each other reading by searching for its
' label and taking the text up to the next line feed. Which part of a reading it uses depends on
' the units and selections that getfacedata stores. A reading that is never found keeps 2000, and
' readdata passes its results on through pointerpos, dewpoint, gustpoint, strStation and
' strWeather.
Imports System.IO
Imports data
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills slots 4 to 14 from the settings record, six fields per slot in the order high, low,
    ''' range, unit, note, selection. That makes 66 fields, with the auto-update flag at index 66,
    ''' so the record must split into at least 67 pieces or indexing throws.
    ''' </summary>
    Private Sub getfacedata()
        Dim myreader As New readwrite
        Dim value As String = myreader.getdata(5000, fullpath)
        Dim delims As String = "|"
        Dim datastrings() As String = Split(value, delims)
        Dim i, p As Integer
        i = 0
        For p = 4 To 14
            scaleRangeHi(p) = Val(datastrings(i))
            i += 1
            scaleRangeLo(p) = Val(datastrings(i))
            i += 1
            scaleRange(p) = Val(datastrings(i))
            i += 1
            instrumentref(p) = datastrings(i)
            i += 1
            instrumentnote(p) = datastrings(i)
            i += 1
            selectedrange(p) = datastrings(i)
            i += 1
            ' The scale span is high minus low, divided by 10 for every unit except inches.
            ' Example: high 120 and low -40 give 160, then 16, while an inch scale from 31 to 28
            ' stays at 3.
            scaleNumbers(p) = scaleRangeHi(p) - scaleRangeLo(p)
            If instrumentref(p) <> "In" Then
                scaleNumbers(p) = scaleNumbers(p) / 10
            End If
        Next
        ' After the loop i is 66, the field that follows the last slot. An empty flag is read as
        ' OFF.
        autoupdate = datastrings(i)
        If autoupdate = "" Then
            autoupdate = "OFF"
        End If

        ' Each unit pair behaves like a radio pair: the first item is checked only when its slot
        ' holds that unit and is selected ON, and every other case checks the alternative.
        If instrumentref(8) = "In" And selectedrange(8) = "ON" Then
            Me.InchesToolStripMenuItem.Checked = True
            Me.HectopascalsToolStripMenuItem.Checked = False
        Else
            Me.InchesToolStripMenuItem.Checked = False
            Me.HectopascalsToolStripMenuItem.Checked = True
        End If
        If instrumentref(4) = "ºF" And selectedrange(4) = "ON" Then
            Me.ºFToolStripMenuItem.Checked = True
            Me.ºCToolStripMenuItem.Checked = False
        Else
            Me.ºFToolStripMenuItem.Checked = False
            Me.ºCToolStripMenuItem.Checked = True
        End If
        If instrumentref(11) = "MPH" And selectedrange(11) = "ON" Then
            Me.MPHToolStripMenuItem.Checked = True
            Me.KPHToolStripMenuItem.Checked = False
        Else
            Me.MPHToolStripMenuItem.Checked = False
            Me.KPHToolStripMenuItem.Checked = True
        End If
        ' Only the exact values "ON" and "OFF" touch the menus and Timer1. Any other text leaves
        ' both as they were.
        If autoupdate = "ON" Then
            Me.AutoUpdateONToolStripMenuItem.Checked = True
            AutoUpdateOffToolStripMenuItem.Checked = False
            Me.Timer1.Enabled = True
        End If
        If autoupdate = "OFF" Then
            Me.AutoUpdateONToolStripMenuItem.Checked = False
            AutoUpdateOffToolStripMenuItem.Checked = True
            Me.Timer1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Each reading starts at 2000, which the rest of the method treats as no value. A reading is
    ''' found by its label and is cut off at the next line feed.
    ''' </summary>
    Private Sub readdata()
        Dim checkstr As String = ""
        Dim myDateTime As DateTime
        Dim myTimeZone As TimeZone
        Dim myTimeSpan As TimeSpan
        Dim offset As Integer
        Dim startposn As Integer
        Dim endposn As Integer

        Dim datasubstring As String
        Dim daystr, monthstr, yearstr As String
        Dim timeintmins As Long
        Dim unit As Single
        Dim datestr As String

        Dim airPressure As Single
        Dim relHumidity As Single = 2000
        Dim airTemperature As Single = 2000
        Dim dewPointTemperature As Single = 2000
        Dim checker As String
        Dim gust As Single
        Dim fileexists As Boolean
        Dim datecode, datetimecode As System.DateTime
        Dim hourint, minint As Integer
        Dim checktime As Date
        Dim cyclehour As System.DateTime
        Dim linetext As String
        Dim lineend, scanpos As Integer
        Dim myChar As Char
        Dim shorttime As Object
        Dim weatherstring As String
        Dim cyclehour1 As String
        Dim windDirection, windSpeed As Single
        Dim timezonestr, localtimestr As String
        Dim stationname As String
        Dim pressure_int As Integer
        Dim airtemp_int As Integer
        Dim dewpoint_int As Integer
        Dim windspeed_int As Integer
        Dim windgust_int As Integer
        Dim rel_humidity_int As Integer
        Dim visability_int As Integer

        windSpeed = 2000
        windDirection = 2000
        airPressure = 2000
        gust = 2000
        fileexists = False

        ' The station file is named by the first four characters of presentstation plus ".txt". If
        ' that file is missing, pleaseupdate is raised and nothing is parsed. With no station set,
        ' fileexists stays False, checkstr stays empty, and the empty-report check below ends the
        ' call.
        If presentstation <> Nothing Then
            fileexists = (File.Exists(stationspath + Mid(presentstation, 1, 4) + ".txt"))
            If fileexists = False Then
                pleaseupdate = True
                Exit Sub
            Else
                pleaseupdate = False
            End If
        End If

        If fileexists = False Then

        Else
            ' ASCII decoding turns any byte above 127 into "?", so the labels searched for below
            ' must be plain ASCII.
            Dim stationreader As StreamReader = New StreamReader(stationspath + Mid(presentstation, 1, 4) + ".txt", System.Text.Encoding.ASCII)
            checkstr = stationreader.ReadToEnd
            stationreader.Close()
        End If

        stationname = ""
        myTimeZone = System.TimeZone.CurrentTimeZone ' Get the local time zone.
        myDateTime = System.DateTime.Now ' Get the current local time.
        datestr = "dd/mm/yyyy "
        myTimeSpan = myTimeZone.GetUtcOffset(myDateTime)
        ' Only the whole-hour part of the UTC offset is kept, so a +5:30 zone shifts the
        ' observation time by 5 hours.
        offset = myTimeSpan.Hours
        weatherstring = ""
        timezonestr = ""
        Try

            ' An empty report, the placeholder prompt, or text shorter than 10 characters counts
            ' as having no data for this station.
            If checkstr = "" Or checkstr = "Click Update to download data for this station" Or Len(checkstr) < 10 Then
                airTemperature = -1111
                relHumidity = -2
                windSpeed = -2
                airPressure = 0
                Exit Sub
            End If
            pressure_int = -100
            airtemp_int = -100
            dewpoint_int = -100
            windspeed_int = -100
            windgust_int = -100
            rel_humidity_int = -100
            visability_int = -100

            ' The station name is the text before the first line feed. If there is no line feed,
            ' or the first line is empty, the method returns with nothing parsed.
            startposn = 1
            myChar = vbLf
            checker = ""
            endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
            lineend = endposn
            endposn = endposn - startposn
            If endposn < 1 Then
                Exit Sub
            End If
            checker = checker + Mid(checkstr, startposn, endposn)
            stationname = checker
            checker = "Date:"
            ' Parsing continues after the first line feed, so the second line is always taken as
            ' the date line.
            startposn = lineend + 1
            endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
            lineend = endposn
            endposn = endposn - startposn
            datasubstring = Mid(checkstr, startposn, endposn)
            datestr = datasubstring
            timeintmins = 0

            ' Fields sit at fixed offsets after the first "/" of the date line, which must read "
            ' yyyy?MM?dd HHmm" from there. The year is at +2, month at +7, day at +10, hour at +13
            ' and minutes at +15.
            yearstr = Mid(datestr, (InStr(1, datestr, "/", CompareMethod.Binary) + 2), 4)
            monthstr = Mid(datestr, (InStr(1, datestr, "/", CompareMethod.Binary) + 7), 2)
            daystr = Mid(datestr, (InStr(1, datestr, "/", CompareMethod.Binary) + 10), 2)
            hourint = CInt(Mid(datestr, (InStr(1, datestr, "/", CompareMethod.Binary) + 13), 2))
            minint = CInt(Mid(datestr, (InStr(1, datestr, "/", CompareMethod.Binary) + 15), 2))
            ' ParseExact with the invariant culture builds the date alone. That date is then
            ' printed in the current culture and parsed again with the hour and minute appended.
            datecode = DateTime.ParseExact(CStr(daystr & "/" & CStr(monthstr) & "/" & yearstr), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
            datetimecode = DateTime.Parse(CStr(datecode) & " " & CStr(hourint) & ":" & CStr(minint))
            checktime = DateTime.Parse(CStr(hourint) & ":" & CStr(minint))
            ' Adding the offset turns the UTC observation time into local time. localhour keeps
            ' its hour for use elsewhere on the form.
            cyclehour = datetimecode.AddHours(offset)
            localhour = cyclehour.Hour
            localtimestr = CStr(cyclehour)
            shorttime = FormatDateTime(cyclehour, DateFormat.ShortTime)
            hourint = Val(shorttime)
            ' CStr of a Date at exactly midnight prints only the date. Val of the short-time text
            ' keeps just the hour digits, and when they read 0 with no minutes, "00:00" is appended.
            If hourint = 0 And cyclehour.Minute = 0 Then
                localtimestr = CStr(cyclehour) & " 00:00"
            End If

            ' With "n", DateDiff counts minutes, so timeintmins is negative for
            ' a past observation. A report 2 hours old gives -120 and turns the label red.
            timeintmins = DateDiff("n", Now, cyclehour, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
            datestr = daystr & "-" & monthstr & "-" & yearstr

            ' The cutoff is 100 minutes, so a 90-minute-old report gives -90 and stays black.
            If timeintmins < -100 Then
                Label4.ForeColor = Color.Red
                Label4.BackColor = Color.White
            Else
                Label4.ForeColor = Color.Black
                Label4.BackColor = Color.White
            End If
            ' This time text becomes the start of strWeather at the end.
            timezonestr = "UTC: " & CStr(datetimecode) & "; Local: " & localtimestr

            ' First pass over the Wind line: the direction is the number in up to three characters
            ' after "(". A line containing "Variable" keeps unit at 2000, so the direction pointer
            ' is not moved.
            checker = "Wind:"
            Dim startlen As Integer = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            unit = 2000
            If startposn = 0 Then
                datasubstring = ""
            Else
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn

                datasubstring = Mid(checkstr, startposn, endposn)
                startposn = InStr(1, datasubstring, "(", vbBinaryCompare)
            End If
            If InStr(1, datasubstring, "Variable", CompareMethod.Binary) <> 0 Then
                windspeed_int = 2000
            Else
                If startposn > 0 And (datasubstring <> "") Then
                    endposn = InStr(1, datasubstring, ")", CompareMethod.Binary)
                    unit = Val(Mid(datasubstring, startposn + 1, 3))
                    windspeed_int = CInt(Str(unit))
                Else
                    datasubstring = 2000
                    unit = 2000
                    windspeed_int = 2000
                End If
            End If
            windDirection = unit

            ' Second pass over the same line finds the speed by locating "MPH".
            checker = "Wind:"
            startlen = Len(checker)

            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn = 0 Then
                datasubstring = ""
                unit = 2000
            Else
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn

                datasubstring = Mid(checkstr, startposn, endposn)
                startposn = InStr(1, datasubstring, "MPH", vbBinaryCompare)

            End If
            ' When "MPH" is absent, a line that says "Calm" gives a speed of 0.
            If startposn = 0 Then
                If InStr(1, datasubstring, "Calm", vbBinaryCompare) > 0 Then
                    unit = 0
                End If
                datasubstring = "Calm"
            Else
                ' The scan walks backwards from two to five characters before "MPH" and ends on
                ' the farthest space. Example: in "at 12 MPH", with M at position m, the space at
                ' m-4 is kept, and Val of " 12 M" gives 12.
                For scanpos = startposn - 2 To startposn - 5 Step -1
                    If Mid(datasubstring, scanpos, 1) = " " Then
                        endposn = scanpos
                    End If
                Next
                startposn = endposn
                unit = Val(Mid(datasubstring, startposn, 5))

            End If

            ' The gust is the number in the four characters after the 10-character label. Example:
            ' "gusting to 25" reads " 25 " from position 11 and gives 25.
            checker = "gusting to"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn = 0 Then
                gust = 2000
                linetext = ""
            Else
                linetext = Mid(checkstr, startposn, endposn)
                startposn = startlen
            End If
            If startposn > 0 And linetext <> "" Then
                gust = Val(Mid(linetext, startposn + 1, 4))
            Else
                gust = 2000
                linetext = ""
            End If

            ' "Calm" anywhere in the report forces the speed to 0, even if a number was read
            ' above.
            checker = "Calm"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn <> 0 Then
                unit = 0
            End If
            windUnit = ""
            If selectedrange(14) = "ON" Then
                windUnit = instrumentref(14)
            End If
            ' Conversion happens only when slot 14 is selected ON with unit KPH. The factor
            ' 1.854/1.151 is about 1.611, so 10 becomes about 16.1, and the 2000 marker is never
            ' scaled.
            If windUnit = "KPH" Then
                If unit <> 2000 Then
                    unit = 1.854 * unit / 1.151
                End If
                If gust <> 2000 Then
                    gust = gust * 1.854 / 1.151
                End If
            End If

            windgust_int = 2000
            windSpeed = unit
            If windSpeed <> 2000 Then
                windgust_int = CInt(Str((Int(unit * 10) / 10)))
            End If
            If datasubstring = "" Then
                windgust_int = 2000
            End If

            ' The visibility text is appended to the weather summary with a trailing ":0" removed.
            checker = "Visibility:"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn > 0 Then
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn
                linetext = Mid(checkstr, startposn, endposn)
                If Microsoft.VisualBasic.Right(linetext, 2) = ":0" Then
                    linetext = Microsoft.VisualBasic.Left(linetext, Len(linetext) - 2)
                End If
                weatherstring = weatherstring & " - " & checker & " " & linetext
            Else
                linetext = ""
            End If

            ' The sky-conditions line is appended to the summary unchanged.
            checker = "Sky conditions:"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn > 0 Then
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn
                If linetext <> "" Then
                    linetext = linetext & "  - "
                End If
                weatherstring = weatherstring & " - " & checker & " " & Mid(checkstr, startposn, endposn)
            End If


            checker = "Weather:"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            ' The Weather block is used only when its label sits beyond the first 100 characters.
            ' It is copied, label included, up to the "Temperature:" label.
            If startposn > 100 Then
                endposn = InStr(startposn, checkstr, "Temperature:", vbBinaryCompare)
                endposn = endposn - startposn
                weatherstring = weatherstring & " - " & Mid(checkstr, startposn, endposn)
            End If

            checker = "Temperature:"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            ' Slot 5 is checked after slot 4, so it wins when both are ON. If neither is ON,
            ' tempUnit keeps its earlier value.
            If selectedrange(4) = "ON" Then
                tempUnit = instrumentref(4)
            End If
            If selectedrange(5) = "ON" Then
                tempUnit = instrumentref(5)
            End If
            If startposn = 0 Then
                datasubstring = ""
                unit = 2000
            Else
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn
                datasubstring = Mid(checkstr, startposn, endposn)
                startposn = 1
                ' For ºC the value is read just after "(", and for any other unit from the start
                ' of the field. Val stops at the first character that is not part of a number, so
                ' a trailing unit letter is ignored.
                If tempUnit = "ºC" Then
                    startposn = InStr(1, datasubstring, "(", vbBinaryCompare) + 1
                End If
            End If
            If datasubstring <> "" Then
                unit = Val(Mid(datasubstring, startposn, 5))
                pressure_int = CInt(Str(unit))
            End If
            airTemperature = unit

            ' The dew point uses the same position rule as the temperature, so it follows
            ' tempUnit.
            checker = "Dew Point:"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn = 0 Then
                datasubstring = ""
                unit = 2000
            Else
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn
                datasubstring = Mid(checkstr, startposn, endposn)
                startposn = 1
                If tempUnit = "ºC" Then
                    startposn = InStr(1, datasubstring, "(", vbBinaryCompare) + 1
                End If
            End If
            If datasubstring <> "" Then
                unit = Val(Mid(datasubstring, startposn, 5))
                airtemp_int = CInt(Str(unit))
            End If
            dewPointTemperature = unit

            checker = "Relative Humidity:"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn = 0 Then
                datasubstring = ""
                unit = 2000
            Else
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn
                datasubstring = Mid(checkstr, startposn, endposn)
                ' Val reads the leading number, so a field such as " 45%" gives 45.
                unit = Val(datasubstring)
            End If
            If unit <> 2000 Then
                unit = Val(datasubstring)
                rel_humidity_int = CInt(Str(unit))
            End If
            relHumidity = unit

            checker = "Pressure (altimeter):"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            ' Slot 9 is checked after slot 8, so it wins when both are ON.
            If selectedrange(8) = "ON" Then
                presUnit = instrumentref(8)
            End If
            If selectedrange(9) = "ON" Then
                presUnit = instrumentref(9)
            End If

            If startposn = 0 Then
                datasubstring = ""
                unit = 2000
            Else
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn
                datasubstring = Mid(checkstr, startposn, endposn)
                ' For hPa the value after "(" is used. Example: 1013 is kept, 2013 becomes 1013,
                ' 1100 becomes 0, and a negative value becomes 2000.
                If presUnit = "hPa" Then
                    startposn = InStr(1, datasubstring, "(", vbBinaryCompare) + 1
                    If datasubstring <> "" Then
                        unit = Val(Mid(datasubstring, startposn, 5))
                    End If
                    If unit > 1500 Then
                        unit = unit - 1000
                    End If
                    If unit > 1070 Then
                        unit = 0
                    End If
                    If unit < 0 Then
                        unit = 2000
                    End If
                Else
                    ' For inches, six characters are read from the start of the field. Example:
                    ' 29.92 is kept, 59.92 becomes 29.92, 40 becomes 2000 because it is over 32,
                    ' and a negative value becomes 2000.
                    startposn = 1
                    If datasubstring <> "" Then
                        unit = Val(Mid(datasubstring, startposn, 6))
                    End If
                    If unit > 50 Then
                        unit = unit - 30
                    End If
                    If unit > 32 Then
                        unit = 2000
                    End If
                    If unit < 0 Then
                        unit = 2000
                    End If
                End If
            End If
            If datasubstring <> "" Then
                visability_int = CInt(Str(unit))
            End If
            airPressure = unit

            checker = "ob:"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn > 0 Then
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                endposn = endposn - startposn
                datasubstring = Mid(checkstr, startposn, endposn)
            End If

            checker = "cycle:"
            startlen = Len(checker)
            startposn = InStr(1, checkstr, checker, vbBinaryCompare)
            If startposn > 0 Then
                startposn = startposn + startlen
                endposn = InStr(startposn, checkstr, myChar, CompareMethod.Binary)
                ' InStr returns 0 when no line feed follows the cycle field, so the length is then
                ' measured to the end of the text instead.
                If endposn > startposn Then
                    endposn = endposn - startposn
                Else
                    endposn = Len(checkstr) - startposn
                End If
                datasubstring = Mid(checkstr, startposn, endposn)
                cyclehour1 = Val(datasubstring)

            End If

        Catch
            ' Any exception raised while parsing lands here. After showing the message, execution
            ' still reaches the assignments below with whatever values had been set, and every
            ' reading not yet parsed is still 2000.
            Label4.Text = "There is an error in the downloaded station data. Please select 'Update' to download the data again. Should the error persist, try again later (Data is renewed at least once every hour)."
        End Try


        ' Pointer slots are pressure 0, temperature 1, humidity 2, wind speed 3 and wind direction
        ' 4. gustpoint is 2000 when no gust was found.
        pointerpos(1) = airTemperature
        dewpoint = dewPointTemperature
        gustpoint = CInt(gust)
        pointerpos(2) = relHumidity
        pointerpos(0) = airPressure
        pointerpos(4) = windDirection
        ' The direction maps to a dial of 80 units per full turn, with 0 at 40. Example: 180 gives
        ' 80, and 270 gives 100, which wraps to 20. The 2000 marker is left as it is.
        If pointerpos(4) < 2000 Then
            pointerpos(4) = pointerpos(4) / 4.5 + 40
            If pointerpos(4) > 80 Then
                pointerpos(4) = pointerpos(4) - 80
            End If
        End If
        pointerpos(3) = windSpeed
        strStation = stationname
        ' The station line text is the UTC and local time, followed by the visibility, sky and
        ' weather pieces.
        strWeather = timezonestr & weatherstring

    End Sub

End Class
