''' <summary>
''' Selects the extra Testlang in ComboBox1 and checks three things: the main window is relabelled,
''' the choice is saved as the lang setting, and forms created later use it. It then switches back
''' and checks that English labels return.
''' </summary>
<Collection("app")>
Public Class LanguageTests
    <Fact>
    Public Sub ChoosingALanguageRelabelsTheWindowAndIsKept()
        Dim w = Win
        Assert.Contains("Testlang", UI(Function() w.ComboBox1.Items.Cast(Of String).ToList()))
        Try
            UI(Sub() w.ComboBox1.SelectedItem = "Testlang")
            Assert.Equal("Zustand", UI(Function() w.Label9.Text))
            Assert.Equal("Geschuetzt", UI(Function() w.Label10.Text))
            Assert.Equal("An", UI(Function() w.Label3.Text))
            ' Reload rereads the stored settings, so this shows the choice was saved and not only
            ' held in memory.
            Settings.Reload()
            Assert.Equal("Testlang", Settings.lang)
            Assert.Equal("Programm blockiert!", UI(Function()
                                                       ' A new alert1 takes its texts from the chosen
                                                       ' language when it is shown.
                                                       Dim a As New PriroVex.alert1
                                                       a.Show()
                                                       a.Close()
                                                       Return a.Label3.Text
                                                   End Function))
        Finally
            UI(Sub() w.ComboBox1.SelectedItem = "English")
        End Try
        Assert.Equal("Status", UI(Function() w.Label9.Text))
        Assert.Equal("Protected", UI(Function() w.Label10.Text))
    End Sub
End Class
