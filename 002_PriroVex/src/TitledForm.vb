''' <summary>
''' The frame of the small windows, in alert1's style: a dark borderless window whose title bar
''' drags it and whose "r" button closes it.
''' </summary>
Public Class TitledForm
    Inherits Form
    ''' <summary>
    ''' The title bar docks to the top of every derived form, and its mouse events drive the
    ''' dragging; the label placed on it takes its own mouse events, so grabbing the text does not
    ''' move the window.
    ''' </summary>
    Private WithEvents FormMenu As New Panel With {.BackColor = Color.FromArgb(37, 37, 37), .Dock = DockStyle.Top, .Height = 44}
    Private WithEvents Button3 As New Button With {.Text = "r", .FlatStyle = FlatStyle.Flat, .Font = New Font("Webdings", 11.25!, FontStyle.Regular, GraphicsUnit.Point, 2), .Width = 41, .Dock = DockStyle.Right}
    ''' <summary>
    ''' drag is true only between a MouseDown and a MouseUp on the title bar; mousex and mousey keep
    ''' the cursor's offset from the window's top-left corner.
    ''' </summary>
    Private drag As Boolean, mousex, mousey As Integer

    Public Sub New()
        BackColor = Color.FromArgb(41, 41, 41)
        ForeColor = Color.WhiteSmoke
        Font = New Font("Segoe UI", 11.25!)
        FormBorderStyle = FormBorderStyle.None
        Button3.FlatAppearance.BorderSize = 0
        FormMenu.Controls.AddRange({New Label With {.Text = "PriroVex", .AutoSize = True, .Location = New Point(12, 9), .Font = New Font("Segoe UI Semibold", 14.25!, FontStyle.Bold)}, Button3})
        Controls.Add(FormMenu)
    End Sub

    Private Sub FormMenu_MouseDown(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseDown
        ' Example: with Left at 100 and the cursor at X 130, mousex is 30, so a move to X 200 puts
        ' Left at 170 and keeps the grab point under the cursor.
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
