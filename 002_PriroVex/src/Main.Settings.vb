' Handles the main window's settings, navigation and rule pages. Menu clicks open file pickers,
' and each chosen path joins the in-memory safe or block list and rules.db; checkboxes and combo
' boxes write their state straight to My.Settings and save it. The sidebar handlers recolor the
' six section labels and bring one page panel to the front, reloading the rule or log list from
' disk where that page shows one. Every write to rules.db here rewrites the whole file from
' safelist followed by blocklist, one "path,tag" line per rule. Pro-only options are gated on
' My.Settings.pro, and checkfile checks a file's Authenticode signature by hand before building
' its certificate chain.
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Security.Principal
Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after the user picks a file in the dialog that AddToSafeListToolStripMenuItem_Click
    ''' opens. The path goes into the view and safelist before the write, so if writing fails the
    ''' rule still shows and stays in memory. Adding a path that is already there gives a second
    ''' entry and a second line in the file.
    ''' </summary>
    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        Try
            ListView3.Items.Add(OpenFileDialog1.FileName).SubItems.Add(allowd)
            safelist.Add(OpenFileDialog1.FileName)
            Dim file As System.IO.StreamWriter
            ' A StreamWriter opened on a path creates or truncates rules.db, so the loops below
            ' must write every rule from both lists; writing only the new path would drop all the
            ' others.
            file = New System.IO.StreamWriter(Application.StartupPath & "\rules.db")
            For x = 0 To safelist.Count - 1
                ' Safe rules are written first, then block rules. Readers take the text after the
                ' last comma as the tag, so a path that contains commas survives the round trip.
                file.WriteLine(safelist(x) & "," & rulesafe)
            Next
            For x = 0 To blocklist.Count - 1
                file.WriteLine(blocklist(x) & "," & ruleblock)
            Next
            file.Close()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors OpenFileDialog1_FileOk for the block list: the same full rewrite of rules.db, with
    ''' the new path tagged ruleblock.
    ''' </summary>
    Private Sub OpenFileDialog2_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog2.FileOk
        Try
            ListView3.Items.Add(OpenFileDialog2.FileName).SubItems.Add(blockd)
            blocklist.Add(OpenFileDialog2.FileName)
            Dim file As System.IO.StreamWriter
            file = New System.IO.StreamWriter(Application.StartupPath & "\rules.db")
            For x = 0 To safelist.Count - 1
                file.WriteLine(safelist(x) & "," & rulesafe)
            Next
            For x = 0 To blocklist.Count - 1
                file.WriteLine(blocklist(x) & "," & ruleblock)
            Next
            file.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the checkbox state to the logs setting and saves it at once, so it is kept across
    ''' runs.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            My.Settings.logs = True
        Else
            My.Settings.logs = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same pattern as CheckBox2_CheckedChanged, for the automode setting.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If CheckBox5.Checked = True Then
            My.Settings.automode = True
        Else
            My.Settings.automode = False
        End If
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Any text other than highf, including no selection, is stored as "Low". The stored values are
    ''' fixed strings that do not depend on the displayed text.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text = highf Then
            My.Settings.automodeagg = "High"
            My.Settings.Save()
        Else
            My.Settings.automodeagg = "Low"
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' The ransom option needs pro. With pro, the checkbox also turns FileSystemWatcher1's event
    ''' raising on or off immediately. Without pro, the box is forced back to unchecked and the
    ''' purchase form and the needpro message are shown.
    ''' </summary>
    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If My.Settings.pro = True Then
            If CheckBox9.Checked = True Then

                My.Settings.ransom = True
                FileSystemWatcher1.EnableRaisingEvents = True
            Else
                My.Settings.ransom = False
                FileSystemWatcher1.EnableRaisingEvents = False
            End If

            My.Settings.Save()

        Else
            CheckBox9.Checked = False
            Buypro.Show()
            MsgBox(needpro, MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' Same pro gate as CheckBox9_CheckedChanged, for the memoryw setting and its status label.
    ''' </summary>
    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If My.Settings.pro = True Then
            If CheckBox8.Checked = True Then

                My.Settings.memoryw = True
                Label22.Text = enabledd
            Else
                My.Settings.memoryw = False
                Label22.Text = disabledd

            End If
            My.Settings.Save()
            ' checkstatus reads Label22.Text, so it must run after the label is updated above.
            ' With pro, the secure state needs both Label3 and Label22 to read enabledd.
            checkstatus()
        Else
            CheckBox8.Checked = False
            Buypro.Show()
            MsgBox(needpro, MsgBoxStyle.Information)
        End If
    End Sub
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If CheckBox7.Checked = True Then
            My.Settings.plogs = True
        Else
            My.Settings.plogs = False
        End If
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Maps the displayed text onto one of three fixed setting values. Text matching neither
    ''' paranoidm nor safem, including no selection, falls back to "Normal mode".
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Text = paranoidm Then
            My.Settings.memoryagg = "Paranoid mode"
        ElseIf ComboBox3.Text = safem Then
            My.Settings.memoryagg = "Safe mode"
        Else
            My.Settings.memoryagg = "Normal mode"
        End If
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Clears the log view and empties logs.txt by deleting and recreating it. File.Delete does not
    ''' throw when the file is missing, but File.Create fails when the logs folder does not exist,
    ''' and that shows errormsg. The view is cleared either way.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ListView2.Items.Clear()
        Try
            System.IO.File.Delete(Application.StartupPath & "\logs\logs.txt")
            ' Create returns an open stream; closing it at once keeps the new empty file from
            ' staying open.
            System.IO.File.Create(Application.StartupPath & "\logs\logs.txt").Close()
        Catch ex As Exception
            MsgBox(errormsg, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub AddToSafeListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToSafeListToolStripMenuItem.Click
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub AddToBlockListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToBlockListToolStripMenuItem.Click
        OpenFileDialog2.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens the context menu with its top-left corner at the button's bottom-left, since X is 0
    ''' and Y is Button7.Height.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ContextMenuStrip2.Show(Button7, 0, Button7.Height)
    End Sub
    ''' <summary>
    ''' Removes each selected rule from the view and from its list, then rewrites rules.db once.
    ''' Only rows tagged blockd call removerule; a row with any other tag is taken from safelist.
    ''' List.Remove drops only the first matching path, so a path added twice leaves one copy
    ''' behind. An error on one row is swallowed, and the loop goes on to the next row.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If ListView3.SelectedItems.Count > 0 Then
            For Each itm As ListViewItem In ListView3.SelectedItems
                Try

                    If itm.SubItems(1).Text = blockd Then
                        blocklist.Remove(itm.Text)
                        removerule(itm.Text)
                    Else
                        safelist.Remove(itm.Text)
                    End If
                    ListView3.Items.Remove(itm)
                Catch
                End Try
            Next
            ' The file is rewritten once after all removals. The success message appears only if
            ' the write completes; a failed write is reported.
            Try
                Dim file As System.IO.StreamWriter
                file = New System.IO.StreamWriter(Application.StartupPath & "\rules.db")
                For x = 0 To safelist.Count - 1
                    file.WriteLine(safelist(x) & "," & rulesafe)
                Next
                For x = 0 To blocklist.Count - 1
                    file.WriteLine(blocklist(x) & "," & ruleblock)
                Next
                file.Close()
                MsgBox(rulesuccess, MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sidebar handlers come in pairs, a panel and its label, that do the same thing, so a click
    ''' anywhere on the button works. The active section's label turns gray while the other five
    ''' turn white, and its page panel is brought to the front; here that page is Panel16.
    ''' </summary>
    Private Sub Panel11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel11.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.Gray
        Panel16.BringToFront()
    End Sub
    ''' <summary>
    ''' Hovering darkens the panel from RGB 45,45,45 to 25,25,25, and leaving restores it.
    ''' </summary>
    Private Sub Panel11_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel11.MouseEnter
        Panel11.BackColor = Color.FromArgb(25, 25, 25)
    End Sub
    Private Sub Panel11_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel11.MouseLeave
        Panel11.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    ''' <summary>
    ''' Unlike Panel11_Click, this handler also fills Label30 with Application.ProductVersion.
    ''' </summary>
    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.Gray
        Label30.Text = Application.ProductVersion
        Panel16.BringToFront()
    End Sub
    ''' <summary>
    ''' The label's hover handlers recolor Panel11 rather than the label, so the highlight stays
    ''' while the pointer moves from the panel onto its label.
    ''' </summary>
    Private Sub Label11_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.MouseEnter
        Panel11.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label11_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.MouseLeave
        Panel11.BackColor = Color.FromArgb(45, 45, 45)
    End Sub

    ''' <summary>
    ''' Opens the rules page and rebuilds ListView3 from rules.db on every visit, so the view shows
    ''' the file's contents rather than the in-memory lists.
    ''' </summary>
    Private Sub Panel9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel9.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.Gray
        Label11.ForeColor = Color.White
        ListView3.Items.Clear()
        ' Before any rule is saved there is no rules.db, and the page stays empty.
        If IO.File.Exists(Application.StartupPath & "\rules.db") Then
            Using file As New System.IO.StreamReader(Application.StartupPath & "\rules.db")
                Do While file.Peek() > -1
                    Dim data As String
                    data = file.ReadLine
                    ' The tag follows the last comma: a path may hold commas.
                    If data.LastIndexOf(","c) < 0 Then Continue Do
                    ' Example: "C:\a,b\x.exe,TAG" splits at its last comma into the path
                    ' "C:\a,b\x.exe" and the tag "TAG".
                    Dim separatordata As String() = {data.Remove(data.LastIndexOf(","c)), data.Substring(data.LastIndexOf(","c) + 1)}
                    ' This comparison is case-sensitive, while loadwhitelist lowercases the tag
                    ' first; any tag other than ruleblock is shown as allowed.
                    If separatordata(1) = ruleblock Then
                        ListView3.Items.Add(separatordata(0)).SubItems.Add(blockd)
                    Else
                        ListView3.Items.Add(separatordata(0)).SubItems.Add(allowd)
                    End If
                Loop
            End Using
        End If
        Panel15.BringToFront()
    End Sub
    Private Sub Panel9_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel9.MouseEnter
        Panel9.BackColor = Color.FromArgb(25, 25, 25)
    End Sub
    Private Sub Panel9_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel9.MouseLeave
        Panel9.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    ''' <summary>
    ''' Same as Panel9_Click, for clicks on its label.
    ''' </summary>
    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.Gray
        Label11.ForeColor = Color.White
        ListView3.Items.Clear()
        ' Before any rule is saved there is no rules.db, and the page stays empty.
        If IO.File.Exists(Application.StartupPath & "\rules.db") Then
            Using file As New System.IO.StreamReader(Application.StartupPath & "\rules.db")
                Do While file.Peek() > -1
                    Dim data As String
                    data = file.ReadLine
                    ' The tag follows the last comma: a path may hold commas.
                    If data.LastIndexOf(","c) < 0 Then Continue Do
                    Dim separatordata As String() = {data.Remove(data.LastIndexOf(","c)), data.Substring(data.LastIndexOf(","c) + 1)}
                    If separatordata(1) = ruleblock Then
                        ListView3.Items.Add(separatordata(0)).SubItems.Add(blockd)
                    Else
                        ListView3.Items.Add(separatordata(0)).SubItems.Add(allowd)
                    End If
                Loop
            End Using
        End If
        Panel15.BringToFront()
    End Sub
    Private Sub Label8_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.MouseEnter
        Panel9.BackColor = Color.FromArgb(25, 25, 25)
    End Sub
    Private Sub Label8_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.MouseLeave
        Panel9.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    ''' <summary>
    ''' Opens the log page and reloads ListView2 from logs.txt. Each line gives the first comma
    ''' field as the item and the second as its subitem, and later fields are dropped. A line
    ''' without a comma makes separatordata(1) throw, which ends the load with the rows read so far
    ''' and shows the message; a missing file shows it too. Panel13 is brought forward in every
    ''' case.
    ''' </summary>
    Private Sub Panel7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel7.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.Gray
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Try
            ListView2.Items.Clear()
            Dim file As System.IO.StreamReader
            file = New System.IO.StreamReader(Application.StartupPath & "\logs\logs.txt")
            Do While file.Peek() > -1
                Dim data As String
                data = file.ReadLine
                Dim separatordata As String() = data.Split(New Char() {","c})
                ListView2.Items.Add(separatordata(0)).SubItems.Add(separatordata(1))
            Loop
            file.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Panel13.BringToFront()
    End Sub
    Private Sub Panel7_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel7.MouseEnter
        Panel7.BackColor = Color.FromArgb(25, 25, 25)
    End Sub
    Private Sub Panel7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel7.MouseLeave
        Panel7.BackColor = Color.FromArgb(45, 45, 45)

    End Sub
    ''' <summary>
    ''' Same as Panel7_Click, for clicks on its label.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.Gray
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Try
            ListView2.Items.Clear()
            Dim file As System.IO.StreamReader
            file = New System.IO.StreamReader(Application.StartupPath & "\logs\logs.txt")
            Do While file.Peek() > -1
                Dim data As String
                data = file.ReadLine
                Dim separatordata As String() = data.Split(New Char() {","c})
                ListView2.Items.Add(separatordata(0)).SubItems.Add(separatordata(1))
            Loop
            file.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Panel13.BringToFront()
    End Sub
    Private Sub Label6_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.MouseEnter
        Panel7.BackColor = Color.FromArgb(25, 25, 25)
    End Sub
    Private Sub Label6_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.MouseLeave
        Panel7.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    ''' <summary>
    ''' Shows Panel12; this page reloads no data.
    ''' </summary>
    Private Sub Panel5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel5.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.Gray
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Panel12.BringToFront()
    End Sub
    Private Sub Panel5_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel5.MouseEnter
        Panel5.BackColor = Color.FromArgb(25, 25, 25)
    End Sub
    Private Sub Panel5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel5.MouseLeave
        Panel5.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.Gray
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Panel12.BringToFront()
    End Sub

    Private Sub Label5_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.MouseEnter
        Panel5.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label5_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.MouseLeave
        Panel5.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    ''' <summary>
    ''' Shows Panel8; this page reloads no data.
    ''' </summary>
    Private Sub Panel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel2.Click
        Label4.ForeColor = Color.Gray
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Panel8.BringToFront()
    End Sub
    Private Sub Panel2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel2.MouseEnter
        Panel2.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel2.MouseLeave
        Panel2.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Label4.ForeColor = Color.Gray
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Panel8.BringToFront()
    End Sub
    Private Sub Label4_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.MouseEnter
        Panel2.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label4_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.MouseLeave
        Panel2.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    ''' <summary>
    ''' Shows Panel6; this page reloads no data.
    ''' </summary>
    Private Sub Panel14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel14.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.Gray
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Panel6.BringToFront()
    End Sub

    Private Sub Panel14_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel14.MouseEnter
        Panel14.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Panel14_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel14.MouseLeave
        Panel14.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.Gray
        Label8.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Panel6.BringToFront()
    End Sub

    Private Sub Label7_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.MouseEnter
        Panel14.BackColor = Color.FromArgb(25, 25, 25)
    End Sub

    Private Sub Label7_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.MouseLeave
        Panel14.BackColor = Color.FromArgb(45, 45, 45)
    End Sub
    ''' <summary>
    ''' Returns True only when the file carries a valid Authenticode signature over its present
    ''' contents and the certificate chain builds. An unsigned file makes CreateFromSignedFile
    ''' throw, which returns False.
    ''' </summary>
    Private Function checkfile(ByVal filep As String)
        ' OP starts as an empty certificate and is replaced once the signer's certificate has been
        ' read. Any failure in the steps below lands in the Catch and returns False.
        Dim OP As New X509Certificate2
        Try
            Dim cer As X509Certificate = X509Certificate.CreateFromSignedFile(filep)
            OP = New X509Certificate2(cer)
            ' CreateFromSignedFile only reads the certificate. The signature must be valid and the
            ' file's hash (all but the checksum, the certificate table entry and that table) must
            ' be the one that was signed, or the file was changed after signing.
            Dim pe As Byte() = File.ReadAllBytes(filep)
            ' The 32-bit value at 0x3C gives the header offset, and 24 is added to it to reach the
            ' start of the next header, opt. Example: a value of 128 gives an opt of 152.
            Dim opt As Integer = BitConverter.ToInt32(pe, &H3C) + 24
            ' The 16-bit value at opt selects which offset reaches the certificate table entry:
            ' 128 when it equals &H10B, 144 otherwise. With an opt of 152 and &H10B, dir is 280.
            Dim dir As Integer = opt + If(BitConverter.ToUInt16(pe, opt) = &H10B, 128, 144)
            ' The entry holds the table's file offset followed by its size, and table is that
            ' offset.
            Dim table As Integer = BitConverter.ToInt32(pe, dir)
            Dim cms As New Pkcs.SignedCms()
            ' The signed blob starts 8 bytes past the table offset and runs for the recorded size
            ' minus those 8 bytes.
            cms.Decode(pe.Skip(table + 8).Take(BitConverter.ToInt32(pe, dir + 4) - 8).ToArray())
            ' CheckSignature(True) verifies the signature only and skips validating the signer's
            ' certificate; the chain build at the end does that instead.
            cms.CheckSignature(True)
            ' The hash uses the signer's own digest algorithm, looked up by friendly name. An
            ' unrecognized name gives Nothing, and the next call then throws into the Catch.
            Dim hash As HashAlgorithm = HashAlgorithm.Create(cms.SignerInfos(0).DigestAlgorithm.FriendlyName)
            ' The three calls hash the file up to the table, skipping two ranges. With an opt of
            ' 152 and a dir of 280, they hash bytes 0 to 215, skip the 4 checksum bytes at 216 to
            ' 219, hash bytes 220 to 279, skip the 8-byte entry at 280 to 287, then hash from 288
            ' up to the table offset.
            hash.TransformBlock(pe, 0, opt + 64, Nothing, 0)
            hash.TransformBlock(pe, opt + 68, dir - opt - 68, Nothing, 0)
            hash.TransformFinalBlock(pe, dir + 8, table - dir - 8)
            ' The digest ends the signed content, so its last hash.Length bytes are compared with
            ' the computed hash; any difference returns False.
            If Not cms.ContentInfo.Content.Skip(cms.ContentInfo.Content.Length - hash.Hash.Length).SequenceEqual(hash.Hash) Then Return False
            Dim chain As New X509Chain()
            ' Revocation is checked online for every certificate except the root, and an unknown
            ' revocation status is allowed to pass. IgnoreNotTimeValid also lets certificates
            ' outside their validity period pass.
            chain.ChainPolicy.RevocationMode = X509RevocationMode.Online
            chain.ChainPolicy.RevocationFlag = X509RevocationFlag.ExcludeRoot
            chain.ChainPolicy.VerificationFlags = X509VerificationFlags.IgnoreNotTimeValid Or
                X509VerificationFlags.IgnoreEndRevocationUnknown Or
                X509VerificationFlags.IgnoreCertificateAuthorityRevocationUnknown Or
                X509VerificationFlags.IgnoreCtlSignerRevocationUnknown Or
                X509VerificationFlags.IgnoreRootRevocationUnknown
            ' Build returns False when the chain fails to reach a trusted root or a certificate in
            ' it is revoked.
            Return chain.Build(OP)

        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Thin wrappers over Path. A path that ends in a separator gives an empty name.
    ''' </summary>
    Private Function getfilenameonly(ByVal fullpath As String) As String
        Return Path.GetFileName(fullpath)
    End Function
    Private Function getfilenamewithoutext(ByVal fullpath As String) As String
        Return Path.GetFileNameWithoutExtension(fullpath)
    End Function

    ''' <summary>
    ''' Sets the license text and the overall status display from the pro setting and from the text
    ''' of the status labels. With pro, the secure state needs both Label3 and Label22 to read
    ''' enabledd; the free version needs only Label3. Because the labels are compared by text,
    ''' callers must update them before calling.
    ''' </summary>
    Private Sub checkstatus()
        If My.Settings.pro = True Then
            Button3.Text = btnlic
            Label20.Text = prov
            If Label3.Text = enabledd And Label22.Text = enabledd Then
                PictureBox9.Image = My.Resources.appbar_check
                PictureBox9.BackColor = Color.FromArgb(28, 147, 64)
                Label10.Text = secure
                Label10.ForeColor = Color.FromArgb(28, 147, 64)
            Else
                PictureBox9.Image = My.Resources.appbar_close
                PictureBox9.BackColor = Color.FromArgb(226, 63, 63)
                Label10.Text = nsecure
                Label10.ForeColor = Color.FromArgb(226, 63, 63)
            End If
        ElseIf My.Settings.pro = False Then
            Button3.Text = btnpro
            Label20.Text = freev
            If Label3.Text = enabledd Then
                PictureBox9.Image = My.Resources.appbar_check
                PictureBox9.BackColor = Color.FromArgb(28, 147, 64)
                Label10.Text = secure
                Label10.ForeColor = Color.FromArgb(28, 147, 64)
            Else
                PictureBox9.Image = My.Resources.appbar_close
                PictureBox9.BackColor = Color.FromArgb(226, 63, 63)
                Label10.Text = nsecure
                Label10.ForeColor = Color.FromArgb(226, 63, 63)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Fills blocklist, tempblock and safelist from rules.db, appending to whatever they already
    ''' hold, since nothing here clears them. A missing or unreadable file is ignored silently, and
    ''' lines without a comma are skipped.
    ''' </summary>
    Private Sub loadwhitelist()
        Try
            Dim file As System.IO.StreamReader
            file = New System.IO.StreamReader(Application.StartupPath & "\rules.db")
            Do While file.Peek() > -1
                Dim rulesline As String = file.ReadLine
                ' The tag follows the last comma: a path may hold commas.
                If rulesline.LastIndexOf(","c) < 0 Then Continue Do
                Dim separatordata As String() = {rulesline.Remove(rulesline.LastIndexOf(","c)), rulesline.Substring(rulesline.LastIndexOf(","c) + 1)}
                ' The tag is lowercased before comparing, so this matches only when ruleblock is
                ' all lowercase; every other tag makes a safe rule. Block paths also go into
                ' tempblock.
                If separatordata(1).ToLower = ruleblock Then
                    blocklist.Add(separatordata(0))
                    tempblock.Add(separatordata(0))
                Else
                    safelist.Add(separatordata(0))
                End If
            Loop
            file.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reloads malvendor from malvendor.db and complist from complist.db. loadedupd is False while
    ''' loading and True afterward, even when a file failed to load, so it marks completion rather
    ''' than success.
    ''' </summary>
    Private Sub loaddb()
        loadedupd = False
        Try
            Dim file As System.IO.StreamReader
            file = New System.IO.StreamReader(Application.StartupPath & "\malvendor.db")
            ' Each list is cleared only after its file has opened, so a missing file keeps the
            ' previous contents.
            malvendor.Clear()
            Do While file.Peek() > -1
                Dim data As String
                data = file.ReadLine
                ' Only the text before the first '|' is kept; a line without '|' is kept whole.
                Dim separatordata As String() = data.Split(New Char() {"|"c})
                malvendor.Add(separatordata(0))
            Loop
            file.Close()

        Catch ex As Exception

        End Try
        Try
            Dim file As System.IO.StreamReader
            file = New System.IO.StreamReader(Application.StartupPath & "\complist.db")
            complist.Clear()
            Do While file.Peek() > -1

                ' Lines go in unchanged, empty ones included.
                complist.Add(file.ReadLine)
            Loop
            file.Close()
        Catch ex As Exception
        End Try
        loadedupd = True
    End Sub


End Class
