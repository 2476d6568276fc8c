Public Class alert2
    Inherits Form
    Private WithEvents FormMenu As Panel, Button3 As Button, Button1 As Button, Button2 As Button
    Friend Label2, Label3, Label4, Label5 As Label
    Private Label1, Label6 As Label
    Private drag As Boolean, mousex, mousey As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(460, 240)
        BackColor = Color.FromArgb(41, 41, 41)
        ForeColor = Color.WhiteSmoke
        Font = New Font("Segoe UI", 11.25!)
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        TopMost = True
        Text = "Program Alert"
        FormMenu = New Panel With {.BackColor = Color.FromArgb(37, 37, 37), .Dock = DockStyle.Top, .Height = 44}
        Label1 = New Label With {.Text = "PriroVex", .AutoSize = True, .Location = New Point(12, 9), .Font = New Font("Segoe UI Semibold", 14.25!, FontStyle.Bold)}
        Button3 = New Button With {.Text = "r", .FlatStyle = FlatStyle.Flat, .Font = New Font("Webdings", 11.25!, FontStyle.Regular, GraphicsUnit.Point, 2), .Bounds = New Rectangle(416, 4, 41, 37)}
        Button3.FlatAppearance.BorderSize = 0
        FormMenu.Controls.AddRange({Label1, Button3})
        Label6 = New Label With {.Text = "Allow this program to connect?", .AutoSize = True, .Location = New Point(12, 52), .Font = New Font("Segoe UI", 15.75!)}
        Dim caps() As String = {"Application:", "Path:", "Remote port:"}
        For i = 0 To 2
            Controls.Add(New Label With {.Text = caps(i), .AutoSize = True, .Location = New Point(12, 96 + i * 28)})
        Next
        Label2 = New Label With {.AutoSize = True, .Location = New Point(120, 96)}
        Label3 = New Label With {.AutoEllipsis = True, .Bounds = New Rectangle(120, 124, 330, 24)}
        Label4 = New Label With {.Visible = False}
        Label5 = New Label With {.AutoSize = True, .Location = New Point(120, 152)}
        Button1 = New Button With {.Text = "Allow", .FlatStyle = FlatStyle.Flat, .Bounds = New Rectangle(236, 192, 100, 34)}
        Button2 = New Button With {.Text = "Block", .FlatStyle = FlatStyle.Flat, .Bounds = New Rectangle(348, 192, 100, 34)}
        Controls.AddRange({Label6, Label2, Label3, Label4, Label5, Button1, Button2, FormMenu})
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click
        Dim p As String = Label3.Text
        Try
            If p <> "" Then
                If sender Is Button1 Then
                    Main.safelist.Add(p)
                Else
                    Main.blocklist.Add(p)
                    Main.addrule(p)
                End If
                Using f As New IO.StreamWriter(Application.StartupPath & "\rules.db")
                    For Each s In Main.safelist
                        f.WriteLine(s & "," & Main.rulesafe)
                    Next
                    For Each s In Main.blocklist
                        f.WriteLine(s & "," & Main.ruleblock)
                    Next
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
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
