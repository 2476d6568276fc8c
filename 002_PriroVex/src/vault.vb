Public Class vault
    Inherits Form
    Private WithEvents FormMenu As Panel, Button3 As Button
    Private Label1 As Label, ListView1 As ListView
    Private drag As Boolean, mousex, mousey As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(560, 340)
        BackColor = Color.FromArgb(41, 41, 41)
        ForeColor = Color.WhiteSmoke
        Font = New Font("Segoe UI", 11.25!)
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        Text = "Vault"
        FormMenu = New Panel With {.BackColor = Color.FromArgb(37, 37, 37), .Dock = DockStyle.Top, .Height = 44}
        Label1 = New Label With {.Text = "PriroVex", .AutoSize = True, .Location = New Point(12, 9), .Font = New Font("Segoe UI Semibold", 14.25!, FontStyle.Bold)}
        Button3 = New Button With {.Text = "r", .FlatStyle = FlatStyle.Flat, .Font = New Font("Webdings", 11.25!, FontStyle.Regular, GraphicsUnit.Point, 2), .Bounds = New Rectangle(516, 4, 41, 37)}
        Button3.FlatAppearance.BorderSize = 0
        FormMenu.Controls.AddRange({Label1, Button3})
        ListView1 = New ListView With {.View = View.Details, .FullRowSelect = True, .Bounds = New Rectangle(12, 56, 536, 272), .BackColor = Color.FromArgb(37, 37, 37), .ForeColor = Color.WhiteSmoke, .BorderStyle = BorderStyle.None}
        ListView1.Columns.Add("Path", 370)
        ListView1.Columns.Add("Date", 160)
        Controls.AddRange({ListView1, FormMenu})
    End Sub

    ' Each line of vault.pro is "original path,date".
    Private Sub vault_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        ListView1.Items.Clear()
        Dim f As String = Application.StartupPath + "\vault.pro"
        If Not IO.File.Exists(f) Then Exit Sub
        Try
            For Each l As String In IO.File.ReadAllLines(f)
                Dim i As Integer = l.LastIndexOf(",")
                If i < 0 Then
                    If l.Trim <> "" Then ListView1.Items.Add(l)
                Else
                    ListView1.Items.Add(l.Substring(0, i)).SubItems.Add(l.Substring(i + 1))
                End If
            Next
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
