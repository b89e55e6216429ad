' Shows a set of saved weather map images in a browser control and fetches fresh copies from their
' web addresses on a background worker. Load reads a '|'-separated list of 'address;name' entries
' through readwrite into the parallel arrays mapaddress and mapName. It then builds a menu of up
' to eight maps and displays the saved copy of the first one. The Update commands call download,
' which shows a progress panel and starts BackgroundWorker1. DoWork streams each file to disk and
' reaches the UI thread through ChangeTexts and DownloadComplete with Invoke. The shared fields
' presentmap, lastmap, getall and finished decide which map is fetched, when the run ends and
' which map is shown afterwards.
Imports data
Imports System.Net
Imports System.IO

Public Class Form3

    ''' <summary>
    ''' Parallel arrays: entry i of mapaddress is the web address of the map named in mapName(i).
    ''' </summary>
    Dim mapaddress() As String
    Dim mapName() As String
    Dim mapSelected As String
    Dim NumberMaps As Integer = 0
    Dim mapindex As Integer
    Dim mapspath As String
    Dim setuppath As String
    Dim fullpath As String
    Dim whereToSave As String
    Dim fileToGet As String
    ''' <summary>
    ''' Index of the map being downloaded; during an update-all the worker thread advances it from
    ''' 0.
    ''' </summary>
    Dim presentmap As Integer = 0
    ''' <summary>
    ''' True during an update-all run, so DoWork fetches every map instead of only fileToGet.
    ''' </summary>
    Dim getall As Boolean = False
    Dim bytesread As Integer
    ''' <summary>
    ''' Bytes of the current file read so far. DownloadComplete resets it to 0 between files, so
    ''' each file's percent starts from zero.
    ''' </summary>
    Dim nRead As Integer
    ''' <summary>
    ''' Set once no more files will be fetched in the current run; DownloadComplete hides the
    ''' progress panel when it is True.
    ''' </summary>
    Dim finished As Boolean = True
    ''' <summary>
    ''' Index of the map to show once a run ends, set by the Update handlers and by menu clicks.
    ''' </summary>
    Dim lastmap As Integer
    Dim lastlabel As String
    ''' <summary>
    ''' Signatures used with Invoke so the worker thread can run DownloadComplete and ChangeTexts on
    ''' the UI thread.
    ''' </summary>
    Delegate Sub DownloadCompleteSafe(ByVal cancelled As Boolean)
    Delegate Sub ChangeTextsSafe(ByVal length As Long, ByVal position As Integer, ByVal percent As Integer, ByVal speed As Double)

    'Sub to display the weather maps
    Public Sub ViewMaps(Optional ByVal filepath As String = "nopath", Optional ByVal mappath As String = "nopath")
        'set path to programme.txt
        fullpath = filepath
        mapspath = mappath
        ' On first show this raises Load, which reads fullpath and mapspath, so both are stored
        ' before the form becomes visible.
        Me.Visible = True
    End Sub
    'Do this when the form loads

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim screenHeight As Integer
        screenHeight = My.Computer.Screen.Bounds.Height

        'set the maximum hight of the form at 70% of the screen hight
        If Me.Height > screenHeight * 0.7 Then
            ' For example, on a 1080-pixel-high screen any form taller than 756 pixels is cut to
            ' 756.
            Me.Height = screenHeight * 0.7
        End If
        'dynamically create menu
        Dim menuoption1 As New System.Windows.Forms.ToolStripMenuItem()
        Dim menuoption2 As New System.Windows.Forms.ToolStripMenuItem()
        Dim menuoption3 As New System.Windows.Forms.ToolStripMenuItem()
        Dim menuoption4 As New System.Windows.Forms.ToolStripMenuItem()
        Dim menuoption5 As New System.Windows.Forms.ToolStripMenuItem()
        Dim menuoption6 As New System.Windows.Forms.ToolStripMenuItem()
        Dim menuoption7 As New System.Windows.Forms.ToolStripMenuItem()
        Dim menuoption8 As New System.Windows.Forms.ToolStripMenuItem()
        Dim mystore1 As New readwrite
        Dim s As String = mystore1.getdata(20000, fullpath)
        'split the data retrieved from the file into radar arrays
        Dim segs() As String = Split(s, "|")
        Dim g As Integer
        'put a list of maps into an array
        If UBound(segs) > 0 Then
            Dim spa As String = ";"
            ReDim mapaddress(0)
            ReDim mapName(0)
            NumberMaps = 0
            For g = 0 To UBound(segs)
                ' Each pass grows the arrays to hold index NumberMaps before it is known whether
                ' the segment is kept, so a skipped last segment leaves one unset slot at index
                ' NumberMaps.
                ReDim Preserve mapaddress(NumberMaps)
                ReDim Preserve mapName(NumberMaps)
                If Len(segs(g)) > 5 Then
                    Dim s2 As String = segs(g)
                    Dim segs1() As String = Split(s2, spa)
                    mapaddress(NumberMaps) = segs1(0)
                    mapName(NumberMaps) = segs1(1)
                    NumberMaps = NumberMaps + 1
                End If
            Next
            mapindex = 0
            ' The first map in the list is the one displayed when the form loads.
            mapSelected = mapaddress(0)

            If NumberMaps > 0 Then
                ' A string compared with Nothing is compared as an empty string, so maps with
                ' empty names get no menu item. Only the first eight maps get menu items, one
                ' block per prepared menuoption.
                If mapName(0) <> Nothing Then

                    menuoption1.Text = mapName(0)
                    MapToolStripMenuItem.DropDownItems.Add(menuoption1)
                    ' Tell Visual Basic to call the MyMenuItem_Click()
                    ' subroutine when this menu item is clicked.
                    AddHandler menuoption1.Click, AddressOf MyMenuItem_Click
                End If
            End If
            If NumberMaps > 1 Then
                If mapName(1) <> Nothing Then
                    menuoption2.Text = mapName(1)
                    MapToolStripMenuItem.DropDownItems.Add(menuoption2)
                    AddHandler menuoption2.Click, AddressOf MyMenuItem_Click
                End If
            End If
            If NumberMaps > 2 Then
                If mapName(2) <> Nothing Then
                    menuoption3.Text = mapName(2)
                    MapToolStripMenuItem.DropDownItems.Add(menuoption3)
                    AddHandler menuoption3.Click, AddressOf MyMenuItem_Click
                End If
            End If
            If NumberMaps > 3 Then
                If mapName(3) <> Nothing Then
                    menuoption4.Text = mapName(3)
                    MapToolStripMenuItem.DropDownItems.Add(menuoption4)
                    AddHandler menuoption4.Click, AddressOf MyMenuItem_Click
                End If
            End If
            If NumberMaps > 4 Then
                If mapName(4) <> Nothing Then
                    menuoption5.Text = mapName(4)
                    MapToolStripMenuItem.DropDownItems.Add(menuoption5)
                    AddHandler menuoption5.Click, AddressOf MyMenuItem_Click
                End If
            End If
            If NumberMaps > 5 Then
                If mapName(5) <> Nothing Then
                    menuoption6.Text = mapName(5)
                    MapToolStripMenuItem.DropDownItems.Add(menuoption6)
                    AddHandler menuoption6.Click, AddressOf MyMenuItem_Click

                End If
            End If
            If NumberMaps > 6 Then
                If mapName(6) <> Nothing Then
                    menuoption7.Text = mapName(6)
                    MapToolStripMenuItem.DropDownItems.Add(menuoption7)
                    AddHandler menuoption7.Click, AddressOf MyMenuItem_Click
                End If
            End If
            If NumberMaps > 7 Then
                If mapName(7) <> Nothing Then
                    menuoption8.Text = mapName(7)
                    MapToolStripMenuItem.DropDownItems.Add(menuoption8)
                    AddHandler menuoption8.Click, AddressOf MyMenuItem_Click
                End If
            End If
        End If

        ' The download panel stays hidden until download positions and shows it.
        PictureBox1.Visible = False
        ProgressBar1.Visible = False
        Label1.Visible = False
        btnCancel.Visible = False

        Dim fil As String = ""
        Dim page As String = ""

        If mapSelected <> Nothing Then
            fil = mapSelected.Substring(mapSelected.LastIndexOf("/") + 1)
            fil = mapspath & fil
            Dim flExists As Boolean = File.Exists(fil)
            If flExists = True Then
                ' Tests the last four characters. For 'C:\maps\radar.html' they are 'html', and
                ' the saved file is shown as an image inside a generated page instead of being
                ' opened directly.
                If Mid(fil, Len(fil) + 1 - Len("html"), Len("html")) = "html" Then
                    page = "<html>" & vbCrLf _
                          & "<head>" & vbCrLf _
                          & "<title>" & mapName(mapindex) & "</title>" & vbCrLf _
                          & "</head>" & vbCrLf
                    page &= "<body>" _
                          & "<div align='center'>" _
                          & "<img src='" & fil & "' " _
                          & "name='Map1' align='center'>" _
                          & "</div>" _
                          & "</body>" & vbCrLf _
                          & "</html>"
                    ' An 'about:' address makes the browser render the given markup as the page.
                    WebBrowser1.Navigate("about:" & page)
                Else
                    WebBrowser1.Navigate(fil)
                End If
            Else
                page = "<html>" & vbCrLf _
                       & "<head>" & vbCrLf _
                       & "<title>No map file fownd</title>" & vbCrLf _
                       & "</head>" & vbCrLf
                page &= "<body>" _
                      & "Please select update to download the image." _
                      & "</body></html>"

                WebBrowser1.Navigate("about:" & page)
            End If
        Else
            page = "<html>" & vbCrLf _
                   & "<head>" & vbCrLf _
                   & "<title>Error</title>" & vbCrLf _
                   & "</head>" & vbCrLf
            ' With no maps the user is told how to set up a list; with maps but no usable first
            ' address, the user is told to download.
            If NumberMaps < 1 Then
                page &= "<body>" _
                      & "From the main menu select 'Setup' and choose 'Map finder' to have PC Weather Machine search for some weather maps appropriate to your area, or select URLs from the 'Setup' menu and enter the addresses of the maps you wish to see." _
                      & "</body></html>"
            Else
                page &= "<body>" _
                      & "Please select update to download the image." _
                      & "</body></html>"
            End If
            WebBrowser1.Navigate("about:" & page)
        End If
        If NumberMaps > 0 Then
            Label2.Text = mapName(mapindex)
            ' lastlabel is the caption DownloadComplete puts back in Label2 when a run ends.
            lastlabel = mapName(mapindex)
        End If


    End Sub
    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem.Click
        ' A click while a download runs is let go.
        If BackgroundWorker1.IsBusy Then Exit Sub
        If NumberMaps > 0 Then
            ' Application.DoEvents lets pending UI messages run before the download panel is
            ' shown.
            Application.DoEvents()
            getall = False
            ' Records the map being viewed so DownloadComplete returns to it afterwards; a plain
            ' Update fetches only presentmap.
            lastmap = presentmap
            Dim fil As String = ""
            If mapaddress(presentmap) <> Nothing Then
                fil = mapaddress(presentmap).Substring(mapaddress(presentmap).LastIndexOf("/") + 1)
                fil = mapspath & fil
                download(mapaddress(presentmap), fil)
            End If
        End If
    End Sub
    Private Sub UpdateAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateAllToolStripMenuItem.Click
        If BackgroundWorker1.IsBusy Then Exit Sub
        If NumberMaps > 0 Then
            Application.DoEvents()
            lastmap = presentmap
            ' DoWork resets presentmap to 0 for an update-all, so the address passed here only
            ' starts the run, and every map is then fetched in order.
            getall = True
            Dim fil As String = ""
            If mapaddress(presentmap) <> Nothing Then
                fil = mapaddress(presentmap).Substring(mapaddress(presentmap).LastIndexOf("/") + 1)
                fil = mapspath & fil
                download(mapaddress(presentmap), fil)
            End If
        End If
    End Sub

    Private Sub MyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This gets called when the user clicks a dynamically-created
        ' menu item. Sender holds the specific menu item that was
        ' clicked.

        ' Display its caption.
        Dim selection As String = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
        Dim i As Integer
        ' Looks up the clicked caption; with duplicate names the first matching map is chosen.
        For i = 0 To NumberMaps
            If selection = mapName(i) Then
                mapSelected = mapaddress(i)
                mapindex = i
                ' A running download keeps its own map; it returns to this one when it ends.
                If Not BackgroundWorker1.IsBusy Then presentmap = i
                lastmap = i
                Exit For
            End If
        Next
        Dim fil As String = ""
        ' mapSelected equals mapaddress(mapindex) here, so the same local naming rule as in Load
        ' applies.
        fil = mapSelected.Substring(mapaddress(mapindex).LastIndexOf("/") + 1)
        fil = mapspath & fil
        Dim flExists As Boolean = File.Exists(fil)

        If Mid(fil, Len(fil) + 1 - Len("html"), Len("html")) = "html" Then
            Dim page As String
            page = "<html>" & vbCrLf _
                  & "<head>" & vbCrLf _
                  & "<title>" & mapName(mapindex) & "</title>" & vbCrLf _
                  & "</head>" & vbCrLf
            ' For 'html' names a page is generated around the saved image, or a prompt to update
            ' if no copy exists yet.
            If flExists = True Then
                page &= "<body>" _
                      & "<div align='center'>" _
                      & "<img src='" & fil & "' " _
                      & "name='Map1' align='center'>" _
                      & "</div>" _
                      & "</body>" & vbCrLf _
                      & "</html>"
            Else
                page &= "<body>" _
                      & "Please select update to download the image." _
                      & "</body></html>"
            End If
            WebBrowser1.Navigate("about:" & page)
        Else
            ' New Uri needs fil to be an absolute path, so mapspath must hold a full directory
            ' path here.
            WebBrowser1.Navigate(New System.Uri(fil))
        End If
        Label2.Text = mapName(mapindex)
        lastlabel = mapName(mapindex)
    End Sub

    Private Sub download(ByVal address As String, ByVal filename As String)
        whereToSave = filename
        fileToGet = address
        If fileToGet <> "" AndAlso fileToGet.StartsWith("http://") Then
            ' Centres the panel on the browser: half its width less 345 gives the left edge, and
            ' the other controls sit at fixed offsets. For a 1000-pixel-wide browser l is 155, the
            ' label is at 163, the bar at 504 and the cancel button at 780.
            Dim l As Integer = WebBrowser1.Right - WebBrowser1.Left
            l = l / 2
            l = l - 345
            PictureBox1.Left = l
            PictureBox1.Visible = True
            ProgressBar1.Left = l + 349
            ProgressBar1.Visible = True
            Label1.Left = l + 8
            Label1.Visible = True
            btnCancel.Left = l + 625
            btnCancel.Visible = True
            finished = False
            Label1.Text = "Connecting"
            ' The worker is idle here: the Update handlers return while a run is in progress,
            ' since RunWorkerAsync would throw.
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork


        ' DoWork runs on a worker thread, so each control change goes through Invoke to the UI
        ' thread.
        Invoke(New MethodInvoker(Sub() btnCancel.Enabled = True))
        Dim downloadCompleteCall As DownloadCompleteSafe = New DownloadCompleteSafe(AddressOf DownloadComplete)

        ' An update-all starts at the first map, whichever map started it.
        If getall = True Then
            presentmap = 0
        End If
        Do
            If getall = True Then
                Dim fil As String = ""
                ' Each pass of the outer loop derives the target file and address for presentmap
                ' the same way the Update handlers do.
                If mapaddress(presentmap) <> Nothing Then
                    fil = mapaddress(presentmap).Substring(mapaddress(presentmap).LastIndexOf("/") + 1)
                    fil = mapspath & fil
                    whereToSave = fil
                    fileToGet = mapaddress(presentmap)
                End If
            End If
            'Declare the Web request variables.
            Dim remoteFile As HttpWebRequest
            Dim response As HttpWebResponse
            Try
                remoteFile = CType(WebRequest.Create(fileToGet), HttpWebRequest)
                response = CType(remoteFile.GetResponse, HttpWebResponse)
            Catch ex As Exception
                MessageBox.Show("An error occurred while downloading file. File to get: " + fileToGet + vbNewLine + "Possibe causes:" + vbNewLine + "1) File doesn't exist" + vbNewLine + "2) Remote server error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                ' A failed request ends the whole run, and the remaining maps of an update-all are
                ' not tried. As after a cancel, DownloadComplete then hides the panel, clears getall
                ' and returns to the map the user was viewing.
                finished = True
                Invoke(downloadCompleteCall, New Object() {True})

                Return
            End Try

            ' ContentLength is -1 when the server sends no length, which keeps percent at 0 below.
            Dim fileLength As Int64 = response.ContentLength

            'Do this in order to update the changes made to the GUI.
            Dim changeTextsCall As ChangeTextsSafe = New ChangeTextsSafe(AddressOf ChangeTexts)
            ' Resets the bar to 0 and shows the current map's name before reading begins.
            Invoke(changeTextsCall, New Object() {fileLength, 0, 0, 0})
            ' FileMode.Create overwrites any earlier copy of the map.
            Dim streamToWriteTo As New FileStream(whereToSave, FileMode.Create)


            'Declare some variables.
            Dim watch As New Stopwatch()
            Dim speed As Double = -1
            Dim readCount As Integer = 0

            'Do the actual reading, loops until all bytes are read.
            Try
                Do
                    ' Cancellation is checked once per 4096-byte read, so a cancel takes effect
                    ' only after the read in progress.
                    If BackgroundWorker1.CancellationPending Then
                        Exit Do
                    End If
                    watch.Start()
                    Dim buffer(4095) As Byte  '4096 = bufferSize.

                    bytesread = response.GetResponseStream.Read(buffer, 0, 4096)
                    nRead += bytesread

                    ' For example, 8192 of 20480 bytes gives 40. The value must stay within 0 to 100,
                    ' the bar's default range, so with no length from the server it stays 0.
                    Dim percent As Int16 = 0
                    If fileLength > 0 Then percent = nRead * 100 / fileLength
                    Invoke(changeTextsCall, New Object() {fileLength, nRead, percent, speed})

                    ' A read of 0 bytes marks the end of the response. The progress call above
                    ' still runs first, so the bar shows the final value.
                    If bytesread = 0 Then Exit Do

                    streamToWriteTo.Write(buffer, 0, bytesread)
                    watch.Stop()
                    readCount += 1
                    If readCount >= 5 Then
                        ' Assumes each of the five reads filled the buffer: five reads in 250 ms
                        ' give 20480 / 0.25 = 81920 bytes per second. ChangeTexts receives this
                        ' speed but uses only percent.
                        speed = 5 * 4096 / (watch.ElapsedMilliseconds / 1000.0)
                        watch.Reset()
                        readCount = 0
                    End If
                Loop
            Finally
                ' Both streams are closed before the delete below so the file is not held open, also
                ' when a read or write throws.
                response.GetResponseStream.Close()
                streamToWriteTo.Close()
            End Try
            ' The partly written file is deleted on cancel, so no incomplete map is kept.
            If BackgroundWorker1.CancellationPending Then
                File.Delete(whereToSave)
                Invoke(downloadCompleteCall, New Object() {True})
                Return
            End If
            ' Invoke waits for DownloadComplete to return, so any change it makes to getall is
            ' seen by the loop condition below.
            Invoke(downloadCompleteCall, New Object() {False})
            presentmap = presentmap + 1
        Loop Until presentmap >= NumberMaps Or getall = False
        ' presentmap goes back to the map viewed when the run started, or the last one clicked
        ' during it.
        presentmap = lastmap
        finished = True
    End Sub

    Public Sub ChangeTexts(ByVal length As Long, ByVal position As Integer, ByVal percent As Integer, ByVal speed As Double)
        ' presentmap names the file being fetched, which changes on each pass of an update-all.
        Label1.Text = "Downloading: " & mapName(presentmap)
        ProgressBar1.Value = percent
    End Sub

    Public Sub DownloadComplete(ByVal cancelled As Boolean)
        ' On a cancel or a failed request the panel is hidden once the message box is closed.
        ' Because finished is already True, the view is then restored below.
        If cancelled = True Then
            Label1.Text = "Cancelled"
            bytesread = 0
            nRead = 0
            If MessageBox.Show("Download aborted", "Aborted", MessageBoxButtons.OK, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.OK Then
                PictureBox1.Visible = False
                ProgressBar1.Visible = False
                Label1.Visible = False
                btnCancel.Visible = False
            End If
        Else
            Label1.Text = "Successfully downloaded"
            ' During an update-all, finished becomes True only after the last map, index
            ' NumberMaps - 1; a single update is finished after its one file.
            If presentmap = NumberMaps - 1 Then
                finished = True
            End If
            If getall = False Then
                finished = True
            End If
            ProgressBar1.Value = 0
            bytesread = 0
            nRead = 0
        End If

        If finished = True Then
            ' This runs only after the file is closed and DoWork has passed its cancellation
            ' check, so it does not delete the file just saved.
            BackgroundWorker1.CancelAsync()
            PictureBox1.Visible = False
            ProgressBar1.Visible = False
            Label1.Visible = False
            btnCancel.Visible = False
            getall = False
        End If

        ' Once the run ends, the view is rebuilt from the saved copy of lastmap, as in
        ' MyMenuItem_Click, and Label2 gets back the caption of that map.
        If getall = False Then
            ProgressBar1.Value = 0
            presentmap = lastmap
            Dim fil As String = mapaddress(presentmap).Substring(mapaddress(presentmap).LastIndexOf("/") + 1)
            fil = mapspath & fil
            whereToSave = fil
            If Mid(whereToSave, Len(whereToSave) + 1 - Len("html"), Len("html")) = "html" Then
                Dim page1 As String
                page1 = "<html>" & vbCrLf _
                      & "<head>" & vbCrLf _
                      & "<title>" & mapName(mapindex) & "</title>" & vbCrLf _
                      & "</head>" & vbCrLf
                page1 &= "<body>" _
                      & "<div align='center'>" _
                      & "<img src='" & whereToSave & "' " _
                      & "name='Map1' align='center'>" _
                      & "</div>" _
                      & "</body>" & vbCrLf _
                      & "</html>"
                WebBrowser1.Navigate("about:" & page1)
            Else
                WebBrowser1.Navigate(whereToSave)
            End If
            Label2.Text = lastlabel
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' finished is set first, so DownloadComplete hides the panel when the worker reports the
        ' cancel.
        finished = True
        BackgroundWorker1.CancelAsync()
    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        ' Dispose closes the form and frees its controls, including the browser.
        Dispose()
    End Sub
End Class
