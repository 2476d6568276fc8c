Imports System.IO

<Collection("app")>
Public Class StartTests
    <Fact>
    Public Sub StartMakesItsFilesAndShowsItsStatus()
        Dim w = Win
        Assert.True(File.Exists(Path.Combine(Dir, "logs", "logs.txt")))
        Assert.True(Directory.Exists(Path.Combine(Dir, "vault")))
        Assert.True(File.Exists(Path.Combine(Dir, "vault.pro")))
        Assert.True(File.Exists(Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "xvirusfAR.doc")))
        Assert.Equal("Protected", UI(Function() w.Label10.Text))
        Assert.Equal("Free version", UI(Function() w.Label20.Text))
        Assert.Equal("Enabled", UI(Function() w.Label3.Text))
        Assert.True(UI(Function() w.NotifyIcon1.Visible AndAlso w.NotifyIcon1.ContextMenuStrip Is w.ContextMenuStrip1))
        ' A new install sets the stored database versions back, so the next check downloads them.
        Assert.Equal("0", Settings.malvendor)
    End Sub

    <Fact>
    Public Sub CloseButtonHidesTrayOpenShowsAndTrayCloseAsks()
        Dim w = Win
        ' Out of the taskbar, as a -boot start leaves it; were the start run again, it would add the logon task.
        UI(Sub() w.ShowInTaskbar = False)
        Settings.startup = True
        UI(Sub() Click(w.Button1))
        Assert.False(UI(Function() w.Visible))
        UI(Sub() Click(w.ToolStripMenuItem1))
        Assert.True(UI(Function() w.Visible AndAlso w.ShowInTaskbar))
        Dim tasks = Path.Combine(Temp, "state", "tasks")
        Assert.False(WaitFor(Function() Directory.Exists(tasks) AndAlso Directory.GetFiles(tasks).Any(), 3))
        Settings.startup = False
        Dim asked = Act(Sub() Click(w.CloseToolStripMenuItem), DialogResult.No)
        Assert.Equal({"Do you really want to close PriroVex?"}, asked)
        Assert.True(UI(Function() w.Visible))
    End Sub
End Class
