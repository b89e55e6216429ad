Imports System.IO

''' <summary>
''' The windows of the Setup menu, opened from the main window.
''' </summary>
Public Class SetupTests
    Inherits WindowTest

    ''' <summary>
    ''' New York's name in the data file differs from the name in its report, so a form showing the
    ''' data-file name can be told apart.
    ''' </summary>
    Private Function StartWithNewYork() As WindowsApplication1.Form1
        NewDataFile("KNYC;NEW YORK CITY, CENTRAL PARK, NY, United States")
        WriteStation("KNYC", "NEW YORK CITY (KNYC)", 39, "30.12", 1020)
        Return StartMain()
    End Function

    <Fact>
    Public Sub UrlsSavesWhatANewFormLoadsBack()
        Dim main As WindowsApplication1.Form1 = StartWithNewYork()
        Choose(main, "Setup", "Urls")
        Dim urls As Urls.Form5 = OpenForm(Of Urls.Form5)()
        ' TextBox1 and 2 take the first map's address and name, 17 and 18 the first site's, and 27
        ' and 28 the report and trend base addresses.
        Dim entries As New Dictionary(Of String, String) From {
            {"TextBox1", "http://maps.example/a.png"}, {"TextBox2", "Map A"},
            {"TextBox17", "http://sites.example/"}, {"TextBox18", "Site A"},
            {"TextBox27", "http://127.0.0.1:8000/decoded"}, {"TextBox28", "http://127.0.0.1:8000/trend"}}
        For Each entry In entries
            Control(Of TextBox)(urls, entry.Key).Text = entry.Value
        Next
        Control(Of Button)(urls, "Button1").PerformClick()
        ' Button1 saves each list under its own key: maps under 20000 and sites under 80000 as
        ' address;name| entries, and the two base addresses under 40000 as decoded|trend|.
        Assert.Equal("http://maps.example/a.png;Map A|", Store.getdata(20000, DataFile))
        Assert.Equal("http://sites.example/;Site A|", Store.getdata(80000, DataFile))
        Assert.Equal("http://127.0.0.1:8000/decoded|http://127.0.0.1:8000/trend|", Store.getdata(40000, DataFile))

        ' A freshly opened form must read every saved value back into the same box.
        Choose(main, "Setup", "Urls")
        urls = OpenForm(Of Urls.Form5)()
        For Each entry In entries
            Assert.Equal(entry.Value, Control(Of TextBox)(urls, entry.Key).Text)
        Next

        ' The trend address alone loads back into its own box, and with both cleared the form loads.
        For Each cleared As String In {"TextBox27", "TextBox28"}
            ' The first pass clears only the report address and the trend address still loads
            ' back; the second pass clears the trend address too, so both boxes come back empty.
            Control(Of TextBox)(urls, cleared).Text = ""
            Control(Of Button)(urls, "Button1").PerformClick()
            Choose(main, "Setup", "Urls")
            urls = OpenForm(Of Urls.Form5)()
            Assert.Equal("", Control(Of TextBox)(urls, "TextBox27").Text)
            Assert.Equal(If(cleared = "TextBox27", entries("TextBox28"), ""), Control(Of TextBox)(urls, "TextBox28").Text)
        Next
    End Sub

    <Fact>
    Public Sub FoldersSavesWhatANewFormLoadsBack()
        Dim main As WindowsApplication1.Form1 = StartWithNewYork()
        Choose(main, "Setup", "Folders")
        Dim folders As foldrs.Form6 = OpenForm(Of foldrs.Form6)()
        ' TextBox3 starts out holding the stations folder the tests use.
        Assert.Equal(StationsPath, Control(Of TextBox)(folders, "TextBox3").Text)
        Control(Of TextBox)(folders, "TextBox1").Text = "/tmp/weather maps/"
        ' After Button2 and then Button1, key 10000 holds the maps folder and the stations folder
        ' joined by a bar, with the space in the path kept.
        Control(Of Button)(folders, "Button2").PerformClick()
        Control(Of Button)(folders, "Button1").PerformClick()
        Assert.Equal("/tmp/weather maps/|" & StationsPath, Store.getdata(10000, DataFile))

        Choose(main, "Setup", "Folders")
        Assert.Equal("/tmp/weather maps/", Control(Of TextBox)(OpenForm(Of foldrs.Form6)(), "TextBox1").Text)
    End Sub

    ''' <summary>
    ''' Types a search into the Stations Finder, picks the first match in ListBox1 and adds it with
    ''' Button1 to the chosen stations in ListBox2.
    ''' </summary>
    Private Sub Add(ByVal finder As fndstatn.FindStations, ByVal search As String)
        Control(Of TextBox)(finder, "TextBox1").Text = search
        Control(Of ListBox)(finder, "ListBox1").SelectedIndex = 0
        Control(Of Button)(finder, "Button1").PerformClick()
    End Sub

    <Fact>
    Public Sub StationsFinderSavesTheStationsTheMainWindowLists()
        NewDataFile("")
        Dim main As WindowsApplication1.Form1 = StartMain()
        Choose(main, "Setup", "Stations Finder")
        Dim finder As fndstatn.FindStations = OpenForm(Of fndstatn.FindStations)()
        Add(finder, "logan")
        Add(finder, "New York")
        ' Button3 saves the chosen stations under 160000 as code;name entries joined by bars with
        ' no trailing bar, in the order they were added, and refills the main window's Station
        ' menu at once.
        Control(Of Button)(finder, "Button3").PerformClick()
        Dim saved As String = "KBOS;BOSTON, LOGAN INTERNATIONAL AIRPORT, MA, United States|KNYC;NEW YORK CITY, CENTRAL PARK, NY, United States"
        Assert.Equal(saved, Store.getdata(160000, DataFile))
        Assert.Equal(saved.Split("|"c), MenuItem(main.MainMenuStrip, "Station:").DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))

        main.Dispose()
        ' The first start wrote the first-use date; the second tells the days of the trial.
        Dismissing(Sub() main = StartMain())
        ' The restarted window lists the same stations, read back from the data file.
        Assert.Equal(saved.Split("|"c), MenuItem(main.MainMenuStrip, "Station:").DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))

        ' Save with every station removed: no station, and the program runs on.
        Choose(main, "Setup", "Stations Finder")
        finder = OpenForm(Of fndstatn.FindStations)()
        Dim chosen As ListBox = Control(Of ListBox)(finder, "ListBox2")
        ' Button2 removes the selected station, so the loop empties ListBox2 one entry at a time.
        Do While chosen.Items.Count > 0
            chosen.SelectedIndex = 0
            Control(Of Button)(finder, "Button2").PerformClick()
        Loop
        Control(Of Button)(finder, "Button3").PerformClick()
        Assert.Equal("", Store.getdata(160000, DataFile))
        Assert.Empty(MenuItem(main.MainMenuStrip, "Station:").DropDownItems)
        ' After saving, the finder closes and the main window stays open.
        Assert.Null(OpenForm(Of fndstatn.FindStations)())
        Assert.Same(main, OpenForm(Of WindowsApplication1.Form1)())
    End Sub

    <Fact>
    Public Sub StationsFinderKeepsTenDistinctStations()
        ' stations.txt in the program folder lists the known stations; the first ten fill the data
        ' file, which is the most the finder keeps.
        Dim known() As String = File.ReadAllLines(ProgramPath & "/stations.txt")
        NewDataFile(Join(known.Take(10).ToArray(), "|"))
        Dim main As WindowsApplication1.Form1 = StartMain()
        Choose(main, "Setup", "Stations Finder")
        Dim finder As fndstatn.FindStations = OpenForm(Of fndstatn.FindStations)()
        ' Adding station 11, searched by its first four characters, while ten are already chosen
        ' leaves the count at ten.
        Add(finder, known(11).Substring(0, 4))
        Dim chosen As ListBox = Control(Of ListBox)(finder, "ListBox2")
        Assert.Equal(10, chosen.Items.Count)
        chosen.SelectedIndex = 0
        Control(Of Button)(finder, "Button2").PerformClick()
        ' With station 0 removed, station 1 is already chosen and is not added twice, while
        ' station 11 takes the free place, so the saved list is stations 1 to 9 followed by 11.
        Add(finder, known(1).Substring(0, 4))
        Add(finder, known(11).Substring(0, 4))
        Control(Of Button)(finder, "Button3").PerformClick()
        Assert.Equal(Join(known.Skip(1).Take(9).Concat({known(11)}).ToArray(), "|"), Store.getdata(160000, DataFile))
    End Sub

    ''' <summary>
    ''' Opens the Map Finder, ticks the given rows, records every listed map and adds the ticked
    ''' ones with Button1.
    ''' </summary>
    Private Function Tick(ByVal main As WindowsApplication1.Form1, ByVal ParamArray items() As Integer) As String()
        Choose(main, "Setup", "Map Finder")
        Dim finder As MapFinder.FindMaps = OpenForm(Of MapFinder.FindMaps)()
        Dim maps As CheckedListBox = Control(Of CheckedListBox)(finder, "CheckedListBox1")
        For Each item As Integer In items
            maps.SetItemChecked(item, True)
        Next
        Dim listed() As String = maps.Items.Cast(Of String).ToArray()
        Control(Of Button)(finder, "Button1").PerformClick()
        Return listed
    End Function

    <Fact>
    Public Sub MapFinderAddsTickedMapsThatTheMapViewerLists()
        Dim main As WindowsApplication1.Form1 = StartWithNewYork()
        Store.placedata(20000, "http://maps.example/old.png;Old map|", DataFile)
        Dim listed() As String = Tick(main, 0, 2)
        ' The finder lists maps.txt line by line, in file order.
        Assert.Equal(File.ReadAllLines(ProgramPath & "/maps.txt"), listed)
        ' Ticked maps are appended after the map already saved, as whole maps.txt lines each
        ' closed by a bar.
        Assert.Equal("http://maps.example/old.png;Old map|" & listed(0) & "|" & listed(2) & "|", Store.getdata(20000, DataFile))

        Choose(main, "Maps")
        Dim names = MenuItem(OpenForm(Of MpViwer.Form3)().MainMenuStrip, "Map:").DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)
        ' The map viewer's Map menu shows the name after each semicolon, in saved order.
        Assert.Equal({"Old map", listed(0).Split(";"c)(1), listed(2).Split(";"c)(1)}, names)
    End Sub

    <Fact>
    Public Sub MapFinderSkipsSavedMapsAndStopsAtEight()
        Dim main As WindowsApplication1.Form1 = StartWithNewYork()
        Dim known() As String = File.ReadAllLines(ProgramPath & "/maps.txt")
        Dim saved As String = known(0) & "|"
        ' The first map from maps.txt plus six made-up ones makes seven saved maps.
        For i As Integer = 2 To 7
            saved &= "http://maps.example/" & i & ".png;Map " & i & "|"
        Next
        Store.placedata(20000, saved, DataFile)
        ' Row 0 is skipped as already saved, row 1 becomes the eighth map and row 2 is dropped at
        ' the limit.
        Tick(main, 0, 1, 2)
        Assert.Equal(saved & known(1) & "|", Store.getdata(20000, DataFile))
    End Sub

    <Fact>
    Public Sub MinMaxShowsTheStationsFileAndResetsIt()
        Dim main As WindowsApplication1.Form1 = StartWithNewYork()
        ' A minmax file of 22 lines numbered 1 to 22 shows which line lands in which cell.
        File.WriteAllLines(StationsPath & "KNYCminmax.txt", Enumerable.Range(1, 22).Select(Function(i) CStr(i)))
        Choose(main, "Setup", "Min / Max")
        Dim minmax As minmx.Form9 = OpenForm(Of minmx.Form9)()
        ' Label1 shows the station's name from the data file, not the name in its report.
        Assert.Equal("NEW YORK CITY, CENTRAL PARK, NY, United States", Control(Of Label)(minmax, "Label1").Text)
        Dim rows = Control(Of ListView)(minmax, "ListView1").Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(0).Text & "=" & r.SubItems(1).Text & ".." & r.SubItems(2).Text)
        Assert.Equal({"Temperature ºF=1..2", "Temperature ºC=3..4", "Dew point ºF=5..6", "Dew point ºC=7..8", "Pressure In=9..10", "Pressure hPa=11..12", "Wind speed MPH=15..16", "Humidity %=19..20", "Wind speed KPH=21..22"}, rows)

        ' Button1 deletes the station's minmax file, empties the list and leaves a message in
        ' Label2.
        Control(Of Button)(minmax, "Button1").PerformClick()
        Assert.False(File.Exists(StationsPath & "KNYCminmax.txt"))
        Assert.Empty(Control(Of ListView)(minmax, "ListView1").Items)
        Assert.Equal("Nothing is recorded for this station yet.", Control(Of Label)(minmax, "Label2").Text)
    End Sub
End Class
