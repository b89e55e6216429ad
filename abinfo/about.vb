Public Class about
    ''' <summary>
    ''' The title is the main window's, the first form the program opened.
    ''' </summary>
    Public Sub start()
        Label1.Text = Application.OpenForms(0).Text
        Label2.Text = "Version " & Application.ProductVersion
        Me.Visible = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
