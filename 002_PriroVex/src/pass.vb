''' <summary>
''' Sets the password and chooses which four areas it protects. Each showing clears both fields and
''' reloads the checkboxes from settings. OK checks the entries, stores everything, marks a password
''' as set and saves.
''' </summary>
Public Class pass
    Inherits TitledForm
    Private WithEvents Button1 As Button
    Private Label2, Label3 As Label, TextBox1, TextBox2 As TextBox
    ''' <summary>
    ''' Bound 3 gives four boxes, indices 0 to 3, in the order of caps.
    ''' </summary>
    Private cb(3) As CheckBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(380, 330)
        StartPosition = FormStartPosition.CenterScreen
        Text = "Set password"
        ShowInTaskbar = False
        Label2 = New Label With {.Text = "Password:", .AutoSize = True, .Location = New Point(12, 56)}
        Label3 = New Label With {.Text = "Repeat password:", .AutoSize = True, .Location = New Point(12, 116)}
        TextBox1 = New TextBox With {.PasswordChar = "*"c, .Bounds = New Rectangle(12, 82, 356, 28), .BackColor = Color.FromArgb(37, 37, 37), .ForeColor = Color.WhiteSmoke}
        TextBox2 = New TextBox With {.PasswordChar = "*"c, .Bounds = New Rectangle(12, 142, 356, 28), .BackColor = Color.FromArgb(37, 37, 37), .ForeColor = Color.WhiteSmoke}
        Dim caps() As String = {"Protect network monitor", "Protect settings", "Protect update", "Protect licence"}
        For i = 0 To 3
            cb(i) = New CheckBox With {.Text = caps(i), .AutoSize = True, .Location = New Point(12, 180 + i * 28)}
        Next
        Button1 = New Button With {.Text = "OK", .FlatStyle = FlatStyle.Flat, .Bounds = New Rectangle(268, 286, 100, 34)}
        Controls.AddRange({Label2, TextBox1, Label3, TextBox2, cb(0), cb(1), cb(2), cb(3), Button1})
        AcceptButton = Button1
    End Sub

    Private Sub pass_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        TextBox1.Clear() : TextBox2.Clear() : TextBox1.Focus()
        cb(0).Checked = My.Settings.protectmonitor
        cb(1).Checked = My.Settings.protectsett
        cb(2).Checked = My.Settings.protectupd
        cb(3).Checked = My.Settings.protectlicense
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An empty password or a repeat that differs stops here with the form left open, and
        ' nothing is saved.
        If TextBox1.Text = "" Then
            MsgBox("Please enter a password.", MsgBoxStyle.Exclamation) : Exit Sub
        ElseIf TextBox1.Text <> TextBox2.Text Then
            MsgBox("The two passwords do not match.", MsgBoxStyle.Exclamation) : Exit Sub
        End If
        With My.Settings
            .password = TextBox1.Text
            .protectmonitor = cb(0).Checked
            .protectsett = cb(1).Checked
            .protectupd = cb(2).Checked
            .protectlicense = cb(3).Checked
            .passwordset = True
            .Save()
        End With
        Close()
    End Sub
End Class
