Imports System.Net
Imports System.IO
Partial Public Class Main
    ''' <summary>
    ''' Each download gets a new WebClient assigned to this field. Because the field is WithEvents,
    ''' the assignment hooks the DownloadFileCompleted handler below to the new instance.
    ''' </summary>
    Private WithEvents vendordownload As WebClient
    Private WithEvents compdownload As WebClient
    ''' <summary>
    ''' These localized texts are filled by load_lng from the main| section of the chosen language
    ''' file. They stay Nothing until a file supplies them.
    ''' </summary>
    Public accessdenied, allowd, blockd, alreadychecking, btnlic, btnpro, checkint, freev, prov, giveaway As String
    Public newversion, nsecure, secure, rulesuccess, sure, updated, ransomwarn As String
    Public errormsg, updcancel, wasblocked As String
    ''' <summary>
    ''' Each flag is read right after the login dialog closes and is set back to False once used, so
    ''' a granted access covers only that one opening.
    ''' </summary>
    Public licenseallow, monitorallow, settingsallow, updateallow As Boolean
    ''' <summary>
    ''' silent hides checkupdate's message boxes during the automatic check at start. started keeps
    ''' the start-up work in Main_Load from running twice. rtp only scans while loadedupd is True.
    ''' </summary>
    Dim silent, drag, loadedupd, started As Boolean
    ''' <summary>
    ''' True means no download of that database is pending. checkupdate sets it False, the
    ''' completion handler sets it True, and Timer1 waits until both are True.
    ''' </summary>
    Dim vendorupdatec As Boolean = True
    Dim compupdatec As Boolean = True
    ''' <summary>
    ''' Server version strings are kept from the check until the matching download succeeds, then
    ''' stored in My.Settings.
    ''' </summary>
    Dim vendorupd, compupd As String
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, taken when a drag starts.
    ''' </summary>
    Dim mousex, mousey As Integer
    ''' <summary>
    ''' rtp matches running programs' file names against malvendor. In Safe mode, a name that is
    ''' also in complist is spared.
    ''' </summary>
    Dim malvendor As New List(Of String)
    Dim complist As New List(Of String)
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Mono raises Load again when ShowInTaskbar changes and makes the window anew: the start runs
        ' once, and the new window's controls are stacked again in their order.
        If started Then
            BeginInvoke(New MethodInvoker(Sub() restack(Me)))
            Exit Sub
        End If
        started = True
        ' Element 0 is the program's own path, so the options start at index 1.
        Dim args As String() = Environment.GetCommandLineArgs()
        For i = 1 To args.Length - 1
            If args(i) = "-boot" Then
                ' With -boot the window starts hidden and out of the taskbar. It comes back
                ' through the tray icon's double-click or its menu item.
                Me.ShowInTaskbar = False
                Me.Hide()
                ' The main form is shown after Load, so it is hidden again once it is up.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Hide))
            End If
        Next

        Try
            ComboBox1.Items.Clear()
            ' Each .lng file's name without extension becomes a language choice. If the folder
            ' can't be read, English is the only choice.
            For Each foundFile As String In Directory.GetFiles(Application.StartupPath & "\language\", "*.lng", SearchOption.TopDirectoryOnly)
                ComboBox1.Items.Add(getfilenamewithoutext(foundFile))
            Next
        Catch ex As Exception
            ComboBox1.Items.Add("English")
        End Try



        Try
            If Not Directory.Exists(Application.StartupPath & "\logs") Then
                Directory.CreateDirectory(Application.StartupPath & "\logs")
                File.CreateText(Application.StartupPath & "\logs\logs.txt").Close()
            End If
        Catch ex As Exception

        End Try
        Try
            ' This covers a logs folder that exists without its file, since the block above only
            ' creates the file together with a new folder.
            If Not File.Exists(Application.StartupPath & "\logs\logs.txt") Then
                File.Create(Application.StartupPath & "\logs\logs.txt").Close()
            End If
        Catch ex As Exception

        End Try


        Try
            ' AddCurrentKey runs again on every start while the startup option is on, and its
            ' errors are ignored.
            If My.Settings.startup = True Then
                AddCurrentKey()
            End If
        Catch ex As Exception

        End Try
        Try
            ' vault.pro is the list rtp appends each moved file to, as path and time.
            If Not File.Exists(Application.StartupPath + "\vault.pro") Then
                File.Create(Application.StartupPath + "\vault.pro").Close()
            End If
        Catch ex As Exception

        End Try
        Try
            ' The decoy is written only when missing, from an embedded resource, and marked
            ' hidden; an existing copy is never rewritten. FileSystemWatcher1_Changed warns when
            ' it is changed, renamed or deleted.
            If Not File.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\xvirusfAR.doc") Then
                My.Computer.FileSystem.WriteAllBytes(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\xvirusfAR.doc", My.Resources.Telvevik_AR, False)
                File.SetAttributes(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\xvirusfAR.doc", FileAttributes.Hidden)
            End If
        Catch ex As Exception

        End Try
        ' updsett marks the first start of this build. Upgrade carries the former version's
        ' settings over, and then the license text is checked.
        If My.Settings.updsett Then
            Try
                My.Settings.Upgrade()
            Catch ex As Exception

            End Try
            Try
                ' If the license box holds one of the three listed keys, the pro state is dropped
                ' and the pro-only protections are switched off and saved.
                If TextBox1.Text = "AA94D-DWW33-DW33D-PBA01-FEEQ0" Or TextBox1.Text = "QYNS1-HDU22-93FF2-22E4D-QGDSG" Or TextBox1.Text = "IXOIU-P0B8O-C4VVJ-I2FYD-0LBXV" Then
                    MsgBox(giveaway, MsgBoxStyle.Exclamation)
                    My.Settings.pro = False
                    Label20.Text = freev
                    Button3.Text = btnpro
                    CheckBox9.Checked = False
                    My.Settings.ransom = False
                    FileSystemWatcher1.EnableRaisingEvents = False
                    CheckBox8.Checked = False
                    My.Settings.memoryw = False
                    CheckBox10.Checked = False
                    My.Settings.cloud = False
                    Label22.Text = disabledd
                    CheckBox22.Checked = False
                    ' The password is cleared while the protect flags are set True. Every menu
                    ' gate checks passwordset first, so nothing is asked until a new password is
                    ' set.
                    My.Settings.passwordset = False
                    My.Settings.password = ""
                    My.Settings.protectmonitor = True
                    My.Settings.protectupd = True
                    My.Settings.protectsett = True
                    My.Settings.protectlicense = True
                    My.Settings.Save()
                End If
            Catch ex As Exception

            End Try
        End If
        ' The stored database versions are reset before the vault folder is created below, because
        ' a missing vault is one of the two triggers here. updsett is cleared and saved so an
        ' upgrade triggers this only once.
        If My.Settings.updsett = True Or Not Directory.Exists(Application.StartupPath & "\vault") Then
            preprtp()
            My.Settings.updsett = False
            My.Settings.Save()
        End If
        Try
            If Not Directory.Exists(Application.StartupPath & "\vault") Then
                Directory.CreateDirectory(Application.StartupPath & "\vault")
            End If
        Catch ex As Exception

        End Try
        ' Each loader has its own Try, so one failing does not stop the others. load_lng comes
        ' after loadingsettings because it may call loadingsettings again.
        Try
            loadwhitelist()
        Catch ex As Exception

        End Try
        Try
            loadingsettings()
        Catch ex As Exception

        End Try
        Try
            load_lng()
        Catch ex As Exception

        End Try
        ' With automatic updates, the databases are loaded by checkupdate or Timer1 once the check
        ' ends. Button10 is disabled first so a manual check can't start alongside.
        If My.Settings.update = True Then
            Button10.Enabled = False
            silent = True
            Dim checkupd As New Threading.Thread(AddressOf checkupdate)
            checkupd.IsBackground = True
            checkupd.Start()
        Else
            loaddb()
        End If
        Try
            checkstatus()
        Catch ex As Exception

        End Try
        ' Both loops run for the life of the process. As background threads they don't keep it
        ' alive after the form exits, and their lowered priority keeps the interface responsive.
        Dim firewallthread As New Threading.Thread(AddressOf firewall)
        firewallthread.IsBackground = True
        firewallthread.Priority = Threading.ThreadPriority.BelowNormal
        firewallthread.Start()
        Dim rtpthread As New Threading.Thread(AddressOf rtp)
        rtpthread.IsBackground = True
        rtpthread.Priority = Threading.ThreadPriority.Lowest
        rtpthread.Start()
    End Sub

    Private Sub restack(ByVal parent As Control)
        ' BringToFront moves a control to index 0, so walking from the last control to the first
        ' restores the same order: for A, B, C the steps give C, A, B, then B, C, A, then A, B, C.
        ' ToList takes a copy because the collection is reordered while it is walked, and each
        ' child's own controls are restacked too.
        For Each c As Control In parent.Controls.Cast(Of Control)().Reverse().ToList()
            c.BringToFront()
            restack(c)
        Next
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved on every close attempt, even one that only hides the window.
        My.Settings.Save()
        ' A close by the user, Button1 included, only hides the form to the tray, and so does any
        ' other unlisted reason. A Windows shutdown or Application.Exit, which the tray menu's
        ' Close uses, really ends the program.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        ElseIf e.CloseReason = CloseReason.WindowsShutDown Then
            e.Cancel = False
        ElseIf e.CloseReason = CloseReason.ApplicationExitCall Then
            e.Cancel = False
        Else
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

#Region "Menu"
    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label36.Click, Label9.Click
        scantab.BringToFront()

    End Sub

    Private Sub Label9_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label36.MouseEnter, Label9.MouseEnter
        ' sender is late bound here, so this works for each of the handled labels.
        sender.ForeColor = Color.FromArgb(28, 147, 64)

    End Sub

    Private Sub Label9_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label36.MouseLeave, Label9.MouseLeave
        sender.ForeColor = Color.WhiteSmoke
    End Sub
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.ShowInTaskbar = True
        Me.Show()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub Panel22_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel22.Paint
        ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, Color.FromArgb(20, 20, 20), ButtonBorderStyle.Solid)
    End Sub
    Private Sub BottomDockInfo_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BottomDockInfo.Paint
        ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, Color.FromArgb(35, 35, 35), ButtonBorderStyle.Solid)
    End Sub

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseDown
        ' The offsets are in screen coordinates, so while dragging, the form keeps the grabbed
        ' point under the cursor.
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FormMenu.MouseUp
        drag = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' This is the password gate: with a password set and this area protected, the login dialog
        ' runs with formw naming the area, and licenseallow decides. The flag is reset so the next
        ' click asks again.
        If (My.Settings.passwordset) Then
            If (My.Settings.protectlicense) Then
                login.formw = "license"
                login.ShowDialog()
                If licenseallow = False Then
                    MsgBox(accessdenied, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                Else
                    licenseallow = False
                End If
            End If
        End If
        ' Pro users manage their license; everyone else gets the purchase form.
        If My.Settings.pro = True Then
            managelicense.Show()
        Else
            Buypro.Show()
        End If
    End Sub
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Same gate as Button3, with monitorallow; listfire runs before the tab is shown.
        If (My.Settings.passwordset) Then
            If (My.Settings.protectmonitor) Then
                login.formw = "monitor"
                login.ShowDialog()
                If monitorallow = False Then
                    MsgBox(accessdenied, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                Else
                    monitorallow = False
                End If
            End If
        End If
        Call listfire()
        toolboxtab.BringToFront()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Same gate as Button3, with settingsallow.
        If (My.Settings.passwordset) Then
            If (My.Settings.protectsett) Then
                login.formw = "settings"
                login.ShowDialog()
                If settingsallow = False Then
                    MsgBox(accessdenied, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                Else
                    settingsallow = False
                End If
            End If
        End If
        scannertab.BringToFront()

    End Sub

#End Region

#Region "Notify_icon"
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Me.ShowInTaskbar = True
        Me.Show()
    End Sub
    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        ' Only a Yes ends the program, and the tray icon is hidden first. Application.Exit gives
        ' ApplicationExitCall, which Main_FormClosing lets through.
        Dim result = MsgBox(sure, MsgBoxStyle.YesNo, sure)
        If result = MsgBoxResult.Yes Then
            NotifyIcon1.Visible = False
            Application.Exit()
        End If
    End Sub
#End Region

#Region "Update_interface"
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Same gate as the menu buttons, with updateallow.
        If My.Settings.passwordset Then
            If My.Settings.protectupd Then
                login.formw = "update"
                login.ShowDialog()
                If updateallow = False Then
                    MsgBox(accessdenied, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                Else
                    updateallow = False
                End If
            End If
        End If

        ' Button10 stays disabled while a check or its downloads run. It is enabled again by
        ' showuptodate, by Timer1 or by a failed check.
        If Button10.Enabled = False Then
            MsgBox(alreadychecking, MsgBoxStyle.Information)
        Else
            Button10.Enabled = False
            ' silent False means this manual check reports errors and results in message boxes.
            silent = False
            Dim checkupd As New Threading.Thread(AddressOf checkupdate)
            checkupd.IsBackground = True
            checkupd.Start()
        End If
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("http://icon-artist.example")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor-site.example")
    End Sub

    Private Sub checkupdate()
        ' This runs on a background thread, so every control change goes through Invoke. Each path
        ' ends by loading the databases: directly, or through the downloads and Timer1.
        Try
            My.Settings.lu = Date.Now

            Dim vendoruptodate, compuptodate, newversioncheck As Boolean
            Dim isversion As String
            newversioncheck = True
            Invoke(Sub() showchecking())

            vendoruptodate = False
            compuptodate = False
            Dim versionctrl As New WebClient
            isversion = versionctrl.DownloadString("http://vendor-site.example/download/fv.txt")
            If isversion.Length > 15 Then
                If silent = False Then
                    MsgBox(errormsg, MsgBoxStyle.Critical)
                End If
                Invoke(Sub() Button10.Enabled = True)
                loaddb()
                Exit Sub
            End If
            ' Any difference from the running version counts as a new version, not only a higher
            ' one. It is logged as "text,date" for logstxt, and the update form is opened.
            If Not Application.ProductVersion = isversion Then
                Try
                    Dim sw As StreamWriter
                    sw = New StreamWriter(Application.StartupPath + "\logs\logs.txt", True)
                    sw.WriteLine(newversion + "," + Date.Now)
                    sw.Close()
                    Invoke(Sub() logstxt())
                Catch ex As Exception
                    If silent = False Then
                        MsgBox(ex.Message, MsgBoxStyle.Critical)
                    End If
                End Try
                ' newversioncheck False keeps the up-to-date message from showing alongside the
                ' update form.
                newversioncheck = False
                Invoke(Sub() Updatefrm.Show())
            End If
            Try
                Dim vendorcheck As New WebClient
                Dim versionvendor As String = vendorcheck.DownloadString("http://cloud.vendor-site.example/database/vendornumber.txt")
                ' A database is current when the server's version string equals the stored one;
                ' otherwise the new version is kept for the completion handler. A failed fetch
                ' leaves the flag False, so that database is downloaded anyway.
                If My.Settings.malvendor = versionvendor Then
                    vendoruptodate = True
                Else
                    vendorupd = versionvendor
                End If
            Catch ex As Exception
                If silent = False Then
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End If
            End Try
            Try
                Dim compcheck As New WebClient
                Dim versionsite As String = compcheck.DownloadString("http://cloud.vendor-site.example/database/compv.txt")
                If My.Settings.complist = versionsite Then
                    compuptodate = True
                Else
                    compupd = versionsite
                End If
            Catch ex As Exception
                If silent = False Then
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End If
            End Try

            ' Only when both databases match does the check end here. Otherwise the stale ones are
            ' marked pending, Label23 turns orange, and startdownloads runs on the UI thread.
            If vendoruptodate = True And compuptodate = True Then
                Invoke(Sub() showuptodate())
                loaddb()
                If silent = False And newversioncheck = True Then
                    MsgBox(updated, MsgBoxStyle.Information)
                End If
            Else
                If vendoruptodate = False Then
                    vendorupdatec = False
                    Invoke(Sub() colorscanhistory())
                End If
                If compuptodate = False Then
                    compupdatec = False
                    Invoke(Sub() colorcomphistory())
                End If
                Invoke(Sub() startdownloads())
            End If

        Catch ex As Exception
            ' Any failure outside the inner handlers still re-enables Button10 and loads the local
            ' databases.
            If silent = False Then
                MsgBox(checkint, MsgBoxStyle.Critical)
            End If
            Invoke(Sub() Button10.Enabled = True)
            loaddb()
        End Try
    End Sub

    Private Sub vendordownload_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles vendordownload.DownloadFileCompleted
        Try
            ' The download goes to malvendor2.db. Only a complete, uncancelled file replaces
            ' malvendor.db and records the new version, so a failed download keeps the old data
            ' and is tried again at the next check.
            If e.Error Is Nothing And Not e.Cancelled Then
                File.Copy(Application.StartupPath + "\malvendor2.db", Application.StartupPath + "\malvendor.db", True)
                My.Settings.malvendor = vendorupd
            End If
        Catch ex As Exception

        End Try
        ' The temporary file is deleted either way, and setting the flag True lets Timer1 finish
        ' even after a failure.
        File.Delete(Application.StartupPath + "\malvendor2.db")
        vendorupdatec = True
    End Sub

    Private Sub compdownload_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles compdownload.DownloadFileCompleted
        Try
            ' Same as the vendor download, for complist.
            If e.Error Is Nothing And Not e.Cancelled Then
                File.Copy(Application.StartupPath + "\complist2.db", Application.StartupPath + "\complist.db", True)
                My.Settings.complist = compupd
            End If
        Catch ex As Exception

        End Try
        File.Delete(Application.StartupPath + "\complist2.db")
        compupdatec = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Polls until no download is pending, then stops itself, enables Button10 and loads the
        ' databases, whether they were updated or not.
        If vendorupdatec = True And compupdatec = True Then
            Timer1.Stop()
            Button10.Enabled = True
            loaddb()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Reads the main| section of language\<lang>.lng as alert1 and Updatefrm read theirs: each key
    ''' sets the string of that name, or the Text of the control of that name.
    ''' </summary>
    Private Sub load_lng()
        ' Without the file, every localized text keeps its current value.
        If Not File.Exists(Application.StartupPath & "\language\" & My.Settings.lang & ".lng") Then
            Exit Sub
        End If
        Dim section As Boolean = False
        ' Lines are split on LF and trimmed, so CRLF files work too. "/n" inside a value becomes a
        ' line break.
        For Each file_line As String In File.ReadAllText(Application.StartupPath & "\language\" & My.Settings.lang & ".lng").Split(vbLf)
            file_line = file_line.Trim.Replace("/n", vbCrLf)
            If file_line.Length = 0 Then Continue For
            ' Lines before the main| header are skipped, and a "||" line ends the section.
            If file_line.ToLower = "main|" Then
                section = True
            ElseIf section Then
                If file_line = "||" Then Exit For
                ' Only the text between the first and second "=" is used: "sure=Are you sure?"
                ' sets sure to "Are you sure?", while "a=b=c" gives "b". Lines without "=" are
                ' skipped.
                Dim settings() As String = file_line.Split("=")
                If settings.Length < 2 Then Continue For
                Select Case settings(0)
                    Case "accessdenied" : accessdenied = settings(1)
                    Case "allowd" : allowd = settings(1)
                    Case "blockd" : blockd = settings(1)
                    Case "alreadychecking" : alreadychecking = settings(1)
                    Case "btnlic" : btnlic = settings(1)
                    Case "btnpro" : btnpro = settings(1)
                    Case "checkint" : checkint = settings(1)
                    Case "errormsg" : errormsg = settings(1)
                    Case "freev" : freev = settings(1)
                    Case "prov" : prov = settings(1)
                    Case "giveaway" : giveaway = settings(1)
                    Case "newversion" : newversion = settings(1)
                    Case "nsecure" : nsecure = settings(1)
                    Case "secure" : secure = settings(1)
                    Case "rulesuccess" : rulesuccess = settings(1)
                    Case "sure" : sure = settings(1)
                    Case "updated" : updated = settings(1)
                    Case "updcancel" : updcancel = settings(1)
                    Case "wasblocked" : wasblocked = settings(1)
                    Case "ransomwarn" : ransomwarn = settings(1)
                    Case "disabledd" : disabledd = settings(1)
                    Case "enabledd" : enabledd = settings(1)
                    Case "highf" : highf = settings(1)
                    Case "lowf" : lowf = settings(1)
                    Case "paranoidm" : paranoidm = settings(1)
                    Case "safem" : safem = settings(1)
                    Case "normalm" : normalm = settings(1)
                    Case "networkterminate" : networkterminate = settings(1)
                    Case "needpro" : needpro = settings(1)
                    Case Else
                        ' Any other key names a control. Controls.Find searches all nested
                        ' controls, so "Label23=Last update" sets that label's Text.
                        For Each c As Control In Controls.Find(settings(0), True)
                            c.Text = settings(1)
                        Next
                End Select
            End If
        Next
        ' The combos hold the translated texts; their handlers store the fixed values again below.
        Dim memoryagg As String = My.Settings.memoryagg, automodeagg As String = My.Settings.automodeagg
        ComboBox2.Items.Clear()
        ComboBox2.Items.AddRange(New Object() {highf, lowf})
        ComboBox3.Items.Clear()
        ComboBox3.Items.AddRange(New Object() {paranoidm, safem, normalm})
        ' Clearing the items can reset the selection and trigger the combos' handlers, so the
        ' values read before are written back.
        My.Settings.memoryagg = memoryagg
        My.Settings.automodeagg = automodeagg
        ' loadingsettings and checkstatus run again only when loadsett is False.
        If Not loadsett Then
            loadingsettings()
            checkstatus()
        End If
    End Sub

    Private Function isenabledd() As Boolean
        Return alert1.isenabledd()
    End Function

    Private Function getfile(ByVal pid As Integer) As Boolean
        Try
            ' MainModule throws for a process that has exited or can't be read. That gives False
            ' and leaves exepath unchanged.
            exepath = Process.GetProcessById(pid).MainModule.FileName
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Sub addrule(ByVal path As String)
        Try
            ' The rule's name carries the path, and removerule deletes by that same name, so both
            ' must build it alike. Shell only starts netsh hidden and doesn't wait for it, so a
            ' failing netsh is not reported here.
            Shell("netsh advfirewall firewall add rule name=""PriroVex " + path + """ dir=out action=block program=""" + path + """ enable=yes", AppWinStyle.Hide)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        ' tempblock records the path even when Shell threw.
        tempblock.Add(path)
    End Sub

    Private Sub removerule(ByVal path As String)
        Try
            Shell("netsh advfirewall firewall delete rule name=""PriroVex " + path + """", AppWinStyle.Hide)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
        tempblock.Remove(path)
    End Sub

    Private Sub logstxt()
        ListView2.Items.Clear()
        Try
            For Each data As String In File.ReadAllLines(Application.StartupPath & "\logs\logs.txt")
                ' Each line is "text,date". A line without a comma throws, the Catch ends the
                ' loop, and the lines before it stay listed.
                Dim separatordata As String() = data.Split(New Char() {","c})
                ListView2.Items.Add(separatordata(0)).SubItems.Add(separatordata(1))
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub startdownloads()
        ' Only a stale database is fetched, under a temporary name that the completion handler
        ' copies into place. This runs on the UI thread through Invoke, so Timer1 can be started
        ' here.
        If vendorupdatec = False Then
            vendordownload = New WebClient
            vendordownload.DownloadFileAsync(New Uri("http://cloud.vendor-site.example/database/malvendor.db"), Application.StartupPath + "\malvendor2.db")
        End If
        If compupdatec = False Then
            compdownload = New WebClient
            compdownload.DownloadFileAsync(New Uri("http://cloud.vendor-site.example/database/complist.db"), Application.StartupPath + "\complist2.db")
        End If
        Timer1.Start()
    End Sub

    ' The update area: Label23 shows the last check, grey while checking, orange while a
    ' database downloads and green when all is current.
    Private Sub showchecking()
        ' lu was set to the current time when checkupdate began.
        Label23.ForeColor = Color.Gray
        Label23.Text = My.Settings.lu
    End Sub

    Private Sub showuptodate()
        Label23.ForeColor = Color.FromArgb(28, 147, 64)
        Label23.Text = My.Settings.lu
        Button10.Enabled = True
    End Sub

    Private Sub colorscanhistory()
        Label23.ForeColor = Color.Orange
        Label23.Text = My.Settings.lu
    End Sub

    Private Sub colorcomphistory()
        colorscanhistory()
    End Sub

    ''' <summary>
    ''' On a new install or upgrade the stored database versions go back to "0", so the next
    ''' update check downloads both databases.
    ''' </summary>
    Private Sub preprtp()
        My.Settings.malvendor = "0"
        My.Settings.complist = "0"
    End Sub

    ''' <summary>
    ''' The memory watcher: every 5 seconds each running program that is not trusted is checked
    ''' by its file name against malvendor and by its signature. Malware is killed and moved into
    ''' the vault.
    ''' </summary>
    Private Sub rtp()
        ' The loop never ends. The settings are read on each pass, so turning memoryw off takes
        ' effect within 5 seconds.
        Do
            If My.Settings.memoryw And loadedupd Then
                For Each p As Process In Process.GetProcesses
                    Try
                        ' MainModule throws for protected or exited processes, and the Catch skips
                        ' them.
                        Dim fpath As String = p.MainModule.FileName
                        ' safelist is matched by full path but malvendor by file name only, so any
                        ' program with a listed name is a candidate wherever it lies.
                        If safelist.Contains(fpath) Then Continue For
                        Dim fname As String = getfilenameonly(fpath)
                        If Not malvendor.Contains(fname) Then Continue For
                        ' Trace for foo.exe listed in both malvendor and complist: in "Safe mode"
                        ' it is spared. In "Paranoid mode" checkfile is not consulted and it is
                        ' killed. In any other mode it is spared only when checkfile returns True.
                        If My.Settings.memoryagg = "Safe mode" And complist.Contains(fname) Then Continue For
                        If Not My.Settings.memoryagg = "Paranoid mode" And checkfile(fpath) Then Continue For
                        p.Kill()
                        ' Waiting up to 3 seconds gives the process time to release its file
                        ' before the move.
                        p.WaitForExit(3000)
                        ' The file keeps its name in the vault, while vault.pro keeps its former
                        ' path as "path,date".
                        File.Move(fpath, Application.StartupPath & "\vault\" & fname)
                        File.AppendAllText(Application.StartupPath & "\vault.pro", fpath & "," & Date.Now & vbCrLf)
                        If My.Settings.plogs Then
                            File.AppendAllText(Application.StartupPath & "\logs\logs.txt", fname & " " & wasblocked & "," & Date.Now & vbCrLf)
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If
            Threading.Thread.Sleep(5000)
        Loop
    End Sub

    ''' <summary>
    ''' Ransomware protection: the decoy document in Documents is changed, renamed or deleted.
    ''' </summary>
    Private Sub FileSystemWatcher1_Changed(ByVal sender As Object, ByVal e As FileSystemEventArgs) Handles FileSystemWatcher1.Changed, FileSystemWatcher1.Deleted, FileSystemWatcher1.Renamed
        Dim name As String = e.Name
        ' For a rename the old name is tested, so renaming the decoy to anything else is caught.
        If TypeOf e Is RenamedEventArgs Then name = CType(e, RenamedEventArgs).OldName
        ' Other files in the watched folder are ignored, and the match ignores case.
        If Not name.ToLower = "xvirusfar.doc" Then Exit Sub
        Try
            File.AppendAllText(Application.StartupPath & "\logs\logs.txt", name & " " & ransomwarn & "," & Date.Now & vbCrLf)
        Catch ex As Exception
        End Try
        ' After a rename, FullPath is the new path.
        MsgBox(e.FullPath & vbCrLf & ransomwarn, MsgBoxStyle.Exclamation, Me.Text)
    End Sub
End Class
