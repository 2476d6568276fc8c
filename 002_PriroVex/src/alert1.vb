' Shows a small alert window in the bottom-right corner of the primary screen that can be dragged
' by its FormMenu control and closes itself after a countdown. On load, if the registry does not
' show the firewall enabled for both the standard and public profiles, it ends the process whose
' ID is shown in Label4. It then applies translated label text from a language file and, when
' logging is on, appends a log line before starting the countdown timer.
Imports System.Runtime.InteropServices
Public Class alert1

    ''' <summary>
    ''' Holds the drag flag and the cursor's offset from the form's top-left corner, captured on
    ''' mouse down so the form does not jump while it moves.
    ''' </summary>
    Private drag As Boolean, mousex As Integer, mousey As Integer
    Private Sub FormMenu_MouseDown(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseDown
        drag = True
        ' For example, with the form at Left 100 and the cursor at X 130, mousex is 30, so moving
        ' the cursor to 200 puts Left at 170.
        mousex = MousePosition.X - Me.Left
        mousey = MousePosition.Y - Me.Top
    End Sub
    Private Sub FormMenu_MouseMove(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = MousePosition.Y - mousey
            Me.Left = MousePosition.X - mousex
        End If

    End Sub
    Private Sub FormMenu_MouseUp(sender As Object, e As MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The label holds a numeric string, which is converted implicitly for the subtraction and
        ' written back; at "0" it resets to "15" and the form closes.
        count.Text -= 1
        If count.Text = "0" Then
            count.Text = "15"
            Timer1.Stop()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when EnableFirewall equals 1 under both profile keys; any other value
    ''' gives False.
    ''' </summary>
    Shared Function isenabledd()

        Dim standardprofile As String = My.Computer.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\StandardProfile").GetValue("EnableFirewall")
        Dim publicprofile As String = My.Computer.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\SharedAccess\Parameters\FirewallPolicy\PublicProfile").GetValue("EnableFirewall")
        If standardprofile = 1 And publicprofile = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Declare Function ZwTerminateProcess Lib "ntdll.dll" (<[In](), [Optional]()> ByVal ProcessHandle As IntPtr, <[In]()> ByVal ExitStatus As Integer) As Integer


    Private Sub alert1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width, Screen.PrimaryScreen.WorkingArea.Height - Me.Height)

        ' Lets loading continue past failures such as a missing registry key or a process that
        ' cannot be ended.
        On Error Resume Next
        If isenabledd() = False Then
            For Each P As Process In Process.GetProcesses

                ' Label4's text is converted implicitly to compare with each process ID.
                If P.Id = Label4.Text Then
                    P.Kill()
                    ZwTerminateProcess(P.Handle, 0)

                End If


            Next
        End If
        load_lng()
        If My.Settings.logs = True Then
            ' Opens in append mode, so each alert adds one line with Label2's text,
            ' Main.wasblocked and the current time.
            Dim streamWriter As New System.IO.StreamWriter(Application.StartupPath & "\logs\logs.txt", True)
            streamWriter.WriteLine(Label2.Text & " " & Main.wasblocked & "," & DateTime.Now)
            streamWriter.Close()
        End If
        Timer1.Start()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick_1(sender As Object, e As EventArgs)
        count.Text -= 1
        If count.Text = "0" Then
            count.Text = "15"
            Timer1.Stop()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Applies only the label3 and label6 keys found between an "alert1|" line and a "||" line;
    ''' "/n" becomes a line break. If the file is missing, the designer text stays.
    ''' </summary>
    Private Sub load_lng()
        If Not System.IO.File.Exists(Application.StartupPath & "\language\" & My.Settings.lang & ".lng") Then
            Exit Sub
        End If
        Dim current_section As String = "0"
        Dim file_stream As New System.IO.StreamReader(Application.StartupPath & "\language\" & My.Settings.lang & ".lng")
        Dim file_content As String = file_stream.ReadToEnd()
        file_stream.Close()
        Try
            ' A string argument here splits on the carriage return only; Trim then removes the
            ' leftover line feed.
            For Each file_line As String In file_content.Split(vbCrLf)
                file_line = file_line.Trim.Replace("/n", vbCrLf)
                If file_line.Length = 0 Then Continue For
                If file_line.ToLower = "alert1|" Then
                    current_section = 1
                ElseIf current_section = 1 Then
                    If file_line.ToLower = "||" Then Exit Try
                    ' A line without "=" throws, which ends parsing silently but keeps the values
                    ' already applied.
                    Dim settings() As String = file_line.Split("=")
                    If settings(0) = "label3" Then
                        Me.Label3.Text = settings(1)
                    ElseIf settings(0) = "label6" Then
                        Me.Label6.Text = settings(1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
