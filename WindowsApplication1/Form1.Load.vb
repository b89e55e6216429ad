' Prepares the main form when it loads. It sizes the window and its controls from the screen
' width, then reads settings records from a data file in the program folder: the map and station
' folders, the trend colours and the observation source addresses. Where a record is empty it
' writes defaults back. It then checks a stored start date or a registration marker, loads station
' data and draws the display, and shows a registration form when the usage period has run out. The
' loaded flag set near the end gates redrawing in OnPaint.
Imports System.IO
Imports System.Math
Imports System.Threading
Imports System.Globalization
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private WithEvents PictureBox1 As System.Windows.Forms.PictureBox



    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bluePart As Byte
        Dim greenPart As Byte
        Dim statninfo(3) As String
        Dim daten As String
        Dim fnd As Integer
        Dim drive As String

        Dim redPart As Integer = 220
        greenPart = 220
        bluePart = 250

        ' The invariant culture keeps later formatting and parsing independent of the user's
        ' regional settings.
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
        pbProgreso.Visible = False
        Label1.Visible = False


        ' The progress bar width is taken before the 800 minimum is applied. For example, a
        ' screenWidth of 1000 gives a width of 700 and a bar of 304, then the form grows to 800
        ' wide and 400 high.
        Me.Width = screenWidth * 0.7
        pbProgreso.Width = Me.Width / 2.3
        If Me.Width < 800 Then
            Me.Width = 800
        End If
        Me.Height = Me.Width / 2
        Label4.Height = Me.Width / 25

        'get the program's running path 
        path = Application.StartupPath

        Module1.programpath = path
        ' The trailing backslash lets the search for "pcwm\" match when that folder ends the path.
        If Mid(path, Len(path), 1) <> "\" Then path = path & "\"
        'remove \bin\debug
        fnd = InStr(1, path, "pcwm\")
        ' This keeps the path up to and including "pcwm\". If there is no match, fnd is 0 and only
        ' the first four characters remain.
        path = Mid(path, 1, fnd + 4)
        drive = Mid(path, 1, 3)

        allok = True
        BackColor = Color.FromArgb(redPart, greenPart, bluePart)
        PictureBox1.BackColor = Color.FromArgb(0, redPart, greenPart, bluePart)
        PictureBox1.Top = CInt(Me.Width / 20) + menuheight

        PictureBox1.Height = Me.ClientSize.Height - menuheight
        PictureBox1.Width = ClientSize.Width
        Label4.Width = PictureBox1.Width
        Dim rd As New data.readwrite
        Dim retstring As String
        Dim txt() As String
        Dim cnt As Integer
        Dim fileexists As Boolean
        Dim date1 As Date

        ' programpath was stored before a backslash was appended, so one is added here. If the
        ' file is missing, the form closes before anything else loads.
        fullpath = programpath & "\translatenoaadata.jpg"

        fileexists = System.IO.File.Exists(fullpath)
        If fileexists = False Then
            System.Windows.Forms.MessageBox.Show("Vital files are missing. Please re install PC Weather Machine", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
            Exit Sub
        End If

        retstring = rd.getdata(10000, fullpath)
        ' Field 0 is the maps folder and field 1 is the stations folder. An empty record gets
        ' defaults under the drive root and is written back, so the next start reads them.
        If retstring <> "" Then
            txt = retstring.Split("|")
            mapspath = txt(0)
            stationspath = txt(1)
        Else
            mapspath = drive & "Data\Maps\"
            stationspath = drive & "Data\Stations\"
            daten = mapspath & "|" & stationspath
            rd.placedata(10000, daten, fullpath)
        End If

        fileexists = System.IO.Directory.Exists(mapspath)
        If fileexists = False Then
            System.IO.Directory.CreateDirectory(mapspath)
        End If

        fileexists = System.IO.Directory.Exists(stationspath)
        If fileexists = False Then
            System.IO.Directory.CreateDirectory(stationspath)
        End If

        ' Record 100000 must hold at least 69 "|" fields: 23 red, then 23 green, then 23 blue;
        ' fewer fields make the indexing below fail.
        retstring = rd.getdata(100000, fullpath)
        txt = retstring.Split("|")

        ' Val turns a non-numeric field into 0. Field 23 maps to trendgreen(0) and field 46 to
        ' trendblue(0).
        For cnt = 0 To 22
            trendred(cnt) = Val(txt(cnt))
        Next
        For cnt = 23 To 45
            trendgreen(cnt - 23) = Val(txt(cnt))
        Next
        For cnt = 46 To 68
            trendblue(cnt - 46) = Val(txt(cnt))
        Next


        retstring = rd.getdata(40000, fullpath)
        daten = ""
        ' This uses the same read-or-write-default pattern as the folder record.
        If retstring = "" Then
            URLpresent = "http://weather.noaa.gov/pub/data/observations/metar/decoded"
            URLtrend = "http://weather.noaa.gov/pub/data/observations/metar/trend"
            daten = URLpresent & "|" & URLtrend
            rd.placedata(40000, daten, fullpath)
        Else
            txt = retstring.Split("|")
            URLpresent = txt(0)
            URLtrend = txt(1)
        End If

        getfacedata()
        fillstationmenu()


        ' Record 15000 holds the number of another record. That record holds a ddMMyyyy start
        ' date, the marker "r", or a short value.
        retstring = rd.getdata(15000, fullpath)
        retstring = rd.getdata(Val(retstring), fullpath)
        fnd = 0
        Dim D As System.DateTime = System.DateTime.Now 'current date
        If Len(retstring) > 2 Then
            Dim cultureInfo As New System.Globalization.CultureInfo("", False)
            Dim format As String = "ddMMyyyy"
            ' ParseExact throws if a value longer than two characters is not an exact ddMMyyyy
            ' date.
            date1 = Date.ParseExact(retstring, format, cultureInfo)
            Dim difference As TimeSpan = D - date1
            fnd = difference.Days
            System.Windows.Forms.MessageBox.Show("Al aspects of the Not Registered PC Weather Machine will function correctly for 15 days after its first use on this PC." & vbCrLf & "Once this time has elapsed, certain aspects of the Not Registered PC Weather Machine will not function." & vbCrLf & "The Not Registered PC Weather machine has been used for " & fnd.ToString & " days on this machine.", "Not registered", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Only more than 15 whole days clears allok, so 15 days still passes and 16 does not.
            If fnd > 15 Then allok = False
        Else
            Select Case retstring
                Case "r" 'registered copy
                    registered = True
                    allok = True
                ' An empty or short value stores today's date, so the day count starts on the next
                ' load.
                Case Else 'register version check to date last loaded
                    Dim day, month, year, string1 As String
                    Dim d1 As Date = Now
                    day = d1.ToString("dd")
                    month = d1.ToString("MM")
                    year = d1.ToString("yyyy")
                    string1 = day & month & year

                    retstring = rd.getdata(15000, fullpath)
                    rd.placedata(Val(retstring), string1, fullpath)
            End Select

        End If


        readdata()
        trendData()
        drawpcwm()
        Application.DoEvents()

        gotstations = False
        If Len(Module1.presentstation) > 3 Then gotstations = True

        Application.DoEvents()
        ' The flag is set only after the first draw, so OnPaint redraws only once loading has
        ' finished.
        loaded = True
        ' The registration form receives the settings file path and is kept above the main form.
        If allok = False Then
            Dim regForm As New regwm.Form1
            regForm.start(fullpath)
            Me.SendToBack()
            regForm.BringToFront()
            regForm.Focus()
            regForm.TopMost = True

        End If


    End Sub


    ''' <summary>
    ''' Drawing is skipped until Form1_Load has read the settings and set loaded.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If loaded = True Then
            drawpcwm()
        End If
        Application.DoEvents()
        Dim D As New regwm.Form1
        If D.Visible = True Then
            Me.SendToBack()
        End If

    End Sub
End Class
