Public Class login
    Inherits Form
    Public formw As String
    Private WithEvents FormMenu As Panel, Button3 As Button, Button1 As Button
    Private Label1, Label2 As Label, TextBox1 As TextBox
    Private drag As Boolean, mousex, mousey As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(360, 170)
        BackColor = Color.FromArgb(41, 41, 41)
        ForeColor = Color.WhiteSmoke
        Font = New Font("Segoe UI", 11.25!)
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        Text = "Password"
        FormMenu = New Panel With {.BackColor = Color.FromArgb(37, 37, 37), .Dock = DockStyle.Top, .Height = 44}
        Label1 = New Label With {.Text = "PriroVex", .AutoSize = True, .Location = New Point(12, 9), .Font = New Font("Segoe UI Semibold", 14.25!, FontStyle.Bold)}
        Button3 = New Button With {.Text = "r", .FlatStyle = FlatStyle.Flat, .Font = New Font("Webdings", 11.25!, FontStyle.Regular, GraphicsUnit.Point, 2), .Bounds = New Rectangle(316, 4, 41, 37)}
        Button3.FlatAppearance.BorderSize = 0
        FormMenu.Controls.AddRange({Label1, Button3})
        ShowInTaskbar = False
        Label2 = New Label With {.Text = "Enter the password:", .AutoSize = True, .Location = New Point(12, 56)}
        TextBox1 = New TextBox With {.PasswordChar = "*"c, .Bounds = New Rectangle(12, 86, 336, 28), .BackColor = Color.FromArgb(37, 37, 37), .ForeColor = Color.WhiteSmoke}
        Button1 = New Button With {.Text = "OK", .FlatStyle = FlatStyle.Flat, .Bounds = New Rectangle(248, 124, 100, 34)}
        Controls.AddRange({Label2, TextBox1, Button1, FormMenu})
        AcceptButton = Button1
        ActiveControl = TextBox1
    End Sub

    Private Sub login_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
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

    Private Sub FormMenu_MouseDown(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseDown
        drag = True : mousex = MousePosition.X - Left : mousey = MousePosition.Y - Top
    End Sub
    Private Sub FormMenu_MouseMove(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then Location = New Point(MousePosition.X - mousex, MousePosition.Y - mousey)
    End Sub
    Private Sub FormMenu_MouseUp(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Close()
    End Sub
End Class
