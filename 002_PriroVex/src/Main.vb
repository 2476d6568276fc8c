Imports System.Net
Imports System.IO
Partial Public Class Main
    Private WithEvents vendordownlaod As WebClient
    Private WithEvents compdownlaod As WebClient
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim args As String() = Environment.GetCommandLineArgs()
        For i = 1 To args.Length - 1
            If args(i) = "-boot" Then
                Me.ShowInTaskbar = False
                Me.Hide()
            End If
        Next

        Try
            ComboBox1.Items.Clear()
            For Each foundFile As String In Directory.GetFiles(Application.StartupPath & "\language\", "*.lng", SearchOption.TopDirectoryOnly)
                ComboBox1.Items.Add(getfilenameonly2(foundFile))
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
            If Not File.Exists(Application.StartupPath & "\logs\logs.txt") Then
                File.Create(Application.StartupPath & "\logs\logs.txt").Close()
            End If
        Catch ex As Exception

        End Try


        Try
            If My.Settings.startup = True Then
                AddCurrentKey()
            End If
        Catch ex As Exception

        End Try
        Try
            If Not File.Exists(Application.StartupPath + "\vault.pro") Then
                File.Create(Application.StartupPath + "\vault.pro").Close()
            End If
        Catch ex As Exception

        End Try
        Try
            If Not File.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\xvirusfAR.doc") Then
                My.Computer.FileSystem.WriteAllBytes(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\xvirusfAR.doc", My.Resources.Telvevik_AR, False)
                File.SetAttributes(My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\xvirusfAR.doc", FileAttributes.Hidden)
            End If
        Catch ex As Exception

        End Try
        If My.Settings.updsett Then
            Try
                My.Settings.Upgrade()
            Catch ex As Exception

            End Try
            Try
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
        Dim firewallthread As New Threading.Thread(AddressOf firewall)
        firewallthread.IsBackground = True
        firewallthread.Priority = Threading.ThreadPriority.BelowNormal
        firewallthread.Start()
        Dim rtpthread As New Threading.Thread(AddressOf rtp)
        rtpthread.IsBackground = True
        rtpthread.Priority = Threading.ThreadPriority.Lowest
        rtpthread.Start()
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        My.Settings.Save()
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
        sender.ForeColor = Color.FromArgb(28, 147, 64)

    End Sub

    Private Sub Label9_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label36.MouseLeave, Label9.MouseLeave
        sender.ForeColor = Color.WhiteSmoke
    End Sub
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.ShowInTaskbar = True
        Me.Show()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub Panel22_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, Color.FromArgb(20, 20, 20), ButtonBorderStyle.Solid)
    End Sub
    Private Sub BottomDockInfo_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, Color.FromArgb(35, 35, 35), ButtonBorderStyle.Solid)
    End Sub

    Private Sub FormMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub FormMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub FormMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        drag = False
    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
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
        If My.Settings.pro = True Then
            managelicense.Show()
        Else
            Buypro.Show()
        End If
    End Sub
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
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

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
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
        Dim result = MsgBox(sure, MsgBoxStyle.YesNo, sure)
        If result = MsgBoxResult.Yes Then
            Application.Exit()
        End If
    End Sub
#End Region

#Region "Update_interface"
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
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

        If Button10.Enabled = False Then
            MsgBox(alreadychecking, MsgBoxStyle.Information)
        Else
            Button10.Enabled = False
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
        Try
            My.Settings.lu = Date.Now

            Dim vendoruptodate, compuptodate, newversioncheck As Boolean
            Dim isversion As String
            newversioncheck = True
            Invoke(Sub() label15again())

            vendoruptodate = False
            compuptodate = False
            Dim versionctrl As New WebClient
            isversion = versionctrl.DownloadString("http://vendor-site.example/download/fv.txt")
            If isversion.Length > 15 Then
                If silent = False Then
                    MsgBox(errormsg, MsgBoxStyle.Critical)
                End If
                Exit Sub
            End If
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
                newversioncheck = False
            End If
            Try
                Dim vendorcheck As New WebClient
                Dim versionvendor As String = vendorcheck.DownloadString("http://cloud.vendor-site.example/database/vendornumber.txt")
                If My.Settings.malvendor = versionvendor Then
                    vendoruptodate = True
                Else
                    vendorupd = versionvendor
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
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
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

            If vendoruptodate = True And compuptodate = True Then
                Invoke(Sub() label1again())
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
            If silent = False Then
                MsgBox(checkint, MsgBoxStyle.Critical)
            End If
        End Try
    End Sub

    Private Sub vendordownlaod_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles vendordownlaod.DownloadFileCompleted
        Try
            File.Copy(Application.StartupPath + "\malvendor2.db", Application.StartupPath + "\malvendor.db", True)
        Catch ex As Exception

        End Try
        File.Delete(Application.StartupPath + "\malvendor2.db")
        vendorupdatec = True
        My.Settings.malvendor = vendorupd
    End Sub

    Private Sub compdownlaod_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles compdownlaod.DownloadFileCompleted
        Try
            File.Copy(Application.StartupPath + "\complist2.db", Application.StartupPath + "\complist.db", True)
        Catch ex As Exception

        End Try
        File.Delete(Application.StartupPath + "\complist2.db")
        compupdatec = True
        My.Settings.complist = compupd
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If vendorupdatec = True And compupdatec = True Then
            Timer1.Stop()
            Button10.Enabled = True
            loaddb()
        End If
    End Sub
#End Region
End Class
