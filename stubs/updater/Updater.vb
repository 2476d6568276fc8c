' Stand-in for the vendor's updater, which the firewall downloads and starts with
' -silentupdate. It only records that it ran: it appends "ran with: <arguments>,<date>"
' to updater.log beside its own exe.
Module Updater
    Sub Main(args As String())
        Dim exe As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        Dim log As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(exe), "updater.log")
        System.IO.File.AppendAllText(log, "ran with: " & String.Join(" ", args) & "," & Date.Now & Environment.NewLine)
    End Sub
End Module
