<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defaults to False; nothing shown here reads or sets it.
    ''' </summary>
    Dim updating As Boolean = False
    Dim path As String
    Dim URLpresent As String
    Dim URLtrend As String
    Dim pboxwidth As Integer
    Dim angle As Single
    ''' <summary>
    ''' drawpcwm stores the label font size here, and because the field is an Integer the width
    ''' divided by 100 is rounded on assignment, so an 850-pixel picture gives 8.5, which rounds to
    ''' even as 8.
    ''' </summary>
    Dim x As Integer
    Dim y As Integer
    Dim radius As Integer
    Dim centerPosY As Integer
    Dim centerPosX As Integer
    Dim ofsetX As Single
    Dim ofsetY As Single
    ''' <summary>
    ''' VB array sizes are upper bounds, so these per-instrument arrays each hold 15 slots, indices
    ''' 0 to 14.
    ''' </summary>
    Dim scaleRangeHi(14) As Single
    Dim scaleRangeLo(14) As Single
    Dim scaleRange(14) As Single
    Dim selectedrange(14) As String
    Dim autoupdate As String
    ''' <summary>
    ''' Holds seven slots, indices 0 to 6.
    ''' </summary>
    Dim pointerpos(6) As Single
    Dim dewpoint As Integer
    Dim gustpoint As Integer
    ''' <summary>
    ''' drawpcwm sets this to 0, 1, 2, 3 and 4 in turn before each drawface and drawgraphs pair, so
    ''' it still holds 4 once the drawing loop ends.
    ''' </summary>
    Dim instrumentnumber As Integer
    Dim instrumentref(14) As String
    Dim instrumentnote(14) As String
    Dim radius1 As Single
    Dim radius2 As Single
    Dim radius3 As Single
    Dim radiuspointer As Single
    Dim drawAngle As Single
    Dim scaleNumbers(14) As Single
    ''' <summary>
    ''' These hold 41 slots, indices 0 to 40, the same size as the shift arrays below.
    ''' </summary>
    Dim numberPosX(40) As Integer
    Dim numberPosY(40) As Integer
    Dim shiftNumberY(40) As Single
    Dim valShiftNumber As Single
    Dim shiftX(40) As Single
    Dim shiftY(40) As Single
    ''' <summary>
    ''' Starts True, so until something clears it drawpcwm shows the red update request in Label4
    ''' whenever gotstations is True.
    ''' </summary>
    Dim pleaseupdate As Boolean = True
    ''' <summary>
    ''' Each colour channel array holds 24 entries, indices 0 through 23, the same count as the rows
    ''' of strtrendData.
    ''' </summary>
    Dim trendred(23) As Integer
    Dim trendgreen(23) As Integer
    Dim trendblue(23) As Integer
    Dim registered As Boolean = False
    Dim fullpath As String
    Dim oPen As Pen
    ''' <summary>
    ''' drawpcwm points this at a Graphics over a fresh off-screen bitmap and disposes it after the
    ''' five instruments are drawn, so it is usable only during that loop.
    ''' </summary>
    Dim oGrafico As Graphics
    ''' <summary>
    ''' Five slots each, indices 0 to 4.
    ''' </summary>
    Dim PointX(4) As Integer
    Dim PointY(4) As Integer
    Dim star As Boolean
    ''' <summary>
    ''' Read once from the primary screen when the form is built, so a later resolution change or a
    ''' move to another monitor is not seen.
    ''' </summary>
    Dim screenWidth As Double = My.Computer.Screen.Bounds.Width
    Dim ofset As Integer
    ''' <summary>
    ''' drawpcwm places PictureBox1 this many pixels plus one twenty-fifth of the form width below
    ''' the top, and subtracts it from the client height to size the picture.
    ''' </summary>
    Dim menuheight As Integer = 25
    Dim loaded As Boolean = False
    ''' <summary>
    ''' Left at its default of False, drawpcwm shows the missing-stations message, which takes
    ''' precedence over pleaseupdate.
    ''' </summary>
    Dim gotstations As Boolean
    ''' <summary>
    ''' Both bounds are inclusive upper indices, so this holds 24 rows by 15 columns, and
    ''' strtrendData(23, 14) is the last cell.
    ''' </summary>
    Dim strtrendData(23, 14) As String
    ''' <summary>
    ''' Both hold 15 entries, indices 0 to 14, one for each column of strtrendData, and trendData
    ''' calls getminmaxdata only after every cell is filled.
    ''' </summary>
    Dim min(14) As Double
    Dim max(14) As Double
    Dim localhour As Integer
    Dim windUnit As String
    Dim tempUnit As String
    Dim presUnit As String
    ''' <summary>
    ''' drawpcwm copies this into Label2 each time it redraws.
    ''' </summary>
    Dim strStation As String
    ''' <summary>
    ''' Shown in Label4 only when gotstations is True and pleaseupdate is False.
    ''' </summary>
    Dim strWeather As String
    Dim menuitem1 As New ToolStripMenuItem
    Dim menuitem2 As New ToolStripMenuItem
    Dim menuitem3 As New ToolStripMenuItem
    Dim menuitem4 As New ToolStripMenuItem
    Dim menuitem5 As New ToolStripMenuItem
    Dim menuitem6 As New ToolStripMenuItem
    Dim menuitem7 As New ToolStripMenuItem
    Dim menuitem8 As New ToolStripMenuItem
    Dim menuitem9 As New ToolStripMenuItem
    Dim menuitem10 As New ToolStripMenuItem

    ''' <summary>
    ''' Field initializers, including the screen size and the New menu items above, run before
    ''' InitializeComponent, so none of them may refer to designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' AndAlso skips components.Dispose when the call comes with disposing False or before
            ' InitializeComponent has created the container.
            If disposing AndAlso components IsNot Nothing Then
                ' Timer1 was created with this container, so disposing the container also disposes
                ' the timer.
                components.Dispose()
            End If
        Finally
            ' Runs for both values of disposing, so the base form always releases its own
            ' resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UrlsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FoldersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MapFinderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MinMaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.InchesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HectopascalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ºFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ºCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MPHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KPHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoUpdateONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoUpdateOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MapsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbProgreso = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Location = New System.Drawing.Point(1, 66)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(647, 430)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.White
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.SetupToolStripMenuItem, Me.ToolStripMenuItem2, Me.HelpToolStripMenuItem, Me.UpdateToolStripMenuItem, Me.SiteToolStripMenuItem, Me.MapsToolStripMenuItem, Me.StationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItem1.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StationsToolStripMenuItem, Me.UrlsToolStripMenuItem, Me.FoldersToolStripMenuItem, Me.MapFinderToolStripMenuItem, Me.MinMaxToolStripMenuItem})
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.SetupToolStripMenuItem.Text = "Setup"
        '
        'StationsToolStripMenuItem
        '
        Me.StationsToolStripMenuItem.Name = "StationsToolStripMenuItem"
        Me.StationsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.StationsToolStripMenuItem.Text = "Stations Finder"
        '
        'UrlsToolStripMenuItem
        '
        Me.UrlsToolStripMenuItem.Name = "UrlsToolStripMenuItem"
        Me.UrlsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.UrlsToolStripMenuItem.Text = "Urls"
        '
        'FoldersToolStripMenuItem
        '
        Me.FoldersToolStripMenuItem.Name = "FoldersToolStripMenuItem"
        Me.FoldersToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.FoldersToolStripMenuItem.Text = "Folders"
        '
        'MapFinderToolStripMenuItem
        '
        Me.MapFinderToolStripMenuItem.Name = "MapFinderToolStripMenuItem"
        Me.MapFinderToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MapFinderToolStripMenuItem.Text = "Map Finder"
        '
        'MinMaxToolStripMenuItem
        '
        Me.MinMaxToolStripMenuItem.Name = "MinMaxToolStripMenuItem"
        Me.MinMaxToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MinMaxToolStripMenuItem.Text = "Min / Max"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InchesToolStripMenuItem, Me.HectopascalsToolStripMenuItem, Me.ºFToolStripMenuItem, Me.ºCToolStripMenuItem, Me.MPHToolStripMenuItem, Me.KPHToolStripMenuItem, Me.AutoUpdateONToolStripMenuItem, Me.AutoUpdateOffToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(46, 20)
        Me.ToolStripMenuItem2.Text = "Units"
        '
        'InchesToolStripMenuItem
        '
        Me.InchesToolStripMenuItem.Checked = True
        Me.InchesToolStripMenuItem.CheckOnClick = True
        Me.InchesToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.InchesToolStripMenuItem.Name = "InchesToolStripMenuItem"
        Me.InchesToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.InchesToolStripMenuItem.Text = "Inches"
        '
        'HectopascalsToolStripMenuItem
        '
        Me.HectopascalsToolStripMenuItem.CheckOnClick = True
        Me.HectopascalsToolStripMenuItem.Name = "HectopascalsToolStripMenuItem"
        Me.HectopascalsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.HectopascalsToolStripMenuItem.Text = "hectopascals"
        '
        'ºFToolStripMenuItem
        '
        Me.ºFToolStripMenuItem.Checked = True
        Me.ºFToolStripMenuItem.CheckOnClick = True
        Me.ºFToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ºFToolStripMenuItem.Name = "ºFToolStripMenuItem"
        Me.ºFToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ºFToolStripMenuItem.Text = "ºF"
        '
        'ºCToolStripMenuItem
        '
        Me.ºCToolStripMenuItem.CheckOnClick = True
        Me.ºCToolStripMenuItem.Name = "ºCToolStripMenuItem"
        Me.ºCToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.ºCToolStripMenuItem.Text = "ºC"
        '
        'MPHToolStripMenuItem
        '
        Me.MPHToolStripMenuItem.Checked = True
        Me.MPHToolStripMenuItem.CheckOnClick = True
        Me.MPHToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MPHToolStripMenuItem.Name = "MPHToolStripMenuItem"
        Me.MPHToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.MPHToolStripMenuItem.Text = "MPH"
        '
        'KPHToolStripMenuItem
        '
        Me.KPHToolStripMenuItem.CheckOnClick = True
        Me.KPHToolStripMenuItem.Name = "KPHToolStripMenuItem"
        Me.KPHToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.KPHToolStripMenuItem.Text = "KPH"
        '
        'AutoUpdateONToolStripMenuItem
        '
        Me.AutoUpdateONToolStripMenuItem.CheckOnClick = True
        Me.AutoUpdateONToolStripMenuItem.Name = "AutoUpdateONToolStripMenuItem"
        Me.AutoUpdateONToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AutoUpdateONToolStripMenuItem.Text = "Auto update ON"
        '
        'AutoUpdateOffToolStripMenuItem
        '
        Me.AutoUpdateOffToolStripMenuItem.Checked = True
        Me.AutoUpdateOffToolStripMenuItem.CheckOnClick = True
        Me.AutoUpdateOffToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoUpdateOffToolStripMenuItem.Name = "AutoUpdateOffToolStripMenuItem"
        Me.AutoUpdateOffToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.AutoUpdateOffToolStripMenuItem.Text = "Auto update OFF"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.RegisterToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(116, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.RegisterToolStripMenuItem.Text = "Register"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'UpdateToolStripMenuItem
        '
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        Me.UpdateToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.UpdateToolStripMenuItem.Text = "Update"
        '
        'SiteToolStripMenuItem
        '
        Me.SiteToolStripMenuItem.Name = "SiteToolStripMenuItem"
        Me.SiteToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.SiteToolStripMenuItem.Text = "Sites"
        '
        'MapsToolStripMenuItem
        '
        Me.MapsToolStripMenuItem.Name = "MapsToolStripMenuItem"
        Me.MapsToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.MapsToolStripMenuItem.Text = "Maps"
        '
        'StationToolStripMenuItem
        '
        Me.StationToolStripMenuItem.Name = "StationToolStripMenuItem"
        Me.StationToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.StationToolStripMenuItem.Text = "Station:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Label1"
        '
        'pbProgreso
        '
        Me.pbProgreso.Location = New System.Drawing.Point(126, 38)
        Me.pbProgreso.Name = "pbProgreso"
        Me.pbProgreso.Size = New System.Drawing.Size(382, 15)
        Me.pbProgreso.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(392, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Station:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(3, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(645, 40)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Label4"
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(784, 524)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pbProgreso)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PC Weather Machine"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new instance to
    ''' one of these fields moves its handlers to the new object.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbProgreso As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' drawpcwm moves this label to y 25, stretches it across the client width and sets its height
    ''' to one twenty-fifth of the form width.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Inches, ºF, MPH and Auto update OFF start checked, and CheckOnClick lets each item toggle
    ''' independently, so a click on another unit item does not uncheck its partner.
    ''' </summary>
    Friend WithEvents InchesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HectopascalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ºFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ºCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MPHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KPHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UrlsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FoldersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapFinderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoUpdateONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoUpdateOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' InitializeComponent gives it a 5000 ms interval but does not enable it.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MinMaxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
