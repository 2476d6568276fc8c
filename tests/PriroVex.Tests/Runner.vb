''' <summary>
''' Runs xunit's console runner on these tests from this exe, so that the program under test sees
''' an entry assembly of its own kind: Application.StartupPath is this folder and
''' Application.ProductVersion is a plain version, as the update check expects.
''' </summary>
Module Runner
    Function Main(ByVal args As String()) As Integer
        Dim console = Reflection.Assembly.LoadFrom(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "xunit.console.exe"))
        Return CInt(console.EntryPoint.Invoke(Nothing, {args}))
    End Function
End Module
