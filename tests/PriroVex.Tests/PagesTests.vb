Imports System.ComponentModel
Imports System.IO
Imports System.Reflection

<Collection("app")>
Public Class PagesTests
    ''' <summary>
    ''' Imitates picking a file: it sets FileName and runs the dialog's FileOk handling through
    ''' reflection, so the program reacts as if Open were pressed, with no dialog shown.
    ''' </summary>
    Private Shared Sub ChooseFile(ByVal dialog As OpenFileDialog, ByVal file As String)
        dialog.FileName = file
        GetType(FileDialog).GetMethod("OnFileOk", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dialog, {New CancelEventArgs()})
    End Sub

    <Fact>
    Public Sub NetworkMonitorListsBlocksAndTerminates()
        Dim w = Win
        Dim exe = NewProgram("monitorme")
        ' The program is put on the safe list first, so the firewall loop neither prompts nor
        ' blocks it while it connects.
        UI(Sub() w.safelist.Add(exe))
        Dim p = RunProgram(exe)
        ' This gives the connection time to be established before the table is read.
        Threading.Thread.Sleep(500)
        Act(Sub() Click(w.Button5))
        ' Every connection line of the table read (TextBox1) is listed, from the first one on.
        Assert.Equal(UI(Function() w.TextBox1.Lines.Skip(4).Count(Function(l) l <> "")), UI(Function() w.ListView1.Items.Count))
        ' Columns as asserted: 0 the process id, 1 the protocol, 4 the state, 5 the program name.
        Dim item = UI(Function() w.ListView1.Items.Cast(Of ListViewItem).FirstOrDefault(Function(i) i.SubItems.Count > 5 AndAlso i.SubItems(5).Text = "monitorme"))
        Assert.NotNull(item)
        Assert.Equal(CStr(p.Id), item.Text.Trim())
        Assert.Equal("TCP", item.SubItems(1).Text)
        Assert.Equal("ESTABLISHED", item.SubItems(4).Text)
        UI(Sub() w.ListView1.FocusedItem = item)
        Act(Sub() Click(w.AddToBlockedFilesToolStripMenuItem))
        Assert.Contains(exe & ",block", DirFile("rules.db"))
        Act(Sub() Click(w.TerminateProcessToolStripMenuItem))
        Assert.True(p.WaitForExit(5000))
        ' The log line begins with the row's text as listed, which is not trimmed.
        Assert.Contains(item.Text & " was terminated,", DirFile("logs/logs.txt"))
    End Sub

    <Fact>
    Public Sub RulesAddedShowAndRemovingABlockedOneDeletesItsRule()
        Dim w = Win
        ' Commas in the names check that such paths survive rules.db, whose lines end in ",allow"
        ' or ",block".
        Dim trusted = NewProgram("trusted,rule")
        Dim blocked = NewProgram("blocked,rule")
        UI(Sub() ChooseFile(w.OpenFileDialog1, trusted))
        UI(Sub() ChooseFile(w.OpenFileDialog2, blocked))
        Assert.Contains(trusted & ",allow", DirFile("rules.db"))
        Assert.Contains(blocked & ",block", DirFile("rules.db"))
        ' The page is read back from rules.db, as after a restart.
        UI(Sub() Click(w.Panel9))
        Dim rows = UI(Function() w.ListView3.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "=" & i.SubItems(1).Text).ToList())
        Assert.Contains(trusted & "=Allowed", rows)
        Assert.Contains(blocked & "=Blocked", rows)
        ' The firewall rule is added directly, as blocking would add it, so that its removal can
        ' be checked.
        Shell("netsh advfirewall firewall add rule name=""PriroVex " & blocked & """ dir=out action=block program=""" & blocked & """ enable=yes", AppWinStyle.Hide, True)
        Assert.True(WaitFor(Function() StateFile("netsh_rules.txt").Contains(blocked), 5))

        ' With no row selected, Button6 shows no message.
        Assert.Empty(Act(Sub() Click(w.Button6)))
        UI(Sub() w.ListView3.Items.Cast(Of ListViewItem).First(Function(i) i.Text = blocked).Selected = True)
        Assert.Equal({"The rules were saved."}, Act(Sub() Click(w.Button6)))
        ' Removing the blocked entry must delete both its netsh rule and its rules.db line, and
        ' keep the trusted one.
        Assert.True(WaitFor(Function() Not StateFile("netsh_rules.txt").Contains(blocked), 5))
        Assert.DoesNotContain(blocked, DirFile("rules.db"))
        Assert.Contains(trusted & ",allow", DirFile("rules.db"))
        ' A path with a comma is read back whole at the next start too.
        UI(Sub() w.safelist.Remove(trusted))
        ' loadwhitelist refills safelist from rules.db.
        CallMain("loadwhitelist")
        Assert.True(UI(Function() w.safelist.Contains(trusted)))
        ' Before any rule is saved, the page is empty.
        File.Move(Path.Combine(Dir, "rules.db"), Path.Combine(Temp, "rules.db"))
        Try
            ' Clicking Label8 reloads the rules page while rules.db is moved away.
            Act(Sub() Click(w.Label8))
            Assert.Equal(0, UI(Function() w.ListView3.Items.Count))
        Finally
            ' The file is moved back even on failure, since all tests share this folder.
            File.Move(Path.Combine(Temp, "rules.db"), Path.Combine(Dir, "rules.db"))
        End Try
    End Sub

    <Fact>
    Public Sub LogsShowAndClear()
        Dim w = Win
        ' Log lines are "message,date", and the page splits them into two columns.
        File.AppendAllText(Path.Combine(Dir, "logs", "logs.txt"), "someprogram was blocked,12/16/2026 10:00:00" & vbCrLf)
        UI(Sub() Click(w.Label6))
        Dim rows = UI(Function() w.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToList())
        Assert.Contains("someprogram was blocked|12/16/2026 10:00:00", rows)
        ' Button4 must empty both the list and the file.
        UI(Sub() Click(w.Button4))
        Assert.Equal(0, UI(Function() w.ListView2.Items.Count))
        Assert.Equal("", DirFile("logs/logs.txt"))
    End Sub
End Class
