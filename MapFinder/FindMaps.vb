Imports System.IO

''' <summary>
''' Adds maps to record 20000, "address;name|" for each map, which the map viewer and Setup > Urls
''' read; they read no more than eight maps.
''' </summary>
Public Class FindMaps
    Dim stationnumber As String
    Dim stationname As String
    Dim programpath As String
    ''' <summary>
    ''' File holding the saved records; Form5 reads and writes record 20000 at this same path.
    ''' </summary>
    Dim fullpath As String = Application.StartupPath & "\translatenoaadata.jpg"
    Dim knownmaps() As String

    ''' <summary>
    ''' The fields are set before Visible turns True, because showing the form first raises Load,
    ''' which reads stationname.
    ''' </summary>
    Public Sub showform(ByVal number As String, ByVal name As String, ByVal path As String)
        stationnumber = number
        stationname = name
        programpath = path
        Me.Visible = True
    End Sub

    Private Sub FindMaps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One "address;name" a line.
        knownmaps = File.ReadAllLines(Application.StartupPath & "\maps.txt")
        TextBox1.Text = stationname
        showmaps()
    End Sub

    Private Sub showmaps()
        CheckedListBox1.Items.Clear()
        For Each map As String In knownmaps
            ' Case-insensitive substring match; an empty box matches, and so lists, every line.
            If map.IndexOf(TextBox1.Text, StringComparison.OrdinalIgnoreCase) >= 0 Then CheckedListBox1.Items.Add(map)
        Next
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        showmaps()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim save As New data.readwrite
        Dim mapData As String = save.getdata(20000, fullpath)
        ' Stored records end in "|", so the upper bound equals the record count: "a;A|b;B|" gives
        ' 2, and an empty record gives 0.
        Dim NumberMaps As Integer = UBound(Split(mapData, "|"))
        For Each map As String In CheckedListBox1.CheckedItems
            ' A map is already there when its address is.
            If NumberMaps < 8 And InStr("|" & mapData, "|" & Split(map, ";")(0) & ";") = 0 Then
                mapData = mapData & map & "|"
                NumberMaps = NumberMaps + 1
            End If
        Next
        ' Written back even when nothing was added.
        save.placedata(20000, mapData, fullpath)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
