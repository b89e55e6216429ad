' Stand-in for the registration window. The real one confirms a registration code; no key
' algorithm is to be had here, so this one confirms no code and writes nothing.
Public Class Form1
    Inherits Form

    Dim codebox As New TextBox
    Dim WithEvents registerbutton As New Button

    Public Sub New()
        Text = "Register"
        ClientSize = New Size(300, 100)
        Controls.Add(New Label With {.Text = "Registration code:", .Location = New Point(12, 12), .AutoSize = True})
        codebox.SetBounds(12, 32, 276, 20)
        Controls.Add(codebox)
        registerbutton.Text = "Register"
        registerbutton.SetBounds(200, 62, 88, 27)
        Controls.Add(registerbutton)
    End Sub

    Public Sub start(ByVal file As String)
        Me.Visible = True
    End Sub

    Private Sub registerbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles registerbutton.Click
        MessageBox.Show("The registration code could not be confirmed.", "Register", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
End Class
