Imports System.IO

''' <summary>The firewall loop, as it runs in the background from the start.</summary>
<Collection("app")>
Public Class FirewallTests
    ''' <summary>
    ''' Sets the modes the background loop reads and turns logging on. Reading Win first makes sure
    ''' the program is started before the settings change.
    ''' </summary>
    Private Shared Sub Mode(ByVal game As Boolean, ByVal auto As Boolean, Optional ByVal agg As String = "Low")
        Dim w = Win
        Settings.gamemode = game
        Settings.automode = auto
        Settings.automodeagg = agg
        Settings.logs = True
    End Sub

    ''' <summary>
    ''' Returns the open alert1 whose Label2 shows the given program name, waiting at most the given
    ''' seconds, or Nothing.
    ''' </summary>
    Private Shared Function Alert1For(ByVal name As String, Optional ByVal seconds As Integer = 20) As Form
        Return WaitForm("alert1", seconds, Function(f) CType(f, PriroVex.alert1).Label2.Text = name)
    End Function

    ''' <summary>
    ''' Does the same for the alert2 prompt that asks about a program.
    ''' </summary>
    Private Shared Function PromptFor(ByVal name As String, Optional ByVal seconds As Integer = 20) As PriroVex.alert2
        Return CType(WaitForm("alert2", seconds, Function(f) CType(f, PriroVex.alert2).Label2.Text = name), PriroVex.alert2)
    End Function

    <Fact>
    Public Sub BlockedProgramGetsItsRuleAndItsAlert()
        Mode(False, False)
        Dim exe = NewProgram("blockme")
        ' The path is put on the block list before the program starts, so the loop should treat it
        ' as blocked rather than ask.
        UI(Sub() Win.blocklist.Add(exe))
        Dim p = RunProgram(exe)
        Try
            Dim a = Alert1For("blockme")
            Assert.NotNull(a)
            ' The alert's Label4 is expected to carry the process id.
            Assert.Equal(CStr(p.Id), UI(Function() CType(a, PriroVex.alert1).Label4.Text))
            ' The netsh rule is expected to be named "PriroVex <path>", with the path as program,
            ' outbound and blocking.
            Assert.True(WaitFor(Function() StateFile("netsh_rules.txt").Contains("PriroVex " & exe & "|" & exe & "|out|block"), 5))
            Assert.True(WaitFor(Function() DirFile("logs/logs.txt").Contains("blockme was blocked,"), 5))
            ' The rule is added once: later polls find the path in tempblock.
            CloseForm(a)
            ' Eight seconds gives several polls the chance to raise a second alert, and none may
            ' appear.
            Assert.Null(Alert1For("blockme", 8))
        Finally
            Try : p.Kill() : Catch : End Try
        End Try
    End Sub

    <Fact>
    Public Sub UnknownProgramIsAskedAndBlockOrAllowIsStored()
        Mode(False, False)
        Dim blocked = RunProgram(NewProgram("askblock"))
        Try
            Dim prompt = PromptFor("askblock")
            Assert.NotNull(prompt)
            Dim exe = UI(Function() prompt.Label3.Text)
            ' Label3 holds the full path, which matches the running process's main module.
            Assert.Equal(blocked.MainModule.FileName, exe)
            ' Label5, the remote port, must not be empty.
            Assert.NotEqual("", UI(Function() prompt.Label5.Text))
            ClickButton(prompt, "Block")
            ' Block must both store the rule in rules.db and add a firewall rule.
            Assert.True(WaitFor(Function() DirFile("rules.db").Contains(exe & ",block"), 5))
            Assert.True(WaitFor(Function() StateFile("netsh_rules.txt").Contains(exe & "|out|block"), 5))
        Finally
            Try : blocked.Kill() : Catch : End Try
        End Try
        Dim allowed = RunProgram(NewProgram("askallow"))
        Try
            Dim prompt = PromptFor("askallow")
            Assert.NotNull(prompt)
            Dim exe = UI(Function() prompt.Label3.Text)
            ClickButton(prompt, "Allow")
            Assert.True(WaitFor(Function() DirFile("rules.db").Contains(exe & ",allow"), 5))
            ' Once it is allowed, the program is not asked about again.
            Assert.Null(PromptFor("askallow", 8))
        Finally
            Try : allowed.Kill() : Catch : End Try
        End Try
    End Sub

    <Fact>
    Public Sub GameModeActsOnlyOnBlockedPrograms()
        ' Auto mode High is also on, so an unknown program left off the block list shows that game
        ' mode takes precedence.
        Mode(True, True, "High")
        Dim blockedExe = NewProgram("gameblocked")
        UI(Sub() Win.blocklist.Add(blockedExe))
        Dim unknown = RunProgram(NewProgram("gameunknown"))
        Dim blocked = RunProgram(blockedExe)
        Try
            Assert.NotNull(Alert1For("gameblocked"))
            ' Seven seconds without a prompt counts as the unknown program being left alone.
            Assert.Null(PromptFor("gameunknown", 7))
            Assert.False(UI(Function() Win.blocklist.Contains(unknown.MainModule.FileName)))
        Finally
            Try : unknown.Kill() : Catch : End Try
            Try : blocked.Kill() : Catch : End Try
            ' Normal mode is restored for later tests, which share the one running program.
            Mode(False, False)
        End Try
    End Sub

    <Fact>
    Public Sub AutoModeHighBlocksAndLowTrustsUnknownPrograms()
        Mode(False, True, "High")
        Dim high = RunProgram(NewProgram("autohigh"))
        Try
            Assert.NotNull(Alert1For("autohigh"))
            ' High puts an unknown program on the block list and raises the blocked alert.
            Assert.True(UI(Function() Win.blocklist.Contains(high.MainModule.FileName)))
            ' Later polls add it to the list no more.
            Assert.False(WaitFor(Function() UI(Function() Win.blocklist.Where(Function(f) f = high.MainModule.FileName).Count > 1), 8))
            Mode(False, True, "Low")
            Dim low = RunProgram(NewProgram("autolow"))
            Try
                Dim exe = low.MainModule.FileName
                ' Low adds it to the safe list instead, with no prompt and no alert.
                Assert.True(WaitFor(Function() UI(Function() Win.safelist.Contains(exe))))
                Assert.Null(PromptFor("autolow", 1))
                Assert.Null(Alert1For("autolow", 1))
                Assert.False(WaitFor(Function() UI(Function() Win.safelist.Where(Function(f) f = exe).Count > 1), 8))
            Finally
                Try : low.Kill() : Catch : End Try
            End Try
        Finally
            Try : high.Kill() : Catch : End Try
            Mode(False, False)
        End Try
    End Sub

    <Fact>
    Public Sub FirewallSwitchedOffAsksNothing()
        Mode(False, False)
        ' CheckBox6 is the firewall switch. It is turned back on in Finally so that later tests
        ' see the firewall running.
        UI(Sub() Win.CheckBox6.Checked = False)
        Dim p = RunProgram(NewProgram("firewalloff"))
        Try
            Assert.Null(PromptFor("firewalloff", 9))
        Finally
            Try : p.Kill() : Catch : End Try
            UI(Sub() Win.CheckBox6.Checked = True)
        End Try
    End Sub
End Class
