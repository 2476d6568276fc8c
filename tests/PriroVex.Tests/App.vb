Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

<CollectionDefinition("app")>
Public Class AppCollection
    Implements ICollectionFixture(Of AppCollection), IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        Quit()
    End Sub
End Class

''' <summary>
''' Starts PriroVex as the program does (Main's default instance run by Application.Run on a UI
''' thread of its own) with the host stand-ins from stubs/, once for all tests, and lets the
''' tests act on it as a user does.
''' </summary>
Friend Module App
    Public ReadOnly Root As String = FindRoot(AppDomain.CurrentDomain.BaseDirectory)
    Public ReadOnly Dir As String = Application.StartupPath
    Public ReadOnly Temp As String = Path.Combine(Path.GetTempPath(), "prirovex-tests")
    Public ReadOnly Www As String = Path.Combine(Temp, "www")
    Public Port As Integer
    Private form As PriroVex.Main
    Private uiThread As Thread
    Private server As Process
    Private ReadOnly progs As New List(Of Process)
    Private ReadOnly listeners As New List(Of TcpListener)

    Private Function FindRoot(ByVal d As String) As String
        Do Until File.Exists(Path.Combine(d, "PriroVex.sln"))
            d = Path.GetDirectoryName(d.TrimEnd("/"c))
        Loop
        Return d
    End Function

    Friend ReadOnly Property Settings As PriroVex.My.MySettings
        Get
            Return PriroVex.My.MySettings.Default
        End Get
    End Property

    Friend ReadOnly Property Win As PriroVex.Main
        Get
            SyncLock progs
                If form Is Nothing Then Start()
            End SyncLock
            Return form
        End Get
    End Property

    Private Sub Start()
        If Directory.Exists(Temp) Then Directory.Delete(Temp, True)
        Directory.CreateDirectory(Path.Combine(Temp, "state"))
        For Each f In {"rules.db", "vault.pro", "malvendor.db", "complist.db", "logs", "vault", "updater.log", "Telvevik Firewall Updater.exe"}
            If File.Exists(Path.Combine(Dir, f)) Then File.Delete(Path.Combine(Dir, f))
            If Directory.Exists(Path.Combine(Dir, f)) Then Directory.Delete(Path.Combine(Dir, f), True)
        Next
        For Each f In Directory.GetFiles(Path.Combine(Root, "stubs", "www"), "*", SearchOption.AllDirectories)
            Dim copy As String = Www & f.Substring(Path.Combine(Root, "stubs", "www").Length)
            Directory.CreateDirectory(Path.GetDirectoryName(copy))
            File.Copy(f, copy)
        Next
        ' The server has the version that the running program reports.
        File.WriteAllText(Path.Combine(Www, "vendor-site.example", "download", "fv.txt"), Application.ProductVersion)
        Port = CInt(Environment.GetEnvironmentVariable("PRIROVEX_STUB_PORT"))
        Environment.SetEnvironmentVariable("PATH", Path.Combine(Root, "stubs", "bin") & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Root, "stubs", "registry"))
        Environment.SetEnvironmentVariable("PRIROVEX_STUB_STATE", Path.Combine(Temp, "state"))
        StartServer()
        ' The programs running now are trusted, so that only the tests' own programs reach the firewall.
        Dim trusted As New List(Of String)
        For Each p In Process.GetProcesses()
            Try : trusted.Add(p.MainModule.FileName & ",allow") : Catch : End Try
        Next
        File.WriteAllLines(Path.Combine(Dir, "rules.db"), trusted.Distinct())
        ' A new install, free version, with the settings' defaults.
        Settings.Reset()
        For Each p As System.Configuration.SettingsProperty In Settings.Properties
            Settings(p.Name) = p.PropertyType.GetMethod("Parse", {GetType(String)})?.Invoke(Nothing, {p.DefaultValue})
            If p.PropertyType Is GetType(String) Then Settings(p.Name) = p.DefaultValue
        Next
        Settings.startup = False
        Settings.update = False
        Settings.malvendor = "7"
        ' A second language, made for the tests.
        File.WriteAllText(Path.Combine(Dir, "language", "Testlang.lng"), File.ReadAllText(Path.Combine(Dir, "language", "English.lng")).Replace("secure=Protected", "secure=Geschuetzt").Replace("enabledd=Enabled", "enabledd=An").Replace("Label9=Status", "Label9=Zustand").Replace("label3=A program was blocked!", "label3=Programm blockiert!"))
        Settings.Save()
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(Sub()
                                      form = PriroVex.My.MyProject.Forms.Main
                                      AddHandler form.Shown, Sub() ready.Set()
                                      Application.Run(form)
                                  End Sub)
        uiThread.IsBackground = True
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        ready.WaitOne(60000)
    End Sub

    ''' <summary>After the last test: the tray's Close, Yes must hide the icon and end the message loop; the hosts stop.</summary>
    Public Sub Quit()
        If form Is Nothing Then Return
        Act(Sub() Click(form.CloseToolStripMenuItem), DialogResult.Yes)
        Dim ended As Boolean = uiThread.Join(10000) AndAlso Not form.NotifyIcon1.Visible
        StopServer()
        For Each p In progs
            Try : p.Kill() : Catch : End Try
        Next
        If Not ended Then Throw New Exception("The tray's Close, Yes did not end the program.")
    End Sub

    Public Sub StartServer()
        server = Process.Start(New ProcessStartInfo("python3", """" & Path.Combine(Root, "stubs", "server.py") & """ """ & Www & """") With {.UseShellExecute = False, .RedirectStandardError = True})
        server.BeginErrorReadLine()
        WaitFor(Function()
                    Try
                        Using c As New TcpClient("127.0.0.1", Port)
                        End Using
                        Return True
                    Catch
                        Return False
                    End Try
                End Function, 10)
    End Sub

    Public Sub StopServer()
        Try
            server.Kill()
            server.WaitForExit()
        Catch
        End Try
    End Sub

    ''' <summary>Waits until the condition holds, at most the given seconds.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > until Then Return False
            Thread.Sleep(200)
        Loop
        Return True
    End Function

    ''' <summary>Runs a on the UI thread.</summary>
    Public Sub UI(ByVal a As Action)
        Win.Invoke(a)
    End Sub

    ''' <summary>Runs f on the UI thread and returns its result.</summary>
    Public Function UI(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Win.Invoke(f), T)
    End Function

    ''' <summary>
    ''' Does what a user does on the UI thread, answering each message box it shows with the
    ''' given answer; returns the messages' texts.
    ''' </summary>
    Public Function Act(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        Dim done As IAsyncResult = Win.BeginInvoke(action)
        Do Until done.IsCompleted
            If OpenForm("MessageBoxForm") IsNot Nothing Then texts.Add(WaitMessage(1, answer))
            Thread.Sleep(100)
        Loop
        Win.EndInvoke(done)
        Return texts
    End Function

    ''' <summary>Clicks a control as the mouse does, also a panel or a label.</summary>
    Public Sub Click(ByVal c As Object)
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>An open window of the given class name, or Nothing.</summary>
    Public Function OpenForm(ByVal typeName As String, Optional ByVal where As Func(Of Form, Boolean) = Nothing) As Form
        Try
            For Each f As Form In Application.OpenForms
                If f.GetType().Name = typeName AndAlso f.Visible AndAlso (where Is Nothing OrElse where(f)) Then Return f
            Next
        Catch ex As InvalidOperationException
        End Try
        Return Nothing
    End Function

    ''' <summary>A program of the test's own: a copy of bash under the given name, in a folder of its own.</summary>
    Public Function NewProgram(ByVal name As String) As String
        Dim exe As String = Path.Combine(Temp, "programs", Guid.NewGuid().ToString("N").Substring(0, 8), name)
        Directory.CreateDirectory(Path.GetDirectoryName(exe))
        File.Copy("/bin/bash", exe)
        Shell("chmod +x """ & exe & """", AppWinStyle.Hide, True)
        Return exe
    End Function

    ''' <summary>Runs such a program, holding a TCP connection to a listener of the test's, or else just waiting.</summary>
    Public Function RunProgram(ByVal exe As String, Optional ByVal connect As Boolean = True) As Process
        Dim script As String = "read -t 120"
        If connect Then
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            listeners.Add(l)
            script = "exec 3<>/dev/tcp/127.0.0.1/" & CType(l.LocalEndpoint, IPEndPoint).Port & "; read -u 3 -t 120"
        End If
        Dim p As Process = Process.Start(New ProcessStartInfo(exe, "-c '" & script & "'") With {.UseShellExecute = False, .RedirectStandardInput = True})
        progs.Add(p)
        Return p
    End Function

    ''' <summary>Waits for an open window of the given class.</summary>
    Public Function WaitForm(ByVal typeName As String, Optional ByVal seconds As Integer = 20, Optional ByVal where As Func(Of Form, Boolean) = Nothing) As Form
        Dim found As Form = Nothing
        WaitFor(Function()
                    found = OpenForm(typeName, where)
                    Return found IsNot Nothing
                End Function, seconds)
        Return found
    End Function

    ''' <summary>Waits for a message box shown by any thread, closes it with the answer and returns its text.</summary>
    Public Function WaitMessage(Optional ByVal seconds As Integer = 20, Optional ByVal answer As DialogResult = DialogResult.OK) As String
        Dim box As Form = WaitForm("MessageBoxForm", seconds)
        If box Is Nothing Then Return Nothing
        Dim text As String = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
        box.Invoke(Sub() box.DialogResult = answer)
        WaitFor(Function() Not box.Visible, 5)
        Return text
    End Function

    ''' <summary>Closes a window as its close button does.</summary>
    Public Sub CloseForm(ByVal f As Form)
        For i = 1 To 5
            If f Is Nothing OrElse f.IsDisposed OrElse Not f.Visible Then Return
            f.Invoke(Sub() f.Close())
            WaitFor(Function() f.IsDisposed OrElse Not f.Visible, 2)
        Next
    End Sub

    ''' <summary>Clicks the button with the given text in a window.</summary>
    Public Sub ClickButton(ByVal f As Form, ByVal text As String)
        f.Invoke(Sub()
                     For Each b In f.Controls.OfType(Of Button)()
                         If b.Text = text Then Click(b)
                     Next
                 End Sub)
    End Sub

    ''' <summary>Runs a private step of Main's that no control starts.</summary>
    Public Sub CallMain(ByVal name As String)
        UI(Function() GetType(PriroVex.Main).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Win, Nothing))
    End Sub

    Public Function StateFile(ByVal name As String) As String
        Dim f As String = Path.Combine(Temp, "state", name)
        Return If(File.Exists(f), File.ReadAllText(f), "")
    End Function

    ''' <summary>
    ''' Read by cat: Mono checks file sharing within a process, so a read of the tests' own could
    ''' make the program's append to the same file fail.
    ''' </summary>
    Public Function DirFile(ByVal name As String) As String
        Dim f As String = Path.Combine(Dir, name)
        If Not File.Exists(f) Then Return ""
        Using p = Process.Start(New ProcessStartInfo("cat", """" & f & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function
End Module
