''' <summary>
''' Opens the main window with default settings and checks that its four tabs appear in order, the
''' heater picture shows, the data folder exists and the error log stays empty.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub MainWindowOpensWithItsFourTabsAndLogsNoError()
        StartUp.WithMainForm(
            Sub(form)
                Assert.Equal(New String() {"Main", "Settings", "Detection", "Advanced"}, form.OptionTab.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
                Assert.True(form.X10Toggle.Visible)
                Assert.True(Directory.Exists(StartUp.DataFolder))
                Assert.Equal("", StartUp.LoggedErrors())
            End Sub)
    End Sub

End Class
