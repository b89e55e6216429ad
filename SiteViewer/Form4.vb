''' <summary>
''' Shows up to five saved websites in a browser window. ViewSites stores the data file path and the
''' program folder before the form loads. The Load handler reads that file, splits records on "|"
''' and fields on ";" into parallel address and name arrays, adds a Site menu entry for each filled
''' name, and opens the first address. Menu clicks and Refresh find the chosen site by its display
''' name and navigate to its stored address, while the progress bar follows page loading.
''' </summary>
Public Class Form4
    Dim siteName() As String
    Dim siteAddress() As String
    Dim numbersites As Integer
    Dim siteindex As Integer
    Dim siteSelected As String
    Dim fullpath As String
    Dim progpath As String
    ''' <summary>
    ''' Call this before the form is shown, because Form4_Load reads fullpath; setting Visible
    ''' raises Load on the first show.
    ''' </summary>
    Public Sub ViewSites(Optional ByVal setpath As String = "noset", Optional ByVal programpath As String = "noset")
        fullpath = setpath
        progpath = programpath
        Me.Visible = True
    End Sub

    Private Sub Form4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim screen_height As Integer = My.Computer.Screen.Bounds.Height
        ' Caps the window at 70% of screen height, so on a 1080-pixel screen any height above 756
        ' becomes 756.
        If Me.Height > (screen_height * 0.7) Then
            Me.Height = screen_height * 0.7
        End If
        Dim x As Integer
        Dim site1mnu, site2mnu, site3mnu, site4mnu, site5mnu As New ToolStripMenuItem
        'with 5 sites even though no option to enter more sites, force max to 5 to save crashes, or must change enter menu
        ReDim siteAddress(4)
        ReDim siteName(4)
        Dim Myread As New data.readwrite
        Dim dataread As String = Myread.getdata(80000, fullpath)
        Dim singledata() As String = Split(dataread, "|")
        Dim sitedata() As String
        ' Ten characters or fewer counts as no data, and a nosites.html page in the program folder
        ' is shown instead.
        If Len(dataread) > 10 Then
            numbersites = 0
            For x = 0 To UBound(singledata)
                ' Records of five characters or fewer, such as an empty piece after the last "|",
                ' are skipped. Each kept record has the form "address;name".
                If Len(singledata(x)) > 5 Then
                    sitedata = Split(singledata(x), ";")
                    siteAddress(numbersites) = sitedata(0)
                    siteName(numbersites) = sitedata(1)
                    numbersites = numbersites + 1
                End If
            Next
            siteindex = 0
            siteSelected = siteAddress(0)
        Else
            siteAddress(0) = progpath & "\nosites.html"
            siteName(0) = "No site address found"
            siteSelected = progpath & "\nosites.html"
            siteindex = 0
        End If
        ' Unused array slots stay Nothing, so only loaded sites get a menu entry, and all entries
        ' share one click handler.
        If siteName(0) <> Nothing Then
            site1mnu.Text = siteName(0)
            Me.SiteToolStripMenuItem.DropDownItems.Add(site1mnu)
            AddHandler site1mnu.Click, AddressOf MyMenuItem_Click
        End If
        If siteName(1) <> Nothing Then
            site2mnu.Text = siteName(1)
            Me.SiteToolStripMenuItem.DropDownItems.Add(site2mnu)
            AddHandler site2mnu.Click, AddressOf MyMenuItem_Click
        End If
        If siteName(2) <> Nothing Then
            site3mnu.Text = siteName(2)
            Me.SiteToolStripMenuItem.DropDownItems.Add(site3mnu)
            AddHandler site3mnu.Click, AddressOf MyMenuItem_Click
        End If
        If siteName(3) <> Nothing Then
            site4mnu.Text = siteName(3)
            Me.SiteToolStripMenuItem.DropDownItems.Add(site4mnu)
            AddHandler site4mnu.Click, AddressOf MyMenuItem_Click
        End If
        If siteName(4) <> Nothing Then
            site5mnu.Text = siteName(4)
            Me.SiteToolStripMenuItem.DropDownItems.Add(site5mnu)
            AddHandler site5mnu.Click, AddressOf MyMenuItem_Click
        End If
        Label1.Text = siteName(0)
        WebBrowser1.Navigate(siteSelected)
    End Sub
    Private Sub MyMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Sites are matched by their menu text, so if two sites share a name, the first one is
        ' always chosen.
        Dim siteSelector As String = CType(sender, ToolStripMenuItem).Text
        Dim x As Integer
        For x = 0 To numbersites
            If siteSelector = siteName(x) Then
                siteSelected = siteAddress(x)
                siteindex = x
                Exit For
            End If
        Next
        Label1.Text = siteName(siteindex)
        WebBrowser1.Navigate(siteSelected)
    End Sub

    Private Sub WebBrowser1_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs) Handles WebBrowser1.ProgressChanged

        ProgressBar1.Maximum = Convert.ToInt32(e.MaximumProgress)
        ' Only values from 1 up to the maximum are applied, because setting ProgressBar.Value
        ' outside its range throws.
        If e.CurrentProgress > 0 And e.CurrentProgress <= e.MaximumProgress Then
            ProgressBar1.Value = Convert.ToInt32(e.CurrentProgress)
        End If

    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Dispose()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        ' Reloads the current site using the index and address saved by the last load or menu
        ' choice.
        Label1.Text = siteName(siteindex)
        WebBrowser1.Navigate(siteSelected)
    End Sub
End Class
