Public Delegate Sub DA()

' Each step is invoked on the UI thread by Main.firewall.
Public Class ProcessInfo
    Public myPID As Integer
    Public pname As String
    Public pport As String
    Private a1 As alert1, a2 As alert2

    ' Blocked-program popup: create and name it, give it the PID, show it.
    Public Sub newalert()
        a1 = New alert1
        a1.Label2.Text = pname
    End Sub
    Public Sub alertpid()
        a1.Label4.Text = myPID
    End Sub
    Public Sub showalert()
        a1.Show()
    End Sub

    ' Prompt for a program in neither list.
    Public Sub newprompt()
        a2 = New alert2
        a2.Label2.Text = pname
    End Sub
    Public Sub promptpath()
        a2.Label3.Text = Process.GetProcessById(myPID).MainModule.FileName
    End Sub
    Public Sub promptpid()
        a2.Label4.Text = myPID
    End Sub
    Public Sub promptport()
        a2.Label5.Text = pport
    End Sub
    Public Sub placeprompt()
        Dim w As Rectangle = Screen.PrimaryScreen.WorkingArea
        a2.Location = New Point(w.Width - a2.Width, w.Height - a2.Height)
    End Sub
    Public Sub showprompt()
        a2.ShowDialog()
        a2.Dispose()
    End Sub
End Class
