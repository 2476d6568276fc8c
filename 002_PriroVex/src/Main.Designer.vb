<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        ' Mono makes the window anew when ShowInTaskbar changes, and inside Load that loses its
        ' handle: a -boot start leaves the taskbar before the window is made.
        ShowInTaskbar = Not Environment.GetCommandLineArgs().Contains("-boot")
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.FormMenu = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BottomDockInfo = New System.Windows.Forms.Panel()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.scantab = New System.Windows.Forms.Panel()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.toolboxtab = New System.Windows.Forms.Panel()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UpdateListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TerminateProcessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToBlockedFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToTrustedFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.scannertab = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToSafeListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToBlockListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.FormMenu.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.scantab.SuspendLayout()
        Me.toolboxtab.SuspendLayout()
        Me.scannertab.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FormMenu (title bar)
        '
        Me.FormMenu.BackColor = System.Drawing.Color.FromArgb(33, 33, 33)
        Me.FormMenu.Controls.Add(Me.Label13)
        Me.FormMenu.Controls.Add(Me.Button2)
        Me.FormMenu.Controls.Add(Me.Button1)
        Me.FormMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormMenu.Location = New System.Drawing.Point(0, 0)
        Me.FormMenu.Name = "FormMenu"
        Me.FormMenu.Size = New System.Drawing.Size(800, 42)
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label13.Location = New System.Drawing.Point(12, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "PriroVex"
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Button2.Font = New System.Drawing.Font("Webdings", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button2.Location = New System.Drawing.Point(716, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(41, 37)
        Me.Button2.Text = "0"
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(226, 63, 63)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.Font = Me.Button2.Font
        Me.Button1.Location = New System.Drawing.Point(757, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(41, 37)
        Me.Button1.Text = "r"
        '
        'BottomDockInfo
        '
        Me.BottomDockInfo.BackColor = System.Drawing.Color.FromArgb(33, 33, 33)
        Me.BottomDockInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomDockInfo.Location = New System.Drawing.Point(0, 478)
        Me.BottomDockInfo.Name = "BottomDockInfo"
        Me.BottomDockInfo.Size = New System.Drawing.Size(800, 22)
        '
        'Panel22 (menu column)
        '
        Me.Panel22.BackColor = System.Drawing.Color.FromArgb(35, 35, 35)
        Me.Panel22.Controls.Add(Me.Label36)
        Me.Panel22.Controls.Add(Me.Label9)
        Me.Panel22.Controls.Add(Me.Button5)
        Me.Panel22.Controls.Add(Me.Button9)
        Me.Panel22.Controls.Add(Me.Button8)
        Me.Panel22.Controls.Add(Me.Button10)
        Me.Panel22.Controls.Add(Me.Button3)
        Me.Panel22.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.Panel22.Location = New System.Drawing.Point(0, 42)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(180, 436)
        Me.Label36.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label36.Location = New System.Drawing.Point(1, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.Padding = New System.Windows.Forms.Padding(16, 0, 0, 0)
        Me.Label36.Size = New System.Drawing.Size(178, 40)
        Me.Label36.Text = "Home"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Location = New System.Drawing.Point(1, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = Me.Label36.Padding
        Me.Label9.Size = New System.Drawing.Size(178, 40)
        Me.Label9.Text = "Status"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(1, 90)
        Me.Button5.Name = "Button5"
        Me.Button5.FlatAppearance.BorderSize = 0
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button5.Size = New System.Drawing.Size(178, 40)
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Text = "Network monitor"
        Me.Button9.Location = New System.Drawing.Point(1, 130)
        Me.Button9.Name = "Button9"
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button9.Size = New System.Drawing.Size(178, 40)
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Text = "Settings"
        Me.Button8.Location = New System.Drawing.Point(1, 170)
        Me.Button8.Name = "Button8"
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button8.Size = New System.Drawing.Size(178, 40)
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Text = "Vault"
        Me.Button10.Location = New System.Drawing.Point(1, 210)
        Me.Button10.Name = "Button10"
        Me.Button10.FlatAppearance.BorderSize = 0
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button10.Size = New System.Drawing.Size(178, 40)
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button10.Text = "Check for updates"
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(28, 147, 64)
        Me.Button3.Location = New System.Drawing.Point(1, 386)
        Me.Button3.Name = "Button3"
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button3.Size = New System.Drawing.Size(178, 40)
        Me.Button3.Text = "Buy Pro"
        '
        'scantab (status page)
        '
        Me.scantab.Controls.Add(Me.PictureBox9)
        Me.scantab.Controls.Add(Me.Label10)
        Me.scantab.Controls.Add(Me.Label14)
        Me.scantab.Controls.Add(Me.Label34)
        Me.scantab.Controls.Add(Me.Label66)
        Me.scantab.Controls.Add(Me.Label12)
        Me.scantab.Controls.Add(Me.Label20)
        Me.scantab.Controls.Add(Me.Label3)
        Me.scantab.Controls.Add(Me.Label22)
        Me.scantab.Controls.Add(Me.Label23)
        Me.scantab.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.scantab.Location = New System.Drawing.Point(180, 42)
        Me.scantab.Name = "scantab"
        Me.scantab.Size = New System.Drawing.Size(620, 436)
        Me.PictureBox9.BackColor = System.Drawing.Color.FromArgb(28, 147, 64)
        Me.PictureBox9.Image = My.Resources.appbar_check
        Me.PictureBox9.Location = New System.Drawing.Point(40, 40)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(100, 100)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 27.75!)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(28, 147, 64)
        Me.Label10.Location = New System.Drawing.Point(160, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Protected"
        Me.Label14.Text = "Version:"
        Me.Label34.Text = "Firewall:"
        Me.Label66.Text = "Memory watcher:"
        Me.Label12.Text = "Last update:"
        Me.Label20.Text = "Free"
        Me.Label3.Text = "On"
        Me.Label22.Text = "On"
        Me.Label23.Text = "-"
        Me.Label14.Name = "Label14"
        Me.Label34.Name = "Label34"
        Me.Label66.Name = "Label66"
        Me.Label12.Name = "Label12"
        Me.Label20.Name = "Label20"
        Me.Label3.Name = "Label3"
        Me.Label22.Name = "Label22"
        Me.Label23.Name = "Label23"
        Me.Label14.Location = New System.Drawing.Point(40, 180)
        Me.Label14.Size = New System.Drawing.Size(170, 28)
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(215, 180)
        Me.Label20.Size = New System.Drawing.Size(380, 28)
        Me.Label34.Location = New System.Drawing.Point(40, 218)
        Me.Label34.Size = New System.Drawing.Size(170, 28)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(215, 218)
        Me.Label3.Size = New System.Drawing.Size(380, 28)
        Me.Label66.Location = New System.Drawing.Point(40, 256)
        Me.Label66.Size = New System.Drawing.Size(170, 28)
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(215, 256)
        Me.Label22.Size = New System.Drawing.Size(380, 28)
        Me.Label12.Location = New System.Drawing.Point(40, 294)
        Me.Label12.Size = New System.Drawing.Size(170, 28)
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(215, 294)
        Me.Label23.Size = New System.Drawing.Size(380, 28)
        '
        'toolboxtab (network monitor)
        '
        Me.toolboxtab.Controls.Add(Me.ListView1)
        Me.toolboxtab.Location = New System.Drawing.Point(180, 42)
        Me.toolboxtab.Name = "toolboxtab"
        Me.toolboxtab.Padding = New System.Windows.Forms.Padding(10)
        Me.toolboxtab.Size = New System.Drawing.Size(620, 436)
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Name = "ListView1"
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(37, 37, 37)
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Columns.Add("PID", 55)
        Me.ListView1.Columns.Add("Protocol", 65)
        Me.ListView1.Columns.Add("Local address", 120)
        Me.ListView1.Columns.Add("Remote address", 120)
        Me.ListView1.Columns.Add("State", 95)
        Me.ListView1.Columns.Add("Process", 120)
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateListToolStripMenuItem, Me.TerminateProcessToolStripMenuItem, Me.AddToBlockedFilesToolStripMenuItem, Me.AddToTrustedFilesToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.UpdateListToolStripMenuItem.Name = "UpdateListToolStripMenuItem"
        Me.UpdateListToolStripMenuItem.Text = "Update list"
        Me.TerminateProcessToolStripMenuItem.Name = "TerminateProcessToolStripMenuItem"
        Me.TerminateProcessToolStripMenuItem.Text = "Terminate process"
        Me.AddToBlockedFilesToolStripMenuItem.Name = "AddToBlockedFilesToolStripMenuItem"
        Me.AddToBlockedFilesToolStripMenuItem.Text = "Add to blocked files"
        Me.AddToTrustedFilesToolStripMenuItem.Name = "AddToTrustedFilesToolStripMenuItem"
        Me.AddToTrustedFilesToolStripMenuItem.Text = "Add to trusted files"
        '
        'scannertab (settings) and its tab strip
        '
        Me.scannertab.Controls.Add(Me.Panel2)
        Me.scannertab.Controls.Add(Me.Panel5)
        Me.scannertab.Controls.Add(Me.Panel14)
        Me.scannertab.Controls.Add(Me.Panel7)
        Me.scannertab.Controls.Add(Me.Panel9)
        Me.scannertab.Controls.Add(Me.Panel11)
        Me.scannertab.Controls.Add(Me.Panel8)
        Me.scannertab.Controls.Add(Me.Panel12)
        Me.scannertab.Controls.Add(Me.Panel6)
        Me.scannertab.Controls.Add(Me.Panel13)
        Me.scannertab.Controls.Add(Me.Panel15)
        Me.scannertab.Controls.Add(Me.Panel16)
        Me.scannertab.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.scannertab.Location = New System.Drawing.Point(180, 42)
        Me.scannertab.Name = "scannertab"
        Me.scannertab.Size = New System.Drawing.Size(620, 436)
        Me.Panel2.Name = "Panel2"
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "General"
        Me.Panel5.Name = "Panel5"
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Firewall"
        Me.Panel14.Name = "Panel14"
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Protection"
        Me.Panel7.Name = "Panel7"
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Logs"
        Me.Panel9.Name = "Panel9"
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Rules"
        Me.Panel11.Name = "Panel11"
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "About"
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Location = New System.Drawing.Point(10, 10)
        Me.Panel2.Size = New System.Drawing.Size(98, 36)
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Location = New System.Drawing.Point(110, 10)
        Me.Panel5.Size = New System.Drawing.Size(98, 36)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Panel14.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel14.Controls.Add(Me.Label7)
        Me.Panel14.Location = New System.Drawing.Point(210, 10)
        Me.Panel14.Size = New System.Drawing.Size(98, 36)
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Location = New System.Drawing.Point(310, 10)
        Me.Panel7.Size = New System.Drawing.Size(98, 36)
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Location = New System.Drawing.Point(410, 10)
        Me.Panel9.Size = New System.Drawing.Size(98, 36)
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel11.Controls.Add(Me.Label11)
        Me.Panel11.Location = New System.Drawing.Point(510, 10)
        Me.Panel11.Size = New System.Drawing.Size(98, 36)
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Settings pages
        '
        Me.Panel8.Name = "Panel8"
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel8.Location = New System.Drawing.Point(10, 50)
        Me.Panel8.Size = New System.Drawing.Size(598, 376)
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Controls.Add(Me.ComboBox1)
        Me.Panel8.Controls.Add(Me.CheckBox1)
        Me.Panel8.Controls.Add(Me.CheckBox4)
        Me.Panel8.Controls.Add(Me.CheckBox22)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(20, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Language:"
        Me.ComboBox1.Location = New System.Drawing.Point(120, 20)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.BackColor = System.Drawing.Color.FromArgb(41, 41, 41)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ComboBox1.Size = New System.Drawing.Size(200, 25)
        Me.CheckBox1.Location = New System.Drawing.Point(20, 65)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Text = "Start with Windows"
        Me.CheckBox4.Location = New System.Drawing.Point(20, 100)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Text = "Automatic updates"
        Me.CheckBox22.Location = New System.Drawing.Point(20, 135)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Text = "Password protection"
        Me.Panel12.Name = "Panel12"
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel12.Location = New System.Drawing.Point(10, 50)
        Me.Panel12.Size = New System.Drawing.Size(598, 376)
        Me.Panel12.Controls.Add(Me.CheckBox6)
        Me.Panel12.Controls.Add(Me.CheckBox3)
        Me.Panel12.Controls.Add(Me.CheckBox5)
        Me.Panel12.Controls.Add(Me.ComboBox2)
        Me.Panel12.Controls.Add(Me.CheckBox2)
        Me.CheckBox6.Location = New System.Drawing.Point(20, 20)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Text = "Firewall enabled"
        Me.CheckBox3.Location = New System.Drawing.Point(20, 55)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Text = "Game mode"
        Me.CheckBox5.Location = New System.Drawing.Point(20, 90)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Text = "Auto mode"
        Me.ComboBox2.Location = New System.Drawing.Point(40, 122)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.BackColor = System.Drawing.Color.FromArgb(41, 41, 41)
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ComboBox2.Size = New System.Drawing.Size(180, 25)
        Me.CheckBox2.Location = New System.Drawing.Point(20, 165)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Text = "Log blocked programs"
        Me.Panel6.Name = "Panel6"
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel6.Location = New System.Drawing.Point(10, 50)
        Me.Panel6.Size = New System.Drawing.Size(598, 376)
        Me.Panel6.Controls.Add(Me.CheckBox8)
        Me.Panel6.Controls.Add(Me.ComboBox3)
        Me.Panel6.Controls.Add(Me.CheckBox9)
        Me.Panel6.Controls.Add(Me.CheckBox10)
        Me.Panel6.Controls.Add(Me.CheckBox7)
        Me.CheckBox8.Location = New System.Drawing.Point(20, 20)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Text = "Memory watcher"
        Me.ComboBox3.Location = New System.Drawing.Point(40, 52)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.BackColor = System.Drawing.Color.FromArgb(41, 41, 41)
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ComboBox3.Size = New System.Drawing.Size(180, 25)
        Me.CheckBox9.Location = New System.Drawing.Point(20, 95)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Text = "Ransomware protection"
        Me.CheckBox10.Location = New System.Drawing.Point(20, 130)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Text = "Cloud protection"
        Me.CheckBox7.Location = New System.Drawing.Point(20, 165)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Text = "Log memory watcher detections"
        Me.Panel13.Name = "Panel13"
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel13.Location = New System.Drawing.Point(10, 50)
        Me.Panel13.Size = New System.Drawing.Size(598, 376)
        Me.Panel13.Controls.Add(Me.ListView2)
        Me.Panel13.Controls.Add(Me.Button4)
        Me.ListView2.Columns.Add("Event", 400)
        Me.ListView2.Columns.Add("Date", 150)
        Me.ListView2.Location = New System.Drawing.Point(10, 10)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.BackColor = System.Drawing.Color.FromArgb(37, 37, 37)
        Me.ListView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Size = New System.Drawing.Size(578, 312)
        Me.Button4.Location = New System.Drawing.Point(488, 332)
        Me.Button4.Name = "Button4"
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(28, 147, 64)
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Size = New System.Drawing.Size(100, 34)
        Me.Button4.Text = "Clear"
        Me.Panel15.Name = "Panel15"
        Me.Panel15.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel15.Location = New System.Drawing.Point(10, 50)
        Me.Panel15.Size = New System.Drawing.Size(598, 376)
        Me.Panel15.Controls.Add(Me.ListView3)
        Me.Panel15.Controls.Add(Me.Button7)
        Me.Panel15.Controls.Add(Me.Button6)
        Me.ListView3.Columns.Add("Path", 430)
        Me.ListView3.Columns.Add("Rule", 120)
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(10, 10)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.BackColor = System.Drawing.Color.FromArgb(37, 37, 37)
        Me.ListView3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ListView3.View = System.Windows.Forms.View.Details
        Me.ListView3.Size = New System.Drawing.Size(578, 312)
        Me.Button7.Location = New System.Drawing.Point(378, 332)
        Me.Button7.Name = "Button7"
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(28, 147, 64)
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Size = New System.Drawing.Size(100, 34)
        Me.Button7.Text = "Add"
        Me.Button6.Location = New System.Drawing.Point(488, 332)
        Me.Button6.Name = "Button6"
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(28, 147, 64)
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Size = New System.Drawing.Size(100, 34)
        Me.Button6.Text = "Remove"
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToSafeListToolStripMenuItem, Me.AddToBlockListToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.AddToSafeListToolStripMenuItem.Name = "AddToSafeListToolStripMenuItem"
        Me.AddToSafeListToolStripMenuItem.Text = "Add to safe list"
        Me.AddToBlockListToolStripMenuItem.Name = "AddToBlockListToolStripMenuItem"
        Me.AddToBlockListToolStripMenuItem.Text = "Add to block list"
        Me.Panel16.Name = "Panel16"
        Me.Panel16.BackColor = System.Drawing.Color.FromArgb(45, 45, 45)
        Me.Panel16.Location = New System.Drawing.Point(10, 50)
        Me.Panel16.Size = New System.Drawing.Size(598, 376)
        Me.Panel16.Controls.Add(Me.Label16)
        Me.Panel16.Controls.Add(Me.Label30)
        Me.Panel16.Controls.Add(Me.LinkLabel1)
        Me.Panel16.Controls.Add(Me.LinkLabel2)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI Semibold", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(20, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "PriroVex"
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(22, 70)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Version 1.0.0.0"
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(22, 105)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Text = "www.vendor-site.example"
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(22, 135)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Text = "Icons: icon-artist.example"
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(28, 147, 64)
        Me.LinkLabel2.LinkColor = Me.LinkLabel1.LinkColor
        '
        'Tray icon, timers, dialogs
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "PriroVex"
        Me.NotifyIcon1.Visible = True
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.CloseToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "Open"
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Text = "Close"
        Me.FileSystemWatcher1.SynchronizingObject = Me
        Me.Timer1.Interval = 1000
        Me.OpenFileDialog1.Filter = "Programs (*.exe)|*.exe|All files (*.*)|*.*"
        Me.OpenFileDialog2.Filter = Me.OpenFileDialog1.Filter
        Me.TextBox1.Location = New System.Drawing.Point(600, 480)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Visible = False
        '
        'Main
        '
        Me.BackColor = System.Drawing.Color.FromArgb(41, 41, 41)
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.scantab)
        Me.Controls.Add(Me.toolboxtab)
        Me.Controls.Add(Me.scannertab)
        Me.Controls.Add(Me.Panel22)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.BottomDockInfo)
        Me.Controls.Add(Me.FormMenu)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = Me.NotifyIcon1.Icon
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PriroVex"
        Me.FormMenu.ResumeLayout(False)
        Me.FormMenu.PerformLayout()
        Me.Panel22.ResumeLayout(False)
        Me.scantab.ResumeLayout(False)
        Me.scantab.PerformLayout()
        Me.toolboxtab.ResumeLayout(False)
        Me.scannertab.ResumeLayout(False)
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents FormMenu As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BottomDockInfo As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents scantab As System.Windows.Forms.Panel
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents toolboxtab As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UpdateListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TerminateProcessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToBlockedFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToTrustedFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents scannertab As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToSafeListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToBlockListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
End Class
