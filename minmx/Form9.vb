Imports System.IO

''' <summary>
''' Shows the lowest and highest readings that the main window keeps for a station in
''' "CODEminmax.txt": 22 lines, the minimum then the maximum of slots 4 to 14.
''' </summary>
Public Class Form9
    Dim minmaxfile As String
    ' Slots 4 to 14 in file order; 10 and 12 hold no reading to show.
    Dim readings() As String = {"Temperature ºF", "Temperature ºC", "Dew point ºF", "Dew point ºC", "Pressure In", "Pressure hPa", "", "Wind speed MPH", "", "Humidity %", "Wind speed KPH"}

    Public Sub minmax(ByVal stationspath As String, ByVal presentstation As String)
        minmaxfile = stationspath & Split(presentstation, ";")(0) & "minmax.txt"
        Label1.Text = Mid(presentstation, InStr(presentstation, ";") + 1)
        showminmax()
        Me.Visible = True
    End Sub

    Private Sub showminmax()
        ListView1.Items.Clear()
        Label2.Text = "Nothing is recorded for this station yet."
        If File.Exists(minmaxfile) Then
            Label2.Text = ""
            Dim lines() As String = File.ReadAllLines(minmaxfile)
            For i As Integer = 0 To 10
                If readings(i) <> "" Then ListView1.Items.Add(New ListViewItem(New String() {readings(i), lines(2 * i), lines(2 * i + 1)}))
            Next
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The next update records the extremes afresh.
        File.Delete(minmaxfile)
        showminmax()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
