' Turns a station's stored trend text into a 24-row, 15-column string table, and draws the
' instrument display on the form. trendData reads the file named from the first four characters of
' presentstation and sorts the hourly records by hour. It then splits each record into fields,
' parses and range-checks the wind, pressure and temperature pairs, derives direction degrees,
' humidity and a scaled speed, fills gaps, and calls getminmaxdata. drawpcwm sizes the form, label
' and picture box, renders five instruments into an off-screen bitmap through the shared oGrafico
' and instrumentnumber fields, and copies that bitmap to the picture box once at the end.
Imports System.IO
Imports System.Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Public Sub trendData()

        Dim sngLat As Single
        Dim strData1 As String = ""


        Dim lngCount As Integer

        Dim templinestring As String

        Dim tmpstr As String
        Dim sngValue As String


        Dim gotstation As Boolean = False

        ' With no station chosen, gotstation stays False, strData1 stays empty and the method
        ' returns below.
        If presentstation <> vbNullString Then
            gotstation = File.Exists(stationspath & Mid(presentstation, 1, 4) & "trend.txt")
        End If
        strData1 = ""
        If gotstation = True Then
            Dim objreader As New StreamReader(stationspath & Mid(presentstation, 1, 4) & "trend.txt", Encoding.ASCII)
            strData1 = objreader.ReadToEnd()
            objreader.Close()

        End If

        ' Returning here keeps whatever strtrendData held before, because the table is only erased
        ' and rebuilt once the text passes these checks.
        If strData1 = "" Or strData1 = "Click Update to download data for this station" Or Len(strData1) < 10 Then

            Exit Sub

        End If
        Erase strtrendData
        ' Rows 0 to 23 hold one record each; column 0 keeps the raw record, and columns 1 onward
        ' get its ':' fields and the values derived from them.
        ReDim strtrendData(0 To 23, 0 To 14)

        Dim aryData() As String
        lngCount = 0

        Dim ubndaryData As Integer

        Dim lineFeed As Char
        Dim fieldSeparator As String
        Dim recordSeparator As String
        Dim minuteSeparator As String
        Dim pos3 As Integer
        Dim pos2 As Integer
        Dim hr1 As String
        Dim hr2 As String

        Dim tmphr1 As Integer
        Dim tmphr2 As Integer

        ubndaryData = 0

        lineFeed = vbLf

        recordSeparator = "#"
        fieldSeparator = ":"
        minuteSeparator = "|"


        aryData = Split(strData1, lineFeed)

        ubndaryData = UBound(aryData)

        ' Only the piece before the last line feed is used, so text that ends in a line feed gives
        ' its last full line; the text needs at least one line feed for this index to be valid.
        strData1 = aryData(ubndaryData - 1)

        Erase aryData
        templinestring = ""

        lngCount = 0


        ' Each '#' piece is one hourly record and fills one of the 24 rows in column 0. Rows past
        ' the last record repeat it, and pieces past the 24th are left out.
        aryData = Split(strData1, recordSeparator)

        For sngLat = 0 To 23
            strtrendData(sngLat, 0) = aryData(Math.Min(sngLat, UBound(aryData)))
        Next
        Erase aryData

        ' This is an exchange sort: each row is compared with every later row, and the two are
        ' swapped whenever the later one must come first, so after pass sngLat that row holds the
        ' smallest remaining record.
        For sngLat = 0 To 23
            For lngCount = sngLat + 1 To 23

                ' The hour key is the text after the second ':' up to the first '|', so each
                ' record must have two ':' before its first '|'.
                tmphr1 = InStr(1, strtrendData(sngLat, 0), fieldSeparator)
                tmphr1 = InStr(tmphr1 + 1, strtrendData(sngLat, 0), fieldSeparator)
                pos3 = InStr(1, strtrendData(sngLat, 0), minuteSeparator)

                hr1 = Mid(strtrendData(sngLat, 0), tmphr1 + 1, pos3 - (tmphr1 + 1))


                tmphr2 = InStr(1, strtrendData(lngCount, 0), fieldSeparator)
                tmphr2 = InStr(tmphr2 + 1, strtrendData(lngCount, 0), fieldSeparator)
                pos2 = InStr(1, strtrendData(lngCount, 0), minuteSeparator)

                hr2 = Mid(strtrendData(lngCount, 0), tmphr2 + 1, pos2 - (tmphr2 + 1))

                ' Only within this comparison, hour 1 is read as 13 when set against hour 12, so
                ' 12 sorts before 1; for example, hr1 "1" and hr2 "12" become 13 and 12, and the
                ' two records are swapped.
                If (hr1 = 12 And hr2 = 1) Then
                    hr2 = 13
                End If

                If (hr2 = 12 And hr1 = 1) Then
                    hr1 = 13
                End If


                ' The secondary key is the text between the first '|' and the next ':', and orders
                ' records of the same hour only.
                tmphr1 = InStr(1, strtrendData(sngLat, 0), minuteSeparator)
                pos2 = InStr(tmphr1, strtrendData(sngLat, 0), fieldSeparator)
                tmpstr = Mid(strtrendData(sngLat, 0), tmphr1 + 1, pos2 - (tmphr1 + 1))

                tmphr2 = InStr(1, strtrendData(lngCount, 0), minuteSeparator)
                pos3 = InStr(tmphr2, strtrendData(lngCount, 0), fieldSeparator)
                sngValue = Mid(strtrendData(lngCount, 0), tmphr2 + 1, pos3 - (tmphr2 + 1))


                ' Records are swapped when the later row has a lower hour, or the same hour and a
                ' lower secondary key; Val reads a non-numeric key as 0.
                If (Val(hr2) < Val(hr1)) Then


                    templinestring = strtrendData(sngLat, 0)
                    strtrendData(sngLat, 0) = strtrendData(lngCount, 0)
                    strtrendData(lngCount, 0) = templinestring

                ElseIf (Val(hr2) = Val(hr1)) And (Val(sngValue) < Val(tmpstr)) Then

                    templinestring = strtrendData(sngLat, 0)
                    strtrendData(sngLat, 0) = strtrendData(lngCount, 0)
                    strtrendData(lngCount, 0) = templinestring


                End If

            Next
        Next

        ' Each record's ':' fields go to columns 1 onward, field k to column k+1, so a record may
        ' hold at most 14 fields.
        For lngCount = 0 To 23
            templinestring = strtrendData(lngCount, 0)
            aryData = Split(templinestring, fieldSeparator)
            For sngLat = 0 To UBound(aryData)
                strtrendData(lngCount, sngLat + 1) = aryData(sngLat)
            Next
        Next
        Erase aryData

        ' Each column is read before it is overwritten: wind in 7 is parsed before 7 is reused, 8
        ' is copied to 12 before pressure lands in 8 and 9, and so on down to column 4, which is
        ' split in place.
        For sngLat = 0 To 23

            strtrendData(sngLat, 12) = strtrendData(sngLat, 8)


            tmpstr = InStr(1, strtrendData(sngLat, 7), " ")
            ' Wind text is read as "direction speed": the part before the first space goes to
            ' column 10 and the part after it to column 11; calm gives speed 0, and a variable
            ' wind keeps its speed with no direction.
            If (strtrendData(sngLat, 7) = "Calm") Or (strtrendData(sngLat, 7) = "calm") Then

                strtrendData(sngLat, 11) = 0
                strtrendData(sngLat, 10) = ""

            ElseIf ((InStr(strtrendData(sngLat, 7), "Variable") = 1) Or (InStr(strtrendData(sngLat, 7), "variable") = 1)) Then

                strtrendData(sngLat, 11) = Strings.Right(strtrendData(sngLat, 7), Len(strtrendData(sngLat, 7)) - tmpstr)


                strtrendData(sngLat, 10) = ""

            ElseIf tmpstr > 0 Then

                strtrendData(sngLat, 11) = Strings.Right(strtrendData(sngLat, 7), Len(strtrendData(sngLat, 7)) - tmpstr)


                strtrendData(sngLat, 10) = Strings.Left(strtrendData(sngLat, 7), tmpstr - 1)

            Else

                strtrendData(sngLat, 11) = ""
                strtrendData(sngLat, 10) = ""

            End If

            ' A cleared speed is later filled from neighbouring rows by the gap pass at the end.
            If Val(strtrendData(sngLat, 11)) > 100 Then strtrendData(sngLat, 11) = ""


            'pressure

            tmpstr = InStr(1, strtrendData(sngLat, 6), " ")
            ' Pressure text is "first (second)": column 8 gets the part before the space, and
            ' column 9 the part after it with its first and last characters removed; for "30.01
            ' (1016.3)" that gives "30.01" and "1016.3".
            If tmpstr > 0 Then

                strtrendData(sngLat, 9) = Strings.Right(strtrendData(sngLat, 6), Len(strtrendData(sngLat, 6)) - tmpstr)
                strtrendData(sngLat, 9) = Mid(strtrendData(sngLat, 9), 2, Len(strtrendData(sngLat, 9)) - 2)
                strtrendData(sngLat, 8) = Strings.Left(strtrendData(sngLat, 6), tmpstr - 1)

            Else

                strtrendData(sngLat, 9) = ""
                strtrendData(sngLat, 8) = ""

            End If

            ' Column 9 above 1100 first loses 1000 and must then lie in 950 to 1060; column 8
            ' above 59 first loses 30 and must then lie in 28 to 32; Str gives the adjusted
            ' numbers a leading space.
            If Val(strtrendData(sngLat, 9)) > 1100 Then strtrendData(sngLat, 9) = Str(Val(strtrendData(sngLat, 9)) - 1000)
            If Val(strtrendData(sngLat, 9)) > 1060 Or Val(strtrendData(sngLat, 9)) < 950 Then strtrendData(sngLat, 9) = ""

            If Val(strtrendData(sngLat, 8)) > 59 Then strtrendData(sngLat, 8) = Str(Val(strtrendData(sngLat, 8)) - 30)
            If Val(strtrendData(sngLat, 8)) > 32 Or Val(strtrendData(sngLat, 8)) < 28 Then strtrendData(sngLat, 8) = ""


            ' The temperature pairs use the same "first (second)" layout: column 5 splits into 6
            ' and 7, and column 4 into 4 and 5, each half with its own allowed range.
            tmpstr = InStr(1, strtrendData(sngLat, 5), " ")
            If tmpstr > 0 Then
                strtrendData(sngLat, 7) = Strings.Right(strtrendData(sngLat, 5), Len(strtrendData(sngLat, 5)) - tmpstr)
                strtrendData(sngLat, 7) = Mid(strtrendData(sngLat, 7), 2, Len(strtrendData(sngLat, 7)) - 2)
                strtrendData(sngLat, 6) = Strings.Left(strtrendData(sngLat, 5), tmpstr - 1)
            Else
                strtrendData(sngLat, 7) = ""
                strtrendData(sngLat, 6) = ""
            End If
            If Val(strtrendData(sngLat, 7)) < -50 Or Val(strtrendData(sngLat, 7)) > 60 Then strtrendData(sngLat, 7) = ""
            If Val(strtrendData(sngLat, 6)) < -40 Or Val(strtrendData(sngLat, 6)) > 140 Then strtrendData(sngLat, 6) = ""

            tmpstr = InStr(1, strtrendData(sngLat, 4), " ")
            If tmpstr > 0 Then
                strtrendData(sngLat, 5) = Strings.Right(strtrendData(sngLat, 4), Len(strtrendData(sngLat, 4)) - tmpstr)
                strtrendData(sngLat, 5) = Mid(strtrendData(sngLat, 5), 2, Len(strtrendData(sngLat, 5)) - 2)
                strtrendData(sngLat, 4) = Strings.Left(strtrendData(sngLat, 4), tmpstr - 1)
            Else
                strtrendData(sngLat, 5) = ""
                strtrendData(sngLat, 4) = ""
            End If
            If Val(strtrendData(sngLat, 5)) < -50 Or Val(strtrendData(sngLat, 5)) > 60 Then strtrendData(sngLat, 5) = ""
            If Val(strtrendData(sngLat, 4)) < -60 Or Val(strtrendData(sngLat, 4)) > 140 Then strtrendData(sngLat, 4) = ""


        Next

        ' Direction names in column 10 become degrees, 22.5 per step clockwise from N, so "ESE"
        ' gives 112.5; any other text, including the blank left for calm or variable wind, is
        ' cleared.
        pos2 = 10

        For sngLat = 0 To 23
            Select Case strtrendData(sngLat, pos2)
                Case "N"
                    strtrendData(sngLat, pos2) = 0.0
                Case "NNE"
                    strtrendData(sngLat, pos2) = 22.5
                Case "NE"
                    strtrendData(sngLat, pos2) = 22.5 * 2
                Case "ENE"
                    strtrendData(sngLat, pos2) = 22.5 * 3
                Case "E"
                    strtrendData(sngLat, pos2) = 22.5 * 4
                Case "ESE"
                    strtrendData(sngLat, pos2) = 22.5 * 5
                Case "SE"
                    strtrendData(sngLat, pos2) = 22.5 * 6
                Case "SSE"
                    strtrendData(sngLat, pos2) = 22.5 * 7
                Case "S"
                    strtrendData(sngLat, pos2) = 22.5 * 8
                Case "SSW"
                    strtrendData(sngLat, pos2) = 22.5 * 9
                Case "SW"
                    strtrendData(sngLat, pos2) = 22.5 * 10
                Case "WSW"
                    strtrendData(sngLat, pos2) = 22.5 * 11
                Case "W"
                    strtrendData(sngLat, pos2) = 22.5 * 12
                Case "WNW"
                    strtrendData(sngLat, pos2) = 22.5 * 13
                Case "NW"
                    strtrendData(sngLat, pos2) = 22.5 * 14
                Case "NNW"
                    strtrendData(sngLat, pos2) = 22.5 * 15
                Case Else
                    strtrendData(sngLat, pos2) = ""
            End Select
        Next

        'relative humidity from dewpoint
        For lngCount = 0 To 23

            ' Humidity is computed only when columns 5 and 7 are both numeric and column 7 does
            ' not exceed column 5.
            If strtrendData(lngCount, 7) = "" Or strtrendData(lngCount, 5) = "" Then
                strtrendData(lngCount, 13) = ""
            Else
                If IsNumeric(strtrendData(lngCount, 7)) = False Or IsNumeric(strtrendData(lngCount, 5)) = False Then
                    strtrendData(lngCount, 13) = ""
                Else
                    If Val(strtrendData(lngCount, 7)) > Val(strtrendData(lngCount, 5)) Then
                        strtrendData(lngCount, 13) = ""
                    Else
                        ' Columns 6 and 4 are converted with (F - 32) * 5 / 9 and put through the
                        ' exponent formula; for 50 and 68 that is 10 and 20, giving Int(100 *
                        ' e^(0.6983 - 1.3423)) = 52. Here sngLat and tmpstr are reused as number
                        ' holders.
                        sngLat = (((((Val(strtrendData(lngCount, 6))) - 32) * 5 / 9)))
                        tmpstr = (((Val((strtrendData(lngCount, 4))) - 32) * 5 / 9))
                        strtrendData(lngCount, 13) = (Int(100 * Math.Exp((17.2693882 * sngLat / (sngLat + 237.3)) - (17.2693882 * (tmpstr) / ((tmpstr) + 237.3)))))

                    End If
                End If
            End If
        Next

        ' Column 14 is column 11 scaled by 1.854 / 1.151 and capped at 160, so 10 becomes about
        ' 16.11, and a calm "0" gives " 0".
        For sngLat = 0 To 23
            If strtrendData(sngLat, 11) <> "" Then
                strtrendData(sngLat, 14) = Str((Val(strtrendData(sngLat, 11) * 1.854 / 1.151)))
                If Val(strtrendData(sngLat, 14)) > 160 Then
                    strtrendData(sngLat, 14) = "160"
                End If
            End If
        Next


        ' Gaps are filled column by column: blanks after a value take the last value above them,
        ' leading blanks take the first value in the column, and a column with no value at all
        ' stays blank.
        For lngCount = 0 To 14
            templinestring = ""
            For sngLat = 0 To 23
                If strtrendData(sngLat, lngCount) <> "" Then
                    templinestring = strtrendData(sngLat, lngCount)
                    Exit For
                End If
            Next


            For sngLat = 0 To 23
                If strtrendData(sngLat, lngCount) = "" Then
                    strtrendData(sngLat, lngCount) = templinestring
                Else
                    templinestring = strtrendData(sngLat, lngCount)
                End If
            Next

        Next


        ' getminmaxdata runs only after the table has been rebuilt, sorted and gap-filled; it is
        ' not reached when the method returns early.
        getminmaxdata()

    End Sub

    Private Sub drawpcwm()


        Dim bitMapa As System.Drawing.Bitmap
        Dim sBrush As System.Drawing.SolidBrush
        Dim ancho As Integer
        Dim alto As Integer
        Dim redPart As Integer
        Dim greenPart As Integer
        Dim bluePart As Integer

        Dim instrument As Integer

        redPart = 200
        greenPart = 220
        bluePart = 250
        PictureBox1.Image = Nothing

        Me.BackColor = Color.FromArgb(&HFF, redPart, greenPart, bluePart)
        Application.DoEvents()
        ' The form is kept twice as wide as it is tall, and the label height and font size below
        ' are derived from its width.
        Me.Height = (Me.Width / 2)

        Label4.Text = ""
        Label4.Location = New Point(0, 25)
        Label4.Width = (Me.ClientSize.Width)
        Label4.Height = (Me.Width / 25)
        Label4.BackColor = Color.FromArgb(redPart, greenPart, bluePart)


        ' The picture box starts below the menu and below the label strip, whose height is Width /
        ' 25.
        PictureBox1.Top = (menuheight + (Me.Width / 25))
        PictureBox1.Height = (Me.ClientSize.Height - menuheight)
        PictureBox1.Width = (Me.ClientSize.Width)


        Application.DoEvents()
        PictureBox1.BackColor = Color.FromArgb(&HFF, redPart, greenPart, bluePart)
        Dim form1Grafico As Graphics = PictureBox1.CreateGraphics()

        ancho = Int(PictureBox1.Width)
        alto = Int(PictureBox1.Height)

        ' The bitmap is at least 400 by 200 even when the box is smaller; drawing it at (0,0)
        ' clips it to the box.
        If ancho < 400 Then ancho = 400
        If alto < 200 Then alto = 200
        bitMapa = New Bitmap(ancho, alto)
        ' oGrafico is a shared field and holds a usable Graphics only from here until it is
        ' disposed below.
        oGrafico = Graphics.FromImage(bitMapa)

        oGrafico.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        form1Grafico.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias

        ' An alpha of 0 makes this fill fully transparent.
        sBrush = New SolidBrush(Color.FromArgb(0, redPart, greenPart, bluePart))

        oGrafico.FillRectangle(sBrush, 0, 0, PictureBox1.Width, PictureBox1.Height)

        ' The current instrument index reaches drawface and drawgraphs only through the
        ' instrumentnumber field, since they take no arguments.
        For instrument = 0 To 4
            instrumentnumber = instrument

            drawface()
            drawgraphs()

        Next


        Application.DoEvents()

        ' The finished bitmap reaches the screen in one call, after all five passes, so partial
        ' drawing is never shown.
        form1Grafico.DrawImage(bitMapa, New Point(0, 0))
        sBrush.Dispose()
        form1Grafico.Dispose()
        ' After this, oGrafico refers to a disposed Graphics until the next call to this method
        ' creates a new one.
        oGrafico.Dispose()
        bitMapa.Dispose()

        ' Text size is one hundredth of the box width, with a minimum of 3.
        x = (PictureBox1.Width / 100)
        If x < 3 Then x = 3


        Label4.Font = New Font("Arial", x)
        Label4.TextAlign = ContentAlignment.MiddleCenter

        ' strWeather is shown only when stations exist and no update is pending; otherwise a red
        ' instruction appears, and the missing-stations message takes priority.
        If gotstations = True And pleaseupdate = False Then


            Label4.Text = strWeather
        Else
            Label4.ForeColor = Color.Red
            If gotstations = False Then
                Label4.Text = "For PC Weather Machine to work, you must select 'Stations Finder' from the 'Setup' menu and include the stations to be monitored"
            ElseIf pleaseupdate = True Then
                Label4.Text = "Please select 'Update' for PC Weather Machine to download the selected station data"

            End If
        End If
        Label2.Font = New Font("Arial", x)
        Label2.Text = strStation

        Application.DoEvents()

    End Sub


End Class
