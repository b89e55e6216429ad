Imports System.IO

''' <summary>
''' The viewers of sites, maps and help, and About, opened from the main window.
''' </summary>
Public Class ViewerTests
    Inherits WindowTest

    ''' <summary>
    ''' Starts the main window with one listed station and no report written.
    ''' </summary>
    Private Function Start() As WindowsApplication1.Form1
        NewDataFile("KNYC;New York")
        Return StartMain()
    End Function

    Private Function Listed(ByVal form As Form, ByVal menu As String) As IEnumerable(Of String)
        Return MenuItem(form.MainMenuStrip, menu).DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)
    End Function

    <Fact>
    Public Sub SitesListsTheSavedSites()
        Dim main As WindowsApplication1.Form1 = Start()
        ' Sites are stored under 80000 as address;name| entries, and the Site menu shows only the
        ' names.
        Store.placedata(80000, "http://a.example/;Site A|http://b.example/;Site B|", DataFile)
        Choose(main, "Sites")
        Assert.Equal({"Site A", "Site B"}, Listed(OpenForm(Of SiteViewer.Form4)(), "Site:"))
    End Sub

    <Fact>
    Public Sub SitesWithNoneSaysSo()
        Dim main As WindowsApplication1.Form1 = Start()
        Choose(main, "Sites")
        ' With no site saved, the menu holds one placeholder entry, and nosites.html exists in the
        ' program folder.
        Assert.Equal({"No site address found"}, Listed(OpenForm(Of SiteViewer.Form4)(), "Site:"))
        Assert.True(File.Exists(ProgramPath & "/nosites.html"))
    End Sub

    <Fact>
    Public Sub MapsListsTheSavedMapsAndUpdateDownloadsTheSelectedOne()
        ' The first 5000 bytes of shipped.jpg are served as radar.png and must arrive byte for
        ' byte.
        Dim image() As Byte = File.ReadAllBytes(ProgramPath & "/shipped.jpg").Take(5000).ToArray()
        Using server As New WebServer(New Dictionary(Of String, Byte()) From {{"/maps/radar.png", image}})
            Dim main As WindowsApplication1.Form1 = Start()
            Store.placedata(20000, server.Address & "/maps/radar.png;Radar|" & server.Address & "/maps/surface.png;Surface|", DataFile)
            Choose(main, "Maps")
            Dim viewer As MpViwer.Form3 = OpenForm(Of MpViwer.Form3)()
            Assert.Equal({"Radar", "Surface"}, Listed(viewer, "Map:"))
            ' Clicks while the download runs are let go.
            For Each menu As String In {"Update", "Update", "Update all"}
                MenuItem(viewer.MainMenuStrip, menu).PerformClick()
            Next
            Dim worker As ComponentModel.BackgroundWorker = CType(Member(viewer, "BackgroundWorker1"), ComponentModel.BackgroundWorker)
            ' Pump waits until the viewer's BackgroundWorker1 is idle; the map is then found in
            ' the maps folder under the last part of its address.
            Pump(Function() Not worker.IsBusy)
            Assert.Equal(image, File.ReadAllBytes(MapsPath & "radar.png"))
        End Using
    End Sub

    <Fact>
    Public Sub MapsUpdateAllStopsAtAFailedMapAndUpdateKeepsTheViewedOne()
        Dim image() As Byte = File.ReadAllBytes(ProgramPath & "/shipped.jpg").Take(5000).ToArray()
        ' Served with no content length; surface.png is missing.
        Using server As New WebServer(New Dictionary(Of String, Byte()) From {{"/maps/radar.png", image}}, True)
            Dim main As WindowsApplication1.Form1 = Start()
            Store.placedata(20000, server.Address & "/maps/radar.png;Radar|" & server.Address & "/maps/surface.png;Surface|", DataFile)
            Choose(main, "Maps")
            Dim viewer As MpViwer.Form3 = OpenForm(Of MpViwer.Form3)()
            Dim worker As ComponentModel.BackgroundWorker = CType(Member(viewer, "BackgroundWorker1"), ComponentModel.BackgroundWorker)
            ' Chooses a viewer menu, waits for the download to finish and returns the texts of any
            ' message boxes shown meanwhile.
            Dim run = Function(menu As String) Dismissing(
                Sub()
                    Choose(viewer, menu)
                    Pump(Function() Not worker.IsBusy)
                End Sub)
            ' Update all saves radar.png and then stops at the missing surface.png with a Download
            ' aborted notice.
            Assert.Contains("Download aborted", run("Update all"))
            Assert.Equal(image, File.ReadAllBytes(MapsPath & "radar.png"))
            File.Delete(MapsPath & "radar.png")
            ' Update alone fetches the viewed map, Radar, again and shows no notice.
            Assert.Empty(run("Update"))
            Assert.Equal(image, File.ReadAllBytes(MapsPath & "radar.png"))
        End Using
    End Sub

    <Fact>
    Public Sub HelpOpensForTheProgramFolder()
        Choose(Start(), "Help", "Help")
        Dim help As HelpViewer.Form10 = OpenForm(Of HelpViewer.Form10)()
        Assert.True(help.Visible)
        ' The help window's path field names the folder that holds help.html.
        Assert.True(File.Exists(Member(help, "path") & "/help.html"))
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleAndVersion()
        Dim main As WindowsApplication1.Form1 = Start()
        Choose(main, "Help", "About")
        Dim about As abinfo.about = OpenForm(Of abinfo.about)()
        ' About shows the main window's title in Label1 and the product version in Label2.
        Assert.Equal(main.Text, Control(Of Label)(about, "Label1").Text)
        Assert.Equal("Version " & Application.ProductVersion, Control(Of Label)(about, "Label2").Text)
    End Sub
End Class
