' Runs a background firewall that polls the connections netstat reports, and holds the main form's
' firewall and option handlers. firewall loops until the form is disposed. Each pass it parses
' netstat output, finds the process that owns each connection, and checks that program's path
' against blocklist, safelist and tempblock. Game mode, auto mode or interactive mode decides
' whether it then calls addrule and raises alerts or prompts through Invoke. listfire runs the
' same netstat command to fill ListView1, and the terminate, block and trust menu commands act on
' the focused row's PID; block and trust rewrite rules.db from both lists. loadingsettings copies
' saved settings into the controls while loadsett is set, and the CheckedChanged handlers write
' changes back to My.Settings, which the polling loop reads on its next pass.
Imports Microsoft.Win32
Imports System.IO
Imports System.Net.Sockets
Imports System.Threading

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Program paths tested only with Contains before addrule; a path found here does not get
    ''' another rule from this loop.
    ''' </summary>
    Public tempblock As New List(Of String)
    ''' <summary>
    ''' Trusted program paths. The polling thread and the menu handlers both read and add to this
    ''' list, and it is written to rules.db with the rulesafe tag.
    ''' </summary>
    Public safelist As New List(Of String)
    ''' <summary>
    ''' Blocked program paths, shared like safelist and written to rules.db with the ruleblock tag.
    ''' </summary>
    Public blocklist As New List(Of String)
    ''' <summary>
    ''' While False, every pass of firewall stops at its first connection line, so nothing is
    ''' checked until it turns True again.
    ''' </summary>
    Public blockedfire As Boolean = True
    ''' <summary>
    ''' True only inside loadingsettings, so handlers that test it ignore the control changes made
    ''' while loading.
    ''' </summary>
    Dim loadsett As Boolean
    Dim exepath As String
    Dim cdrive As String
    ''' <summary>
    ''' Display texts placed in Label3, Label22, ComboBox2 and ComboBox3 to show the saved settings.
    ''' </summary>
    Dim disabledd, enabledd As String
    Dim highf, lowf As String
    Dim paranoidm, safem, normalm As String
    Dim networkterminate As String
    Public needpro As String
    ''' <summary>
    ''' Second field of each rules.db line, after a comma; safelist paths get rulesafe and blocklist
    ''' paths get ruleblock.
    ''' </summary>
    Public rulesafe As String = "allow"
    Public ruleblock As String = "block"

    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' Body of the polling loop. The firewall setting is read fresh on every pass, so toggling
    ''' CheckBox6 takes effect within one sleep interval.
    ''' </summary>
    Private Sub firewall()
        Dim strnetst As String
        Dim strline As String
        Dim strremote As String
        Dim b As Integer
        Do
            If My.Settings.firewall Then
                Dim myProcess1 As New ProcessInfo()
                Dim aProcess As New Process()
                ' -n keeps addresses numeric, -o adds the owning PID as the last column and -a
                ' includes listening ports, which gives the fixed-width layout the slicing below
                ' expects.
                Dim aStartInfo As New ProcessStartInfo("cmd.exe", "/C netstat -n -o -a")
                aStartInfo.UseShellExecute = False
                aStartInfo.CreateNoWindow = True
                aStartInfo.WindowStyle = ProcessWindowStyle.Hidden
                aStartInfo.RedirectStandardOutput = True
                aProcess.StartInfo = aStartInfo
                aProcess.Start()
                ' The output is read to the end before WaitForExit; waiting first could block if
                ' netstat filled the pipe buffer.
                Using myStreamReader As StreamReader = aProcess.StandardOutput
                    strnetst = myStreamReader.ReadToEnd()
                End Using
                aProcess.WaitForExit()
                ' CRLF is listed first so that a Windows line break counts as one separator. Empty
                ' entries are kept and skipped by the blank-line test.
                Dim lines() As String = strnetst.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)
                aProcess.Close()
                ' From here a runtime error on a line resumes at the next statement, so a process
                ' that exits between netstat and GetProcessById does not end the pass.
                On Error Resume Next
                ' Index 4 skips netstat's heading block: a blank line, the title, another blank
                ' line and the column header.
                For b = 4 To lines.Count - 1
                    If blockedfire = True Then
                        strline = lines(b)
                        If Not strline = "" Then
                            Dim adrs() As String = Split(Trim(strline), " ")
                            ' Fixed-width slicing: the 22 characters that start 46 characters from
                            ' the end of the line form the foreign-address column.
                            strremote = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(strline, 46), 22)
                            ' The last five characters of the line are taken as the owning PID.
                            myProcess1.myPID = Microsoft.VisualBasic.Right(strline, 5)
                            myProcess1.pname = System.Diagnostics.Process.GetProcessById(myProcess1.myPID).ProcessName
                            ' When getfile returns False, the connection is left alone.
                            If getfile(myProcess1.myPID) = False Then Continue For
                            ' By this point exepath must hold the program's path. When it is empty,
                            ' the connection is skipped in every mode.
                            If exepath = "" Then Continue For
                            ' Modes are tested in order: game mode wins over auto mode, and
                            ' interactive handling runs only when both are off.
                            If My.Settings.gamemode = True Then
                                ' In game mode only blocklisted programs are acted on, and nothing
                                ' ever prompts.
                                If blocklist.Contains(exepath) Then
                                    ' The process named System is never blocked or alerted on.
                                    If Not myProcess1.pname.ToLower = "system" Then
                                        ' When isenabledd is True, a path already in tempblock
                                        ' skips both the rule and the alert. In the other branch
                                        ' the alert is raised even when addrule is skipped.
                                        If isenabledd() = True Then
                                            If tempblock.Contains(exepath) Then Continue For
                                            addrule(exepath)
                                            ' Invoke runs each step on the form's thread, one
                                            ' after another, because this loop does not run on the
                                            ' UI thread.
                                            Invoke(New DA(AddressOf myProcess1.newalert)) : Invoke(New DA(AddressOf myProcess1.alertpid)) : Invoke(New DA(AddressOf myProcess1.showalert))
                                        Else
                                            Invoke(New DA(AddressOf myProcess1.newalert)) : Invoke(New DA(AddressOf myProcess1.alertpid)) : Invoke(New DA(AddressOf myProcess1.showalert))
                                        End If
                                    End If
                                Else : Continue For
                                End If

                            ElseIf My.Settings.automode = True Then
                                ' High aggressiveness blocks every program not in safelist and
                                ' also adds it to blocklist, once.
                                If My.Settings.automodeagg = "High" Then
                                    If safelist.Contains(exepath) Then Continue For
                                    If Not myProcess1.pname.ToLower = "system" Then
                                        If isenabledd() = True Then
                                            ' The path is added to blocklist before the tempblock
                                            ' check, so it is remembered as blocked even when no
                                            ' new rule is added.
                                            If Not blocklist.Contains(exepath) Then blocklist.Add(exepath)
                                            If tempblock.Contains(exepath) Then Continue For
                                            addrule(exepath)
                                            Invoke(New DA(AddressOf myProcess1.newalert)) : Invoke(New DA(AddressOf myProcess1.alertpid)) : Invoke(New DA(AddressOf myProcess1.showalert))
                                        Else
                                            If Not tempblock.Contains(exepath) Then addrule(exepath)
                                            Invoke(New DA(AddressOf myProcess1.newalert)) : Invoke(New DA(AddressOf myProcess1.alertpid)) : Invoke(New DA(AddressOf myProcess1.showalert))
                                        End If
                                    End If
                                Else
                                    ' Low auto mode acts only on programs already in blocklist.
                                    If blocklist.Contains(exepath) Then
                                        If Not myProcess1.pname.ToLower = "system" Then
                                            If isenabledd() = True Then
                                                If tempblock.Contains(exepath) Then Continue For
                                                addrule(exepath)
                                                Invoke(New DA(AddressOf myProcess1.newalert)) : Invoke(New DA(AddressOf myProcess1.alertpid)) : Invoke(New DA(AddressOf myProcess1.showalert))
                                            Else
                                                If Not tempblock.Contains(exepath) Then addrule(exepath)
                                                Invoke(New DA(AddressOf myProcess1.newalert)) : Invoke(New DA(AddressOf myProcess1.alertpid)) : Invoke(New DA(AddressOf myProcess1.showalert))
                                            End If
                                        End If
                                    Else
                                        ' In low auto mode a program that is not blocked is
                                        ' learned as trusted, once.
                                        If Not safelist.Contains(exepath) Then safelist.Add(exepath)
                                    End If
                                End If
                            Else
                                ' Interactive mode: trusted programs are passed over first.
                                If safelist.Contains(exepath) Then Continue For
                                If blocklist.Contains(exepath) Then
                                    If Not myProcess1.pname.ToLower = "system" Then
                                        If isenabledd() = True Then
                                            If tempblock.Contains(exepath) Then Continue For
                                            addrule(exepath)
                                            Invoke(New DA(AddressOf myProcess1.newalert)) : Invoke(New DA(AddressOf myProcess1.alertpid)) : Invoke(New DA(AddressOf myProcess1.showalert))
                                            ' Continue For ends handling here, so a blocklisted
                                            ' program is never also prompted about.
                                            Continue For
                                        Else
                                            If Not tempblock.Contains(exepath) Then addrule(exepath)
                                            Invoke(New DA(AddressOf myProcess1.newalert)) : Invoke(New DA(AddressOf myProcess1.alertpid)) : Invoke(New DA(AddressOf myProcess1.showalert))
                                            Continue For
                                        End If
                                    End If
                                End If
                                ' Only a program in neither list reaches the prompt.
                                If Not safelist.Contains(exepath) Then
                                    If Not myProcess1.pname.ToLower = "system" Then
                                        If Not blocklist.Contains(exepath) Then
                                            ' The prompt steps run in order on the form's thread.
                                            ' pport is set between the two groups so that
                                            ' promptport sees the current port.
                                            Invoke(New DA(AddressOf myProcess1.newprompt)) : Invoke(New DA(AddressOf myProcess1.promptpath)) : Invoke(New DA(AddressOf myProcess1.promptpid))
                                            Dim ip As String
                                            Dim po() As String
                                            ' The remote column is split at ":" and the second
                                            ' piece is taken as the port; a remote ending in
                                            ' ":443" gives pport "443".
                                            po = strremote.Split(":")
                                            ip = po(0)
                                            myProcess1.pport = po(1)
                                            Invoke(New DA(AddressOf myProcess1.promptport)) : Invoke(New DA(AddressOf myProcess1.placeprompt)) : Invoke(New DA(AddressOf myProcess1.showprompt))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        Exit For
                    End If
                Next
                ' Poll every three seconds while the firewall is on, and every six while it is
                ' off.
                Thread.Sleep(3000)
            Else
                Thread.Sleep(6000)
            End If
            ' The loop ends with the window, so that the program can exit.
        Loop Until IsDisposed
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from a fresh netstat run.
    ''' </summary>
    Private Sub UpdateListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateListToolStripMenuItem.Click
        listfire()
    End Sub
    Private Sub TerminateProcessToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TerminateProcessToolStripMenuItem.Click
        ' The log line is written before the kill is tried, so it is logged even when the kill
        ' fails. With no row chosen there is nothing to end.
        If ListView1.FocusedItem Is Nothing Then Exit Sub
        ' Appends a line of PID, the networkterminate text, a comma and the current date-time to
        ' logs\logs.txt under the program folder.
        Dim logfile As New StreamWriter(Application.StartupPath + "\logs\logs.txt", True)
        logfile.WriteLine(ListView1.FocusedItem.Text + networkterminate + "," + CStr(DateTime.Now))
        logfile.Close()
        Dim procname As String = ""
        ' Failed lookups or kills no longer raise errors, so one process that cannot be ended does
        ' not stop the others.
        On Error Resume Next
        procname = System.Diagnostics.Process.GetProcessById(ListView1.FocusedItem.Text).ProcessName
        ' Every running process with the same name as the selected PID's process is killed, not
        ' only that PID.
        For Each p As Process In System.Diagnostics.Process.GetProcesses
            If p.ProcessName = procname Then
                p.Kill()
            End If
        Next
        ' The list is rebuilt so that ended connections disappear.
        listfire()
    End Sub
    ''' <summary>
    ''' Resolves the focused row's PID to its executable path, adds it to blocklist and saves the
    ''' rules. Errors go to a message box; with no row chosen, FocusedItem is Nothing and the lookup
    ''' throws.
    ''' </summary>
    Private Sub AddToBlockedFilesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddToBlockedFilesToolStripMenuItem.Click
        Dim fpath As String
        Try
            ' MainModule can throw for processes this program may not inspect; the Catch below
            ' shows that as a message.
            fpath = System.Diagnostics.Process.GetProcessById(ListView1.FocusedItem.Text).MainModule.FileName
            blocklist.Add(fpath)
            ' The file is rewritten in full, not appended: safelist entries first, then blocklist.
            ' With safelist {C:\a.exe} and blocklist {C:\b.exe}, it holds "C:\a.exe,allow" then
            ' "C:\b.exe,block".
            Dim Key As New StreamWriter(Application.StartupPath + "\" + "rules.db")
            Dim cnts As Integer
            For cnts = 0 To safelist.Count - 1
                Key.WriteLine(safelist.Item(cnts) + "," + rulesafe)
            Next cnts
            For cnts = 0 To blocklist.Count - 1
                Key.WriteLine(blocklist.Item(cnts) + "," + ruleblock)
            Next cnts
            Key.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the block command, but the path goes into safelist; the whole rules.db is
    ''' rewritten the same way.
    ''' </summary>
    Private Sub AddToTrustedFilesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddToTrustedFilesToolStripMenuItem.Click
        Dim fpath As String
        Try
            fpath = System.Diagnostics.Process.GetProcessById(ListView1.FocusedItem.Text).MainModule.FileName
            safelist.Add(fpath)
            Dim Key As New StreamWriter(Application.StartupPath + "\" + "rules.db")
            Dim cnts As Integer
            For cnts = 0 To safelist.Count - 1
                Key.WriteLine(safelist.Item(cnts) + "," + rulesafe)
            Next cnts
            For cnts = 0 To blocklist.Count - 1
                Key.WriteLine(blocklist.Item(cnts) + "," + ruleblock)
            Next cnts
            Key.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one row per netstat line. Columns are PID, protocol, local address,
    ''' remote address, state and process name.
    ''' </summary>
    Private Sub listfire()
        ListView1.Items.Clear()
        Dim p As New Process()
        Dim si As New ProcessStartInfo("cmd.exe", "/C netstat -n -o -a")
        si.UseShellExecute = False
        si.CreateNoWindow = True
        si.WindowStyle = ProcessWindowStyle.Hidden
        si.RedirectStandardOutput = True
        p.StartInfo = si
        p.Start()
        Dim cp As String
        Using stdOutput As StreamReader = p.StandardOutput
            cp = stdOutput.ReadToEnd()
        End Using
        ' The raw output is stored in TextBox1 and parsed back through its Lines.
        TextBox1.Text = cp
        p.WaitForExit()
        Dim adrs() As String
        Dim ctu As Integer
        Dim prot As String
        Dim src As String
        Dim remote As String
        Dim state As String
        Dim pid As String
        ' Starts at index 4 to skip netstat's heading block, as firewall does.
        For ctu = 4 To TextBox1.Lines.Count - 1
            Dim str As String = TextBox1.Lines(ctu)
            If Not str = "" Then
                ' A failing line does not stop the listing; later statements still run.
                On Error Resume Next
                adrs = Split(Trim(str), " ")
                prot = adrs(0)
                src = Trim(adrs(4))
                ' State, remote and PID come from fixed offsets counted from the end of the line,
                ' matching netstat's column widths.
                state = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(str, 21), 15)
                remote = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(str, 46), 22)
                pid = Microsoft.VisualBasic.Right(str, 5)
                Dim l As New ListViewItem(pid)
                l.SubItems.Add(Trim(prot))
                l.SubItems.Add(Trim(src))
                l.SubItems.Add(Trim(remote))
                l.SubItems.Add(Trim(state))
                ' The PID text is converted to a number for the lookup; a process that has exited
                ' makes this call fail.
                l.SubItems.Add(System.Diagnostics.Process.GetProcessById(pid).ProcessName)
                ListView1.Items.AddRange(New ListViewItem() {l})
            End If
        Next ctu
    End Sub
    ''' <summary>
    ''' Copies saved settings into the controls and their labels. loadsett stays True throughout, so
    ''' the startup and password handlers do not act on these programmatic changes.
    ''' </summary>
    Private Sub loadingsettings()
        loadsett = True
        ComboBox1.SelectedItem = My.Settings.lang
        ' The watcher follows the Documents folder, and it raises events only when the ransom
        ' setting is on.
        FileSystemWatcher1.Path = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If My.Settings.startup = True Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        If My.Settings.gamemode = True Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If
        If My.Settings.passwordset = True Then
            CheckBox22.Checked = True
        Else
            CheckBox22.Checked = False
        End If
        If My.Settings.update = True Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If
        If My.Settings.ransom = True Then
            CheckBox9.Checked = True
            FileSystemWatcher1.EnableRaisingEvents = True
        Else
            CheckBox9.Checked = False
            FileSystemWatcher1.EnableRaisingEvents = False
        End If
        If My.Settings.cloud = True Then
            CheckBox10.Checked = True
        Else
            CheckBox10.Checked = False
        End If
        If My.Settings.plogs = True Then
            CheckBox7.Checked = True
        Else
            CheckBox7.Checked = False
        End If
        If My.Settings.memoryw = True Then
            CheckBox8.Checked = True
            Label22.Text = enabledd
        Else
            CheckBox8.Checked = False
            Label22.Text = disabledd
        End If
        ComboBox3.SelectedItem = My.Settings.memoryagg
        ' The saved value is a fixed English key; the combo shows the matching display text
        ' instead.
        If My.Settings.memoryagg = "Paranoid mode" Then
            ComboBox3.Text = paranoidm
        ElseIf My.Settings.memoryagg = "Safe mode" Then
            ComboBox3.Text = safem
        ElseIf My.Settings.memoryagg = "Normal mode" Then
            ComboBox3.Text = normalm
        End If
        If My.Settings.automode = True Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If
        If My.Settings.automodeagg = "High" Then
            ComboBox2.Text = highf
        ElseIf My.Settings.automodeagg = "Low" Then
            ComboBox2.Text = lowf
        End If
        If My.Settings.logs = True Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If
        If My.Settings.firewall = True Then
            CheckBox6.Checked = True
            Label3.Text = enabledd
        Else
            CheckBox6.Checked = False
            Label3.Text = disabledd
        End If
        ' Label23 shows the saved lu value as text.
        Label23.Text = My.Settings.lu
        ' Cleared last, so later user clicks are handled normally again.
        loadsett = False
    End Sub
    ''' <summary>
    ''' Cloud option for pro users only. This handler does not test loadsett, so it also runs when
    ''' loadingsettings sets the box.
    ''' </summary>
    Private Sub CheckBox10_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox10.CheckedChanged
        If My.Settings.pro = True Then
            If CheckBox10.Checked = True Then
                My.Settings.cloud = True
            Else
                My.Settings.cloud = False
            End If
            My.Settings.Save()
        Else
            ' Non-pro users get the box cleared again, plus the purchase form and a message.
            CheckBox10.Checked = False
            Buypro.Show()
            MsgBox(needpro, MsgBoxStyle.Information)
        End If
    End Sub
    ''' <summary>
    ''' Saves the chosen language, then calls load_lng.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        My.Settings.lang = ComboBox1.SelectedItem
        My.Settings.Save()
        load_lng()
    End Sub
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        If My.Settings.pro = True Then
            vault.Show()
        Else
            MsgBox(needpro, MsgBoxStyle.Information)
        End If
    End Sub
    ''' <summary>
    ''' Skipped during loading, so restoring the saved state does not add or remove the startup
    ''' entry again.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.CheckedChanged
        If Not loadsett = True Then
            If CheckBox1.Checked = True Then
                My.Settings.startup = True
                AddCurrentKey()
            Else
                My.Settings.startup = False
                removecurrentkey()
            End If
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Makes the program start at logon. Major version 5 uses a per-user Run registry value; other
    ''' versions use a scheduled task built from an XML file.
    ''' </summary>
    Private Sub AddCurrentKey()
        Dim sysver As OperatingSystem = Environment.OSVersion
        If sysver.Version.Major = 5 Then
            Try
                ' The value is written only when it is absent, so an existing entry is left
                ' unchanged.
                If My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).GetValue("Firewallstart", Nothing) Is Nothing Then
                    My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).SetValue("Firewallstart", Application.ExecutablePath)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        Else
            Try
                ' The XML is written only once. A file already there is reused as it is.
                If Not File.Exists(cdrive + "\firewallstartup.xml") Then
                    ' The file is opened as Unicode, which matches the UTF-16 declared on its
                    ' first line.
                    Dim Key As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(cdrive + "\firewallstartup.xml", False, System.Text.Encoding.Unicode)
                    Key.WriteLine("<?xml version=""1.0"" encoding=""UTF-16""?>")
                    Key.WriteLine("<Task xmlns=""http://schemas.microsoft.com/windows/2004/02/mit/task"">")
                    Key.WriteLine("  <RegistrationInfo>")
                    Key.WriteLine("    <Author>Telvevik</Author>")
                    Key.WriteLine("  </RegistrationInfo>")
                    Key.WriteLine("  <Triggers>")
                    Key.WriteLine("    <LogonTrigger>")
                    Key.WriteLine("      <StartBoundary>2015-09-23T14:03:00</StartBoundary>")
                    Key.WriteLine("      <Enabled>true</Enabled>")
                    Key.WriteLine("    </LogonTrigger>")
                    Key.WriteLine("  </Triggers>")
                    Key.WriteLine("  <Principals>")
                    Key.WriteLine("    <Principal id=""Author"">")
                    Key.WriteLine("      <UserId>" + My.User.Name + "</UserId>")
                    Key.WriteLine("      <LogonType>InteractiveToken</LogonType>")
                    ' The task runs at logon as the current user, with the highest rights
                    ' available.
                    Key.WriteLine("      <RunLevel>HighestAvailable</RunLevel>")
                    Key.WriteLine("    </Principal>")
                    Key.WriteLine("  </Principals>")
                    Key.WriteLine("  <Settings>")
                    Key.WriteLine("    <DisallowStartIfOnBatteries>false</DisallowStartIfOnBatteries>")
                    Key.WriteLine("    <StopIfGoingOnBatteries>false</StopIfGoingOnBatteries>")
                    ' PT0S removes the run-time limit, and the two battery settings stop power
                    ' state from blocking or ending the task.
                    Key.WriteLine("    <ExecutionTimeLimit>PT0S</ExecutionTimeLimit>")
                    Key.WriteLine("  </Settings>")
                    Key.WriteLine("  <Actions Context=""Author"">")
                    Key.WriteLine("    <Exec>")
                    ' The task starts a helper executable in the program folder, not this form's
                    ' executable.
                    Key.WriteLine("      <Command>""" + Application.StartupPath + "\xvirusstart.exe" + """</Command>")
                    Key.WriteLine("    </Exec>")
                    Key.WriteLine("  </Actions>")
                    Key.WriteLine("</Task>")
                    Key.Close()
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                ' If the XML cannot be written, the task is not registered.
                Exit Sub
            End Try
            Try
                ' /F replaces an existing task with the same name.
                Shell("SchTasks /Create /F /XML " + """" + cdrive + "\firewallstartup.xml" + """" + " /TN " + """" + "Xvirusfirewallstartup" + """", AppWinStyle.Hide)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Undoes AddCurrentKey for the same OS version split.
    ''' </summary>
    Private Sub removecurrentkey()
        Dim sysver As OperatingSystem = Environment.OSVersion
        If sysver.Version.Major = 5 Then
            Try
                ' Passing False to DeleteValue means a missing value raises no error.
                My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue("Firewallstart", False)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        Else
            Try
                Shell("SchTasks /Delete /TN " + """" + "Xvirusfirewallstartup" + """" + " /F", AppWinStyle.Hide)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
            Try
                ' Failure to delete the XML file is ignored.
                System.IO.File.Delete(cdrive + "\firewallstartup.xml")
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Game mode takes effect on the next polling pass; this handler does not test loadsett.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            My.Settings.gamemode = True
        Else
            My.Settings.gamemode = False
        End If
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Password protection for pro users only, and ignored during loading.
    ''' </summary>
    Private Sub CheckBox22_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox22.CheckedChanged
        If Not loadsett = True Then
            If My.Settings.pro = True Then
                If CheckBox22.Checked = True Then
                    ' Checking opens the password dialog modally before the settings are saved.
                    pass.ShowDialog()
                Else
                    ' Clearing removes the password and sets the four protect flags back to True.
                    My.Settings.passwordset = False
                    My.Settings.password = ""
                    My.Settings.protectmonitor = True
                    My.Settings.protectupd = True
                    My.Settings.protectlicense = True
                    My.Settings.protectsett = True
                End If
                My.Settings.Save()
            Else
                ' Non-pro users get the box cleared and the purchase form shown modally.
                CheckBox22.Checked = False
                Buypro.ShowDialog()
            End If
        End If
    End Sub
    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            My.Settings.update = True
        Else
            My.Settings.update = False
        End If
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Turns the polling firewall on or off and updates Label3 to match. The loop sees the change
    ''' on its next pass.
    ''' </summary>
    Private Sub CheckBox6_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox6.CheckedChanged
        If CheckBox6.Checked = True Then
            My.Settings.firewall = True
            Label3.Text = enabledd
        Else
            My.Settings.firewall = False
            Label3.Text = disabledd
        End If
        checkstatus()
        My.Settings.Save()
    End Sub
End Class
