Imports System.IO

''' <summary>The paid options, with My.Settings.pro set by each test itself.</summary>
<Collection("app")>
Public Class PaidTests
    ''' <summary>
    ''' Sets every TextBox placed directly on the form, not ones nested in containers, and does so
    ''' through Invoke because WinForms controls may only be changed on the thread that created
    ''' them.
    ''' </summary>
    Private Shared Sub Type(ByVal f As Form, ByVal text As String)
        f.Invoke(Sub()
                     For Each t In f.Controls.OfType(Of TextBox)()
                         t.Text = text
                     Next
                 End Sub)
    End Sub

    ''' <summary>
    ''' Returns whatever message box text WaitMessage catches within 2 seconds after OK, and Nothing
    ''' when none shows. BeginInvoke starts the click on the window's thread without this thread
    ''' waiting for it, so this thread can find the login form and fill it in. EndInvoke then waits
    ''' for the click to finish.
    ''' </summary>
    Private Shared Function Login(ByVal button As Button, ByVal password As String) As String
        Dim pending = Win.BeginInvoke(New Action(Sub() Click(button)))
        Dim f = WaitForm("login", 10)
        Type(f, password)
        ClickButton(f, "OK")
        Dim message = WaitMessage(2)
        Win.EndInvoke(pending)
        Return message
    End Function

    <Fact>
    Public Sub PasswordGatesTheProtectedPages()
        Dim w = Win
        Settings.pro = True
        Try
            ' Checking the box opens the "pass" window, so it runs through BeginInvoke and the
            ' test thread types the password. EndInvoke waits until the check has finished.
            Dim pending = w.BeginInvoke(New Action(Sub() w.CheckBox22.Checked = True))
            Dim f = WaitForm("pass", 10)
            Type(f, "s3cret")
            ClickButton(f, "OK")
            w.EndInvoke(pending)
            Assert.True(Settings.passwordset)
            Assert.Equal("s3cret", Settings.password)
            ' Brings scantab to child index 0 first, so a wrong password is seen to leave it in
            ' front.
            UI(Sub() w.scantab.BringToFront())
            Assert.Equal("Access denied: wrong password.", Login(w.Button9, "wrong"))
            Assert.Equal(0, UI(Function() w.scantab.Parent.Controls.GetChildIndex(w.scantab)))
            ' A right password gives no message, and scannertab is brought to the front in place
            ' of scantab.
            Assert.Null(Login(w.Button9, "s3cret"))
            Assert.Equal(0, UI(Function() w.scannertab.Parent.Controls.GetChildIndex(w.scannertab)))
        Finally
            UI(Sub() w.CheckBox22.Checked = False)
            Settings.pro = False
        End Try
        ' Clearing CheckBox22 in the Finally block also clears passwordset.
        Assert.False(Settings.passwordset)
    End Sub

    <Fact>
    Public Sub MemoryWatcherQuarantinesMalwareAndSparesKnownProgramsInSafeMode()
        Dim w = Win
        Settings.pro = True
        ' Each database line is "name|test". "spareme" is also on the complist, so the watcher
        ' must leave that process running even though its name is on the malware list.
        File.WriteAllText(Path.Combine(Dir, "malvendor.db"), "evilapp|test" & vbCrLf & "spareme|test" & vbCrLf)
        File.WriteAllText(Path.Combine(Dir, "complist.db"), "spareme" & vbCrLf)
        CallMain("loaddb")
        Dim evilExe = NewProgram("evilapp")
        Dim evil = RunProgram(evilExe, False)
        Dim spared = RunProgram(NewProgram("spareme"), False)
        Try
            UI(Sub()
                   w.ComboBox3.SelectedItem = "Safe mode"
                   w.CheckBox7.Checked = True
                   w.CheckBox8.Checked = True
               End Sub)
            Assert.Equal("Enabled", UI(Function() w.Label22.Text))
            Assert.True(evil.WaitForExit(20000))
            ' The vault index takes the full original path followed by a comma. The program is
            ' moved into the vault folder under its bare name.
            Assert.True(WaitFor(Function() DirFile("vault.pro").Contains(evilExe & ","), 5))
            Assert.True(File.Exists(Path.Combine(Dir, "vault", "evilapp")))
            Assert.False(File.Exists(evilExe))
            Assert.Contains("evilapp was blocked,", DirFile("logs/logs.txt"))
            Assert.False(spared.HasExited)
            UI(Sub() Click(w.Button8))
            Dim v = WaitForm("vault", 5)
            Assert.Contains(evilExe, UI(Function() v.Controls.OfType(Of ListView)().First().Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()))
            CloseForm(v)
        Finally
            ' Only CheckBox8 and the mode are reset. CheckBox7 is left checked, which is the state
            ' SettingsTests also restores.
            UI(Sub()
                   w.CheckBox8.Checked = False
                   w.ComboBox3.SelectedItem = "Normal mode"
               End Sub)
            ' Kill throws if the process has already exited, so any error is ignored.
            Try : spared.Kill() : Catch : End Try
            Settings.pro = False
        End Try
    End Sub

    <Fact>
    Public Sub ChangingTheDecoyWarnsAndLogs()
        Dim w = Win
        Settings.pro = True
        Try
            UI(Sub() w.CheckBox9.Checked = True)
            ' Appending one character to the decoy document is enough change to raise the warning.
            File.AppendAllText(Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "xvirusfAR.doc"), "x")
            Assert.Contains("was changed: a program may be encrypting your files!", WaitMessage())
            Assert.Contains("xvirusfAR.doc was changed", DirFile("logs/logs.txt"))
        Finally
            UI(Sub() w.CheckBox9.Checked = False)
            Settings.pro = False
        End Try
    End Sub

    <Fact>
    Public Sub LicenseWindowShowsTheSerial()
        Dim w = Win
        Settings.pro = True
        Settings.serial = "TEST-SERIAL-1"
        Try
            UI(Sub() Click(w.Button3))
            Dim f = WaitForm("managelicense", 5)
            ' Searches the Text of the form's top-level controls, joined by spaces, so the serial
            ' may be in any label or box.
            Assert.Contains("TEST-SERIAL-1", UI(Function() String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text))))
            CloseForm(f)
        Finally
            Settings.pro = False
            Settings.serial = ""
        End Try
    End Sub
End Class
