''' <summary>
''' Lists the entries of vault.pro in the program's folder, reloading them each time the form is
''' shown.
''' </summary>
Public Class vault
    Inherits TitledForm
    Private ListView1 As ListView

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(560, 340)
        StartPosition = FormStartPosition.CenterScreen
        Text = "Vault"
        ListView1 = New ListView With {.View = View.Details, .FullRowSelect = True, .Bounds = New Rectangle(12, 56, 536, 272), .BackColor = Color.FromArgb(37, 37, 37), .ForeColor = Color.WhiteSmoke, .BorderStyle = BorderStyle.None}
        ListView1.Columns.Add("Path", 370)
        ListView1.Columns.Add("Date", 160)
        Controls.AddRange({ListView1})
    End Sub

    ' Each line of vault.pro is "original path,date".
    Private Sub vault_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Exit Sub
        ListView1.Items.Clear()
        Try
            For Each l As String In IO.File.ReadAllLines(Application.StartupPath + "\vault.pro")
                ' Splitting at the last comma keeps any commas in the path. A line with no comma
                ' gives -1, Substring throws, and the catch reports it, leaving the rows added so
                ' far.
                Dim i As Integer = l.LastIndexOf(",")
                ListView1.Items.Add(l.Substring(0, i)).SubItems.Add(l.Substring(i + 1))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
