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
    End Sub
End Class
