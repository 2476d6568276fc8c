Imports System.IO

''' <summary>
''' xunit does not run tests of the same collection in parallel, so these tests share the one main
''' window without racing.
''' </summary>
<Collection("app")>
Public Class SettingsTests
    <Fact>
    Public Sub SettingsAreKeptAcrossAReload()
        Dim w = Win
        Try
            UI(Sub()
                   w.CheckBox3.Checked = True
                   w.CheckBox7.Checked = False
                   w.ComboBox2.SelectedItem = "High"
                   w.ComboBox3.SelectedItem = "Safe mode"
               End Sub)
            ' Reload reads the settings back from storage. The asserts after it pass only if the
            ' control handlers saved each change at once.
            Settings.Reload()
            Assert.True(Settings.gamemode)
            Assert.False(Settings.plogs)
            Assert.Equal("High", Settings.automodeagg)
            Assert.Equal("Safe mode", Settings.memoryagg)
            Assert.Equal("English", Settings.lang)
            ' Pushes the reloaded settings back into the controls, so the window shows the stored
            ' values.
            CallMain("loadingsettings")
            Assert.True(UI(Function() w.CheckBox3.Checked AndAlso Not w.CheckBox7.Checked))
            Assert.Equal("High", UI(Function() w.ComboBox2.Text))
            Assert.Equal("Safe mode", UI(Function() w.ComboBox3.Text))
        Finally
            ' Puts back the values the other tests expect: CheckBox7 checked, "Low" and "Normal
            ' mode".
            UI(Sub()
                   w.CheckBox3.Checked = False
                   w.CheckBox7.Checked = True
                   w.ComboBox2.SelectedItem = "Low"
                   w.ComboBox3.SelectedItem = "Normal mode"
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub FirewallSwitchChangesTheStatus()
        Dim w = Win
        UI(Sub() w.CheckBox6.Checked = False)
        Assert.Equal("Not protected", UI(Function() w.Label10.Text))
        Assert.Equal("Disabled", UI(Function() w.Label3.Text))
        Assert.False(Settings.firewall)
        UI(Sub() w.CheckBox6.Checked = True)
        Assert.Equal("Protected", UI(Function() w.Label10.Text))
        Assert.Equal("Enabled", UI(Function() w.Label3.Text))
    End Sub

    <Fact>
    Public Sub StartWithWindowsCreatesAndDeletesTheLogonTask()
        Dim w = Win
        ' The task file is looked for under the test's Temp state folder, where the test setup
        ' directs logon task files.
        Dim task = Path.Combine(Temp, "state", "tasks", "Xvirusfirewallstartup.xml")
        UI(Sub() w.CheckBox1.Checked = True)
        Assert.True(WaitFor(Function() File.Exists(task), 10))
        Assert.Contains("xvirusstart.exe", File.ReadAllText(task))
        UI(Sub() w.CheckBox1.Checked = False)
        Assert.True(WaitFor(Function() Not File.Exists(task), 10))
        Assert.False(Settings.startup)
    End Sub

    <Fact>
    Public Sub FreeUserIsRefusedThePaidOptions()
        Dim w = Win
        Settings.pro = False
        ' Each paid box must refuse the check, stay unchecked and open a Buypro window. That
        ' window is closed each time, so the next WaitForm finds the fresh one.
        For Each box In {w.CheckBox8, w.CheckBox9, w.CheckBox10}
            Assert.All(Act(Sub() box.Checked = True), Sub(m) Assert.Equal("This feature needs PriroVex Pro.", m))
            Assert.False(UI(Function() box.Checked))
            CloseForm(WaitForm("Buypro", 5))
        Next
        Assert.False(Settings.memoryw OrElse Settings.ransom OrElse Settings.cloud)
        ' The vault button only shows the message, while the license button opens Buypro instead.
        Assert.Equal({"This feature needs PriroVex Pro."}, Act(Sub() Click(w.Button8)))
        Act(Sub() Click(w.Button3))
        Assert.NotNull(WaitForm("Buypro", 5))
        CloseForm(WaitForm("Buypro", 5))
    End Sub
End Class
