Public Delegate Sub DA()

' Each fur step is invoked on the UI thread by Main.firewall.
Public Class ProcessInfo
    Public myPID As Integer
    Public pname As String
    Public pport As String
    Private a1 As alert1, a2 As alert2

    ' Blocked-program popup: create and name it, give it the PID, show it.
    Public Sub fur1()
        a1 = New alert1
        a1.Label2.Text = pname
    End Sub
    Public Sub fur2()
        a1.Label4.Text = myPID
    End Sub
    Public Sub fur3()
        a1.Show()
    End Sub
    Public Sub fur4()
        fur1()
    End Sub
    Public Sub fur5()
        fur2()
    End Sub
    Public Sub fur6()
        fur3()
    End Sub
    Public Sub fur7()
        fur1()
    End Sub
    Public Sub fur8()
        fur2()
    End Sub
    Public Sub fur27()
        fur3()
    End Sub
    Public Sub fur9()
        fur1()
    End Sub
    Public Sub fur10()
        fur2()
    End Sub
    Public Sub fur11()
        fur3()
    End Sub
    Public Sub fur12()
        fur1()
    End Sub
    Public Sub fur13()
        fur2()
    End Sub
    Public Sub fur14()
        fur3()
    End Sub
    Public Sub fur15()
        fur1()
    End Sub
    Public Sub fur16()
        fur2()
    End Sub
    Public Sub fur17()
        fur3()
    End Sub
    Public Sub fur18()
        fur1()
    End Sub
    Public Sub fur19()
        fur2()
    End Sub
    Public Sub fur28()
        fur3()
    End Sub
    Public Sub fur20()
        fur1()
    End Sub
    Public Sub fur21()
        fur2()
    End Sub
    Public Sub fur29()
        fur3()
    End Sub

    ' Prompt for a program in neither list.
    Public Sub fur22()
        a2 = New alert2
        a2.Label2.Text = pname
    End Sub
    Public Sub fur23()
        a2.Label3.Text = Process.GetProcessById(myPID).MainModule.FileName
    End Sub
    Public Sub fur24()
        a2.Label4.Text = myPID
    End Sub
    Public Sub fur25()
        a2.Label5.Text = pport
    End Sub
    Public Sub fur26()
        Dim w As Rectangle = Screen.PrimaryScreen.WorkingArea
        a2.Location = New Point(w.Width - a2.Width, w.Height - a2.Height)
    End Sub
    Public Sub fur30()
        a2.ShowDialog()
        a2.Dispose()
    End Sub
End Class
