Imports System.IO

<Collection("app")>
Public Class UpdateTests
    ''' <summary>
    ''' Www holds one folder per host with the served path under it, so a file written here is what
    ''' the program downloads from that URL.
    ''' </summary>
    Private Shared Sub Serve(ByVal file As String, ByVal text As String)
        IO.File.WriteAllText(Path.Combine(Www, file), text)
    End Sub

    ''' <summary>
    ''' Treats Button10 being enabled again as the sign that a check has ended, waiting up to 30
    ''' seconds.
    ''' </summary>
    Private Shared Function CheckDone() As Boolean
        Return WaitFor(Function() UI(Function() Win.Button10.Enabled), 30)
    End Function

    <Fact>
    Public Sub CheckDownloadsNewerDatabasesThenIsUpToDate()
        Dim w = Win
        ' Stored versions of 4 mean only a served number of 5 counts as newer. compv at 4 leaves
        ' the complist untouched in this first round.
        Settings.malvendor = "4"
        Settings.complist = "4"
        ' A database that fails to download is neither copied nor recorded.
        Serve("cloud.vendor-site.example/database/vendornumber.txt", "5")
        Serve("cloud.vendor-site.example/database/compv.txt", "4")
        ' With the served file deleted, the malware download fails. The stored version must stay
        ' at 4 and the local file must keep its contents.
        File.Delete(Path.Combine(Www, "cloud.vendor-site.example/database/malvendor.db"))
        File.WriteAllText(Path.Combine(Dir, "malvendor.db"), "kept.exe|test" & vbCrLf)
        Assert.Empty(Act(Sub() Click(w.Button10)))
        Assert.True(CheckDone())
        Assert.Equal("4", Settings.malvendor)
        Assert.Equal("kept.exe|test" & vbCrLf, DirFile("malvendor.db"))

        Serve("cloud.vendor-site.example/database/vendornumber.txt", "5")
        Serve("cloud.vendor-site.example/database/compv.txt", "5")
        Serve("cloud.vendor-site.example/database/malvendor.db", "newmalware.exe|test" & vbCrLf)
        Serve("cloud.vendor-site.example/database/complist.db", "newgood.exe" & vbCrLf)
        Assert.Empty(Act(Sub() Click(w.Button10)))
        ' Both versions must reach 5 before the files are compared.
        Assert.True(WaitFor(Function() Settings.malvendor = "5" AndAlso Settings.complist = "5", 30))
        Assert.True(CheckDone())
        Assert.Equal("newmalware.exe|test" & vbCrLf, DirFile("malvendor.db"))
        Assert.Equal("newgood.exe" & vbCrLf, DirFile("complist.db"))
        Assert.Equal(Settings.lu, UI(Function() w.Label23.Text))

        ' Both served numbers now equal the stored ones, so this check reports it is up to date.
        Assert.Empty(Act(Sub() Click(w.Button10)))
        Assert.Equal("PriroVex is up to date.", WaitMessage())
        Assert.True(CheckDone())
    End Sub

    <Fact>
    Public Sub AnotherVersionIsLoggedAndTheUpdaterStarted()
        Dim w = Win
        File.Copy(Path.Combine(Root, "stubs", "updater", "bin", "Debug", "net48", "updater.exe"), Path.Combine(Www, "updates.example", "download", "updater.exe"), True)
        ' Any served version other than Application.ProductVersion counts as another version. The
        ' Finally block serves the real one again so later checks see none.
        Serve("vendor-site.example/download/fv.txt", "9.9.9.9")
        Try
            Act(Sub() Click(w.Button10))
            Assert.True(WaitFor(Function() DirFile("updater.log").Contains("ran with: -silentupdate,"), 30))
            Assert.Contains("A new version is available,", DirFile("logs/logs.txt"))
            Assert.True(CheckDone())
        Finally
            Serve("vendor-site.example/download/fv.txt", Application.ProductVersion)
        End Try
    End Sub

    <Fact>
    Public Sub FailedCheckSaysSoAndALaterClickChecksAgain()
        Dim w = Win
        ' With the server stopped every download fails. A later click must still run a full check,
        ' shown by the message at 316.
        StopServer()
        File.WriteAllText(Path.Combine(Dir, "malvendor.db"), "offline.exe|test" & vbCrLf)
        Try
            Assert.Empty(Act(Sub() Click(w.Button10)))
            Assert.Equal("Could not check for updates. Check your internet connection.", WaitMessage())
            Assert.True(CheckDone())
            ' The databases on disk are loaded all the same.
            Assert.True(WaitFor(Function() CType(GetType(PriroVex.Main).GetField("malvendor", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(w), List(Of String)).Contains("offline.exe"), 5))
        Finally
            StartServer()
        End Try
        Assert.Empty(Act(Sub() Click(w.Button10)))
        Assert.NotNull(WaitMessage())
        Assert.True(CheckDone())
    End Sub
End Class
