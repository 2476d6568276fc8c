Public Class Buypro
    Inherits Form
    Private WithEvents FormMenu As Panel, Button3 As Button, LinkLabel1 As LinkLabel
    Private Label1, Label2 As Label
    Private drag As Boolean, mousex, mousey As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(420, 170)
        BackColor = Color.FromArgb(41, 41, 41)
        ForeColor = Color.WhiteSmoke
        Font = New Font("Segoe UI", 11.25!)
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        Text = "PriroVex Pro"
        FormMenu = New Panel With {.BackColor = Color.FromArgb(37, 37, 37), .Dock = DockStyle.Top, .Height = 44}
        Label1 = New Label With {.Text = "PriroVex", .AutoSize = True, .Location = New Point(12, 9), .Font = New Font("Segoe UI Semibold", 14.25!, FontStyle.Bold)}
        Button3 = New Button With {.Text = "r", .FlatStyle = FlatStyle.Flat, .Font = New Font("Webdings", 11.25!, FontStyle.Regular, GraphicsUnit.Point, 2), .Bounds = New Rectangle(376, 4, 41, 37)}
        Button3.FlatAppearance.BorderSize = 0
        FormMenu.Controls.AddRange({Label1, Button3})
        Label2 = New Label With {.Text = "This feature needs the paid version, PriroVex Pro." & vbCrLf & "You can get it at:", .Bounds = New Rectangle(12, 56, 396, 50)}
        LinkLabel1 = New LinkLabel With {.Text = "www.vendor-site.example", .AutoSize = True, .Location = New Point(12, 112), .LinkColor = Color.DeepSkyBlue}
        Controls.AddRange({Label2, LinkLabel1, FormMenu})
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Process.Start("http://www.vendor-site.example")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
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
