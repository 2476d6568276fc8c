Imports System.Net
Imports System.IO

Public Class Updatefrm

    ''' <summary>
    ''' This WithEvents client performs the asynchronous file download, so its completion event
    ''' reaches the handler below, and Button1 cancels through the same instance.
    ''' </summary>
    Private WithEvents webclient1 As New WebClient
    ''' <summary>
    ''' drag is True while the mouse button is held on FormMenu; mousex and mousey hold the cursor's
    ''' offset from the form's top-left corner at press time.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' The offset keeps the grabbed point under the cursor: pressing at screen (500,300) with
        ' the form at (400,250) stores (100,50), and a cursor at (600,350) then puts the form at
        ' (500,300).
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    Private Sub Updatefrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Subtracting the form's size from the working area's size places the form in the
        ' bottom-right corner of the primary screen's working area.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height - Me.Height)
        load_lng()
        Try
            Dim wc As New System.Net.WebClient
            ' The downloaded text is used whole as the address of the file to fetch; if it is not
            ' a valid absolute URI, New Uri throws and the Catch closes the form.
            Dim content As String = wc.DownloadString("http://updates.example/download/furl.txt")
            ' DownloadFileAsync returns at once, so later download failures never reach this Catch
            ' and arrive as e.Error in DownloadFileCompleted instead.
            Me.webclient1.DownloadFileAsync(New System.Uri(content), Application.StartupPath & "\Telvevik Firewall Updater.exe")
        Catch ex As Exception
            MsgBox(Main.errormsg, MsgBoxStyle.Critical)
            Me.Close()
        End Try

    End Sub
    Private Sub webclient1_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles webclient1.DownloadFileCompleted
        ' The downloaded program runs only after a download that was neither cancelled nor failed;
        ' the form closes in every case.
        If Not e.Cancelled AndAlso e.Error Is Nothing Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\Telvevik Firewall Updater.exe", "-silentupdate")
        End If
        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim msgans As MsgBoxResult = MsgBox(Main.updcancel, MsgBoxStyle.YesNo, "PriroVex")
        If msgans = MsgBoxResult.Yes Then
            ' After CancelAsync the completion event reports Cancelled, so the handler skips
            ' starting the program.
            webclient1.CancelAsync()
            Me.Close()
        End If
    End Sub
    Private Sub load_lng()
        ' Without a language file the labels keep their designer text.
        If IO.File.Exists(Application.StartupPath & "\language\" & My.Settings.lang & ".lng") = False Then
            Exit Sub
        End If
        Dim sline As String
        Dim n As String = "0"
        Dim language As StreamReader = New StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim content As String = language.ReadToEnd
        language.Close()
        Try
            Dim val() As String
            ' Splitting takes only the carriage return, and Trim then strips the leftover line
            ' feed; "/n" inside a value becomes a line break.
            For Each sline In content.Split(vbCrLf)
                sline = sline.Trim.Replace("/n", vbNewLine)
                If sline.Length = 0 Then
                    Continue For
                ElseIf sline.ToLower = "update|" Then
                    ' Lines after the case-insensitive "update|" marker are read as key=value
                    ' entries until a "||" line.
                    n = 1
                ElseIf n = 1 Then
                    If sline.ToLower = "||" Then Exit For
                    ' A value is the text between the first and second "=", so any later "=" cuts
                    ' it short.
                    val = sline.Split("=")
                    If val(0) = "label4" Then
                        Label4.Text = val(1)
                    ElseIf val(0) = "label5" Then
                        Label5.Text = val(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
