''' <summary>
''' Asks whether the program whose path Label3 shows may connect. Either button adds that path to
''' Main's safe or block list, and Block also calls Main.addrule. Both lists are then written to
''' rules.db as "path,rule" lines, and the form closes.
''' </summary>
Public Class alert2
    Inherits TitledForm
    Private WithEvents Button1 As Button, Button2 As Button
    Friend Label2, Label3, Label4, Label5 As Label
    Private Label6 As Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(460, 240)
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        TopMost = True
        Text = "Program Alert"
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
        Controls.AddRange({Label6, Label2, Label3, Label4, Label5, Button1, Button2})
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
                ' The file is overwritten each time, so it mirrors both lists in full; an error
                ' only shows a message, and the form still closes.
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
End Class
