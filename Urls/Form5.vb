Public Class Form5
    Dim mapaddress() As String
    Dim mapName() As String
    Dim NumberMaps As Integer = 0
    Dim siteName() As String
    Dim siteAddress() As String
    Dim Numbersites As Integer = 0
    Dim setuppath As String
    Dim fullpath As String
    ''' <summary>
    ''' Sets the file path before showing the form; setting Visible raises Load the first time, and
    ''' Load reads fullpath, so the assignment must come before that line.
    ''' </summary>
    Public Sub launch(Optional ByVal path As String = "notset")
        setuppath = path + "Data\Setup\"
        ' The passed-in path only feeds setuppath; every read and write below goes to
        ' translatenoaadata.jpg in the application's startup folder.
        path = Application.StartupPath
        fullpath = path + "\translatenoaadata.jpg"
        Me.Visible = True
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim getdata As New data.readwrite
        Dim readdata As String
        Dim readin() As String
        Dim temp() As String
        Dim fieldseparator As String
        Dim level1 As String
        Dim x1 As Integer
        ' Slot 20000 holds the map list and is written back to the same slot by Button1_Click, in
        ' the form "address;name|address;name|".
        readdata = getdata.getdata(20000, fullpath)
        fieldseparator = "|"
        ' The trailing "|" leaves an empty last element, so the loop stops at UBound - 1;
        ' "a;A|b;B|" splits into three parts and loads two maps.
        readin = Split(readdata, fieldseparator)
        ' ReDim (8) makes nine slots (0 to 8), while only eight box pairs are shown below.
        ReDim mapaddress(8)
        ReDim mapName(8)
        NumberMaps = 0
        fieldseparator = ";"

        For x1 = 0 To UBound(readin) - 1
            temp = Split(readin(x1), fieldseparator)
            ' Each entry needs a ";" for temp(1) to exist, and Button1_Click always writes one.
            mapaddress(NumberMaps) = temp(0)
            mapName(NumberMaps) = temp(1)
            NumberMaps = NumberMaps + 1
        Next
        ' Each pair of boxes is filled only when that many entries were loaded; the rest keep
        ' their designer text.
        If NumberMaps > 0 Then
            TextBox1.Text = mapaddress(0).Trim
            TextBox2.Text = mapName(0).Trim
        End If
        If NumberMaps > 1 Then
            TextBox3.Text = mapaddress(1).Trim
            TextBox4.Text = mapName(1).Trim
        End If
        If NumberMaps > 2 Then
            TextBox5.Text = mapaddress(2).Trim
            TextBox6.Text = mapName(2).Trim
        End If
        If NumberMaps > 3 Then
            TextBox7.Text = mapaddress(3).Trim
            TextBox8.Text = mapName(3).Trim
        End If
        If NumberMaps > 4 Then
            TextBox9.Text = mapaddress(4).Trim
            TextBox10.Text = mapName(4).Trim
        End If
        If NumberMaps > 5 Then
            TextBox11.Text = mapaddress(5).Trim
            TextBox12.Text = mapName(5).Trim
        End If
        If NumberMaps > 6 Then
            TextBox13.Text = mapaddress(6).Trim
            TextBox14.Text = mapName(6).Trim
        End If
        If NumberMaps > 7 Then
            TextBox15.Text = mapaddress(7).Trim
            TextBox16.Text = mapName(7).Trim
        End If

        ' Slot 80000 holds up to five sites in the same "address;name|" layout.
        readdata = getdata.getdata(80000, fullpath)
        fieldseparator = "|"
        temp = Split(readdata, fieldseparator)

        fieldseparator = ";"
        ' ReDim (4) makes five slots, matching the five site box pairs below.
        ReDim siteAddress(4)
        ReDim siteName(4)
        Numbersites = 0

        For x1 = 0 To UBound(temp) - 1
            level1 = temp(x1)
            readin = Split(level1, fieldseparator)
            siteAddress(Numbersites) = readin(0)
            siteName(Numbersites) = readin(1)
            ' An entry with an address of three characters or fewer is not counted, so the next
            ' entry overwrites its slot; "ab;X|site1;Y|" ends with site1 at index 0 and
            ' Numbersites = 1.
            If Len(siteAddress(Numbersites)) > 3 Then Numbersites = Numbersites + 1
        Next
        If Numbersites > 0 Then
            TextBox17.Text = siteAddress(0).Trim
            TextBox18.Text = siteName(0).Trim
        End If
        If Numbersites > 1 Then
            TextBox19.Text = siteAddress(1).Trim
            TextBox20.Text = siteName(1).Trim
        End If
        If Numbersites > 2 Then
            TextBox21.Text = siteAddress(2).Trim
            TextBox22.Text = siteName(2).Trim
        End If
        If Numbersites > 3 Then
            TextBox23.Text = siteAddress(3).Trim
            TextBox24.Text = siteName(3).Trim
        End If
        If Numbersites > 4 Then
            TextBox25.Text = siteAddress(4).Trim
            TextBox26.Text = siteName(4).Trim
        End If

        ' Slot 40000 holds two plain values written as "first|second|".
        readdata = getdata.getdata(40000, fullpath)
        fieldseparator = "|"
        temp = Split(readdata, fieldseparator)
        ' Split always returns at least one element, so temp(0) exists even when nothing is
        ' stored.
        TextBox27.Text = temp(0).Trim
        ' With both boxes saved empty, or nothing stored yet, there is no "|" and the second box
        ' stays empty.
        If UBound(temp) > 0 Then TextBox28.Text = temp(1).Trim


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without writing anything, so edits are discarded.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds all three records from the boxes in the same layout Load parses, writes them back,
    ''' then closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim x1 As Integer = 0
        Dim mapData As String = ""
        Dim save As data.readwrite
        Dim sitedata As String
        Dim present As String
        ' An empty address box drops its whole pair, even if the name box has text; later pairs
        ' move up, so if TextBox1 is empty and TextBox3 is filled, TextBox3's pair loads into
        ' TextBox1 and TextBox2 next time.
        If TextBox1.Text = Nothing Then
        Else
            mapData = TextBox1.Text + ";" + TextBox2.Text + "|"

        End If
        If TextBox3.Text = Nothing Then
        Else
            mapData = mapData + TextBox3.Text + ";" + TextBox4.Text + "|"

        End If
        If TextBox5.Text = Nothing Then
        Else
            mapData = mapData + TextBox5.Text + ";" + TextBox6.Text + "|"

        End If
        If TextBox7.Text = Nothing Then
        Else
            mapData = mapData + TextBox7.Text + ";" + TextBox8.Text + "|"

        End If
        If TextBox9.Text = Nothing Then
        Else
            mapData = mapData + TextBox9.Text + ";" + TextBox10.Text + "|"

        End If
        If TextBox11.Text = Nothing Then
        Else
            mapData = mapData + TextBox11.Text + ";" + TextBox12.Text + "|"

        End If
        If TextBox13.Text = Nothing Then
        Else
            mapData = mapData + TextBox13.Text + ";" + TextBox14.Text + "|"

        End If
        If TextBox15.Text = Nothing Then
        Else
            mapData = mapData + TextBox15.Text + ";" + TextBox16.Text + "|"

        End If
        save = New data.readwrite
        ' Replaces the whole map record; with every address box empty an empty string is stored
        ' and Load fills no map boxes.
        save.placedata(20000, mapData, fullpath)
        sitedata = ""
        If TextBox17.Text = Nothing Then
        Else
            sitedata = TextBox17.Text + ";" + TextBox18.Text + "|"

        End If
        If TextBox19.Text = Nothing Then
        Else
            sitedata = sitedata + TextBox19.Text + ";" + TextBox20.Text + "|"

        End If
        If TextBox21.Text = Nothing Then
        Else
            sitedata = sitedata + TextBox21.Text + ";" + TextBox22.Text + "|"

        End If
        If TextBox23.Text = Nothing Then
        Else
            sitedata = sitedata + TextBox23.Text + ";" + TextBox24.Text + "|"

        End If
        If TextBox25.Text = Nothing Then
        Else
            sitedata = sitedata + TextBox25.Text + ";" + TextBox26.Text + "|"

        End If
        ' Replaces the site record the same way; the fields are not trimmed here, but Load trims
        ' them when reading.
        save.placedata(80000, sitedata, fullpath)
        present = ""
        ' An empty first box still writes its "|" when the second is filled, so that text loads
        ' back into TextBox28 next time.
        If TextBox27.Text = Nothing Then
            If TextBox28.Text <> Nothing Then present = "|"
        Else
            present = TextBox27.Text + "|"
        End If
        If TextBox28.Text = Nothing Then
        Else
            present = present + TextBox28.Text + "|"
        End If
        ' With TextBox27 empty and TextBox28 "x" this stores "|x|", which splits into "", "x" and
        ' "" so "x" returns to TextBox28.
        save.placedata(40000, present, fullpath)
        Me.Close()
    End Sub
End Class
