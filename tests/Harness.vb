Imports System.IO
Imports System.Net
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays out the program folder as the program finds it: the data file as shipped, with the test's
''' own folders and stations, and station reports in the formats the program parses.
''' </summary>
Public Module Harness
    Public ReadOnly ProgramPath As String = Application.StartupPath
    Public ReadOnly DataFile As String = ProgramPath & "/translatenoaadata.jpg"
    Public ReadOnly Store As New data.readwrite
    Public StationsPath As String
    Public MapsPath As String

    Public Sub NewDataFile(ByVal stations As String)
        File.Copy(ProgramPath & "/shipped.jpg", DataFile, True)
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        MapsPath = folder & "/maps/"
        StationsPath = folder & "/stations/"
        Store.placedata(10000, MapsPath & "|" & StationsPath, DataFile)
        Store.placedata(160000, stations, DataFile)
        ' The program keeps its present station for its whole run; each test is a new run.
        GetType(WindowsApplication1.Form1).Assembly.GetType("WindowsApplication1.Module1").GetField("presentstation").SetValue(Nothing, Nothing)
    End Sub

    Public Function Report(ByVal name As String, ByVal tempF As Integer, ByVal inches As String, ByVal hpa As Integer, Optional ByVal wind As String = "from the NW (310 degrees) at 12 MPH (10 KT)") As String
        Return name & " 40-47N 073-58W 48M" & vbLf &
            "Dec 15, 2026 - 02:51 PM EST / 2026.12.15 1951 UTC" & vbLf &
            "Wind: " & wind & ":0" & vbLf &
            "Visibility: 10 mile(s):0" & vbLf &
            "Sky conditions: overcast" & vbLf &
            "Temperature: " & tempF & ".0 F (" & (tempF - 32) * 5 \ 9 & ".0 C)" & vbLf &
            "Dew Point: 21.0 F (-6.1 C)" & vbLf &
            "Relative Humidity: 47%" & vbLf &
            "Pressure (altimeter): " & inches & " in. Hg (" & hpa & " hPa)" & vbLf &
            "ob: XXXX 151951Z 31010KT 10SM OVC050 A3012" & vbLf &
            "cycle: 20" & vbLf
    End Function

    ''' <summary>
    ''' 24 hourly records, hour h reading tempF + h Mod 3 ºF, on the last line.
    ''' </summary>
    Public Function Trend(ByVal code As String, ByVal tempF As Integer, ByVal inches As String, ByVal hpa As Integer) As String
        Dim records(23) As String
        For h As Integer = 0 To 23
            records(h) = code & ":15:" & h.ToString("00") & "|51:" & (tempF + h Mod 3) & " (4):21 (-6):" & inches & " (" & hpa & "):NW 12:A3012"
        Next
        Return code & " trend" & vbLf & Join(records, "#") & vbLf
    End Function

    Public Sub WriteStation(ByVal code As String, ByVal name As String, ByVal tempF As Integer, ByVal inches As String, ByVal hpa As Integer)
        Directory.CreateDirectory(StationsPath)
        File.WriteAllText(StationsPath & code & ".txt", Report(name, tempF, inches, hpa))
        File.WriteAllText(StationsPath & code & "trend.txt", Trend(code, tempF, inches, hpa))
    End Sub

    ''' <summary>
    ''' Starts the main window as the program does.
    ''' </summary>
    Public Function StartMain() As WindowsApplication1.Form1
        Dim main As New WindowsApplication1.Form1
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    Public Function MenuItem(ByVal strip As MenuStrip, ByVal ParamArray texts() As String) As ToolStripMenuItem
        Dim items As ToolStripItemCollection = strip.Items
        Dim item As ToolStripMenuItem = Nothing
        For Each text As String In texts
            item = items.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = text)
            items = item.DropDownItems
        Next
        Return item
    End Function

    Public Sub Choose(ByVal form As Form, ByVal ParamArray texts() As String)
        MenuItem(form.MainMenuStrip, texts).PerformClick()
        Application.DoEvents()
    End Sub

    Public Function Control(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' A private member of the program's classes, for what the window draws rather than holds.
    ''' </summary>
    Public Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim field As FieldInfo = target.GetType().GetField(name, flags)
        If field IsNot Nothing Then Return field.GetValue(target)
        Return target.GetType().GetProperty(name, flags).GetValue(target, Nothing)
    End Function

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

    ''' <summary>
    ''' Runs an action, closing every message box it opens; returns their texts.
    ''' </summary>
    Public Function Dismissing(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick,
            Sub()
                For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                    texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                    box.Close()
                Next
            End Sub
        closer.Start()
        Try
            action()
        Finally
            closer.Dispose()
        End Try
        Return texts
    End Function

    Public Sub Pump(ByVal done As Func(Of Boolean))
        Dim giveup As Date = Now.AddSeconds(20)
        Do Until done() OrElse Now > giveup
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub
End Module

''' <summary>
''' Every window a test opens is closed after it.
''' </summary>
Public MustInherit Class WindowTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
        Application.DoEvents()
    End Sub
End Class

''' <summary>
''' Serves the given files over HTTP on 127.0.0.1 until disposed; chunked, with no content length.
''' </summary>
Public Class WebServer
    Implements IDisposable

    Public ReadOnly Address As String
    Private ReadOnly listener As New HttpListener

    Public Sub New(ByVal files As Dictionary(Of String, Byte()), Optional ByVal chunked As Boolean = False)
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Address = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        listener.Prefixes.Add(Address & "/")
        listener.Start()
        Dim worker As New Threading.Thread(
            Sub()
                Try
                    Do
                        Dim context As HttpListenerContext = listener.GetContext()
                        Dim body As Byte() = Nothing
                        If files.TryGetValue(context.Request.Url.AbsolutePath, body) Then
                            If chunked Then context.Response.SendChunked = True Else context.Response.ContentLength64 = body.Length
                            context.Response.OutputStream.Write(body, 0, body.Length)
                        Else
                            context.Response.StatusCode = 404
                        End If
                        context.Response.Close()
                    Loop
                Catch ex As Exception
                    ' The listener was closed.
                End Try
            End Sub)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
