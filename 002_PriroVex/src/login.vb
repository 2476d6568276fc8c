''' <summary>
''' Asks for the password. On a match with the saved setting it grants the one Main permission named
''' in formw; an unknown formw grants nothing, and the form closes either way.
''' </summary>
Public Class login
    Inherits TitledForm
    Public formw As String
    Private WithEvents Button1 As Button
    Private Label2 As Label, TextBox1 As TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(360, 170)
        StartPosition = FormStartPosition.CenterScreen
        Text = "Password"
        ShowInTaskbar = False
        Label2 = New Label With {.Text = "Enter the password:", .AutoSize = True, .Location = New Point(12, 56)}
        TextBox1 = New TextBox With {.PasswordChar = "*"c, .Bounds = New Rectangle(12, 86, 336, 28), .BackColor = Color.FromArgb(37, 37, 37), .ForeColor = Color.WhiteSmoke}
        Button1 = New Button With {.Text = "OK", .FlatStyle = FlatStyle.Flat, .Bounds = New Rectangle(248, 124, 100, 34)}
        Controls.AddRange({Label2, TextBox1, Button1})
        AcceptButton = Button1
        ActiveControl = TextBox1
    End Sub

    Private Sub login_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Clearing on each showing means a reshown form starts with an empty field.
        If Visible Then TextBox1.Clear() : TextBox1.Focus()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TextBox1.Text = My.Settings.password Then
            Select Case formw
                Case "license" : Main.licenseallow = True
                Case "monitor" : Main.monitorallow = True
                Case "settings" : Main.settingsallow = True
                Case "update" : Main.updateallow = True
            End Select
        End If
        Close()
    End Sub
End Class
