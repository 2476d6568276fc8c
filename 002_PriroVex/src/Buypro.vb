''' <summary>
''' Small centered window saying a feature needs the paid version; clicking its link opens the
''' vendor site through Process.Start, and any launch error appears in a message box.
''' </summary>
Public Class Buypro
    Inherits TitledForm
    Private WithEvents LinkLabel1 As LinkLabel
    Private Label2 As Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(420, 170)
        StartPosition = FormStartPosition.CenterScreen
        Text = "PriroVex Pro"
        Label2 = New Label With {.Text = "This feature needs the paid version, PriroVex Pro." & vbCrLf & "You can get it at:", .Bounds = New Rectangle(12, 56, 396, 50)}
        LinkLabel1 = New LinkLabel With {.Text = "www.vendor-site.example", .AutoSize = True, .Location = New Point(12, 112), .LinkColor = Color.DeepSkyBlue}
        Controls.AddRange({Label2, LinkLabel1})
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Process.Start("http://www.vendor-site.example")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
