''' <summary>
''' Shows the saved serial setting when the form loads.
''' </summary>
Public Class managelicense
    Inherits TitledForm
    Private Label2, Label3 As Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ClientSize = New Size(420, 140)
        StartPosition = FormStartPosition.CenterScreen
        Text = "Licence"
        Label2 = New Label With {.Text = "Your licence:", .AutoSize = True, .Location = New Point(12, 60)}
        Label3 = New Label With {.AutoEllipsis = True, .Bounds = New Rectangle(12, 90, 396, 26), .Font = New Font("Consolas", 12.0!)}
        Controls.AddRange({Label2, Label3})
    End Sub

    Private Sub managelicense_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label3.Text = My.Settings.serial
    End Sub
End Class
