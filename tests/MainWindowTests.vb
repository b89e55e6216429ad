Imports System.IO

Public Class MainWindowTests
    Inherits WindowTest

    Const NewYork As String = "NEW YORK CITY, CENTRAL PARK, NY, United States (KNYC)"
    Const Boston As String = "BOSTON, LOGAN INTERNATIONAL AIRPORT, MA, United States (KBOS)"

    ''' <summary>
    ''' Writes a data file listing two stations and a report for each, then starts the main window,
    ''' which shows New York because it is listed first.
    ''' </summary>
    Private Function StartWithTwoStations() As WindowsApplication1.Form1
        NewDataFile("KNYC;New York|KBOS;Boston")
        WriteStation("KNYC", NewYork, 39, "30.12", 1020)
        WriteStation("KBOS", Boston, 33, "29.95", 1014)
        Return StartMain()
    End Function

    ''' <summary>
    ''' Reads the main window's pointerpos array; the tests rely on its first four entries being
    ''' pressure, temperature, humidity and wind speed, each in the units currently chosen.
    ''' </summary>
    Private Function Readings(ByVal main As WindowsApplication1.Form1) As Single()
        Return CType(Member(main, "pointerpos"), Single())
    End Function

    <Fact>
    Public Sub StartShowsTheFirstStation()
        Dim main As WindowsApplication1.Form1 = StartWithTwoStations()
        Assert.StartsWith(NewYork, Control(Of Label)(main, "Label2").Text)
        Assert.EndsWith("Visibility:  10 mile(s) - Sky conditions:  overcast", Control(Of Label)(main, "Label4").Text)
        ' The Station menu lists each data-file entry exactly as written, code and name together,
        ' in file order.
        Assert.Equal({"KNYC;New York", "KBOS;Boston"}, MenuItem(main.MainMenuStrip, "Station:").DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        ' 30.12 inHg, 39 ºF, 47 % humidity and 12 MPH, all taken from the New York report in the
        ' default units.
        Assert.Equal({30.12F, 39, 47, 12}, Readings(main).Take(4))
        ' The lowest and highest of the 24 hours, 39 to 41 ºF, lead the station's minmax file.
        Assert.Equal({"39", "41"}, File.ReadAllLines(StationsPath & "KNYCminmax.txt").Take(2))
    End Sub

    <Fact>
    Public Sub StationMenuRedrawsTheChosenStation()
        Dim main As WindowsApplication1.Form1 = StartWithTwoStations()
        ' Choosing Boston redraws the labels and readings and writes that station's minmax file as
        ' well.
        Choose(main, "Station:", "KBOS;Boston")
        Assert.StartsWith(Boston, Control(Of Label)(main, "Label2").Text)
        Assert.Equal({29.95F, 33}, Readings(main).Take(2))
        Assert.True(File.Exists(StationsPath & "KBOSminmax.txt"))
    End Sub

    <Fact>
    Public Sub UnitsAreSavedAndShown()
        Dim main As WindowsApplication1.Form1 = StartWithTwoStations()
        Choose(main, "Units", "hectopascals")
        ' The gauge settings are kept under 5000 as one bar-separated list; from gauge 4 on, each
        ' gauge takes six fields with its ON/OFF flag sixth, so gauge 8's flag sits at (8 - 4) * 6
        ' + 5 = 29 and gauge 9's at 35.
        Dim gauges() As String = Store.getdata(5000, DataFile).Split("|"c)
        Assert.Equal("OFF", gauges((8 - 4) * 6 + 5))
        Assert.Equal("ON", gauges((9 - 4) * 6 + 5))
        Assert.Equal("hPa", Member(main, "presUnit"))
        ' Pressure now reads the report's 1020 hPa figure instead of 30.12.
        Assert.Equal(1020, Readings(main)(0))

        Choose(main, "Units", "Auto update ON")
        ' Field 66 of the same list holds the auto-update flag, and turning it on also enables
        ' Timer1.
        Assert.Equal("ON", Store.getdata(5000, DataFile).Split("|"c)(66))
        Assert.True(CType(Member(main, "Timer1"), Timer).Enabled)
    End Sub

    <Fact>
    Public Sub CelsiusAndKphReadTheirOwnFigures()
        Dim main As WindowsApplication1.Form1 = StartWithTwoStations()
        Choose(main, "Units", "ºC")
        Choose(main, "Units", "KPH")
        ' The report's 39.0 F (3.0 C) and 12 MPH.
        Assert.Equal(3, Readings(main)(1))
        ' 12 MPH times about 1.609 gives 19.3 KPH, compared to one decimal place.
        Assert.Equal(19.3F, Readings(main)(3), 1)
        ' Column 14 of the trend rows follows the KPH choice too: the first hour also reads 19.3.
        Dim trend(,) As String = CType(Member(main, "strtrendData"), String(,))
        Assert.Equal(19.3, Val(trend(0, 14)), 1)
    End Sub

    <Fact>
    Public Sub CalmWindShowsNoSpeed()
        NewDataFile("KNYC;New York")
        WriteStation("KNYC", NewYork, 39, "30.12", 1020)
        ' Rewrites the report with its wind given as Calm, which the window reads as a wind speed
        ' of 0.
        File.WriteAllText(StationsPath & "KNYC.txt", Report(NewYork, 39, "30.12", 1020, "Calm"))
        Dim main As WindowsApplication1.Form1 = StartMain()
        Assert.Equal(0, Readings(main)(3))
    End Sub

    <Fact>
    Public Sub TrendIsSortedByHourAndDirectionsTurnToDegrees()
        NewDataFile("KNYC;New York")
        WriteStation("KNYC", NewYork, 39, "30.12", 1020)
        ' The trend file's second line holds the hourly records joined by #; reversing them puts
        ' hour 23 first, and that record's wind is then made calm.
        Dim records() As String = File.ReadAllLines(StationsPath & "KNYCtrend.txt")(1).Split("#"c)
        Array.Reverse(records)
        records(0) = records(0).Replace(":NW 12:", ":Calm:")
        ' Hour 22 first, at a later minute than hour 23 after it: the minutes must not reorder them.
        records = {records(1).Replace("|51:", "|59:"), records(0)}.Concat(records.Skip(2)).ToArray()
        ' Writes back a header line and the reordered records, so the window has to do the sorting
        ' itself.
        File.WriteAllText(StationsPath & "KNYCtrend.txt", "KNYC trend" & vbLf & Join(records, "#") & vbLf)
        Dim main As WindowsApplication1.Form1 = StartMain()
        Dim trend(,) As String = CType(Member(main, "strtrendData"), String(,))
        For h As Integer = 0 To 23
            ' Row h of strtrendData begins with the record prefix and hour h, so the rows come out
            ' in hour order whatever order the file had.
            Assert.StartsWith("KNYC:15:" & h.ToString("00") & "|", trend(h, 0))
        Next
        ' Hour 23 was calm: no speed and no direction, which takes the direction of the hour before.
        Assert.Equal("0", trend(23, 11))
        ' NW in column 10 becomes 315 degrees, both in the first row and in the calm last row.
        Assert.Equal({"315", "315"}, {trend(0, 10), trend(23, 10)})
        ' Humidity from 39 ºF and a 21 ºF dew point.
        Assert.Equal("47", trend(0, 13))

        ' A trailing "#" makes an empty 25th record, which is left out.
        File.WriteAllText(StationsPath & "KNYCtrend.txt", "KNYC trend" & vbLf & Join(records, "#") & "#" & vbLf)
        ' trendData can be called again on the open window to reread the file and rebuild
        ' strtrendData.
        main.trendData()
        trend = CType(Member(main, "strtrendData"), String(,))
        Assert.StartsWith("KNYC:15:23|", trend(23, 0))
        ' Twenty hours, 23 back to 4: the last of them, hour 4, fills the four rows left.
        File.WriteAllText(StationsPath & "KNYCtrend.txt", "KNYC trend" & vbLf & Join(records.Take(20).ToArray(), "#") & vbLf)
        main.trendData()
        trend = CType(Member(main, "strtrendData"), String(,))
        ' Rows 4 to 23 keep their own hours, and Math.Max(h, 4) maps rows 0 to 3 onto hour 4.
        For h As Integer = 0 To 23
            Assert.StartsWith("KNYC:15:" & Math.Max(h, 4).ToString("00") & "|", trend(h, 0))
        Next
    End Sub

    <Fact>
    Public Sub StoredExtremesOnlyWiden()
        NewDataFile("KNYC;New York")
        WriteStation("KNYC", NewYork, 39, "30.12", 1020)
        ' Twenty-two lines make eleven min/max pairs, each set to -5 and 40, so the start may only
        ' move a bound outward.
        Dim stored(21) As String
        For i As Integer = 0 To 10
            stored(2 * i) = "-5"
            stored(2 * i + 1) = "40"
        Next
        File.WriteAllLines(StationsPath & "KNYCminmax.txt", stored)
        StartMain()
        ' Today's 39 to 41 ºF keeps the stored minimum of -5 and raises the maximum from 40 to 41.
        Assert.Equal({"-5", "41"}, File.ReadAllLines(StationsPath & "KNYCminmax.txt").Take(2))
    End Sub

    <Fact>
    Public Sub UpdateDownloadsEveryStationAndRedraws()
        ' Twelve stations, more than the menu shows.
        Dim others() As String = Enumerable.Range(3, 10).Select(Function(i) "K" & i.ToString("000")).ToArray()
        NewDataFile("KNYC;New York|KBOS;Boston|" & Join(others, "|"))
        ' The server answers each station at /decoded/CODE.TXT and /trend/CODE.TREND, with the
        ' code in capitals; every station except New York gets Boston's figures.
        Dim files As New Dictionary(Of String, Byte()) From {
            {"/decoded/KNYC.TXT", Text.Encoding.ASCII.GetBytes(Report(NewYork, 50, "29.80", 1009))},
            {"/trend/KNYC.TREND", Text.Encoding.ASCII.GetBytes(Trend("KNYC", 50, "29.80", 1009))}}
        For Each code As String In {"KBOS"}.Concat(others)
            files.Add("/decoded/" & code & ".TXT", Text.Encoding.ASCII.GetBytes(Report(Boston, 45, "29.70", 1006)))
            files.Add("/trend/" & code & ".TREND", Text.Encoding.ASCII.GetBytes(Trend(code, 45, "29.70", 1006)))
        Next
        Using server As New WebServer(files)
            ' Under 40000 the data file holds the report and trend base addresses, bar-separated,
            ' pointing here at the local server.
            Store.placedata(40000, server.Address & "/decoded|" & server.Address & "/trend", DataFile)
            Dim main As WindowsApplication1.Form1 = StartMain()
            ' With no New York report on disk yet, the window asks for an update instead of
            ' showing readings.
            Assert.Contains("Please select 'Update'", Control(Of Label)(main, "Label4").Text)
            ' Dismissing returns the texts of the message boxes it closed, so an empty result
            ' means every download succeeded.
            Assert.Empty(Dismissing(Sub() Choose(main, "Update")))
            For Each code As String In {"KNYC", "KBOS"}.Concat(others)
                ' Each station is saved as CODE.txt and CODEtrend.txt in the stations folder,
                ' which makes twelve pairs.
                Assert.True(File.Exists(StationsPath & code & ".txt"), code)
                Assert.True(File.Exists(StationsPath & code & "trend.txt"), code)
            Next
            Assert.StartsWith(NewYork, Control(Of Label)(main, "Label2").Text)
            ' After the update, New York is redrawn from the new report at 29.80 inHg and 50 ºF.
            Assert.Equal({29.8F, 50}, Readings(main).Take(2))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateWithNoStationsSaysSo()
        NewDataFile("")
        Dim main As WindowsApplication1.Form1 = StartMain()
        ' An empty station list stops Update with this single notice.
        Assert.Equal({"No station to update"}, Dismissing(Sub() Choose(main, "Update")))
    End Sub

    <Fact>
    Public Sub UpdateFromAnAddressThatIsNotAWebAddressSaysSoEachTime()
        NewDataFile("KNYC;New York")
        ' The base addresses have no http scheme; each run must still produce exactly two notices,
        ' so the first failure leaves no state that silences the second run.
        Store.placedata(40000, "maps.example/decoded|maps.example/trend", DataFile)
        Dim main As WindowsApplication1.Form1 = StartMain()
        For run As Integer = 1 To 2
            Assert.Equal(2, Dismissing(Sub() Choose(main, "Update")).Count)
        Next
    End Sub

    <Fact>
    Public Sub ExpiredTrialRefusesMapsAndSitesAndAsksToRegister()
        NewDataFile("KNYC;New York")
        WriteStation("KNYC", NewYork, 39, "30.12", 1020)
        ' Key 0 holds the first-use date as ddMMyyyy; a date 20 days back makes the start report
        ' the days used and open the registration form.
        Store.placedata(0, Now.AddDays(-20).ToString("ddMMyyyy"), DataFile)
        ' Declared before the call because StartMain runs inside the lambda, so its notice can be
        ' dismissed.
        Dim main As WindowsApplication1.Form1 = Nothing
        Dim notices As List(Of String) = Dismissing(Sub() main = StartMain())
        Assert.Contains("used for 20 days", Assert.Single(notices))
        Assert.True(OpenForm(Of regwm.Form1)().Visible)
        For Each menu As String In {"Maps", "Sites"}
            ' Each of the Maps and Sites menus answers with this notice and opens no viewer.
            Assert.Equal({"This facility is available to registered users"}, Dismissing(Sub() Choose(main, menu)))
        Next
        Assert.Null(OpenForm(Of MpViwer.Form3)())
        Assert.Null(OpenForm(Of SiteViewer.Form4)())
    End Sub
End Class
