Public Class StartupTests

    <Fact>
    Public Sub MainWindowOpensWithItsFourTabsAndLogsNoError()
        Ui.Run(Sub()
                   Dim form = StartUp.OpenMainForm()
                   Try
                       Assert.Equal(New String() {"Main", "Settings", "Detection", "Advanced"}, form.OptionTab.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray())
                       Assert.True(form.X10Toggle.Visible)
                       Assert.True(Directory.Exists(StartUp.DataFolder))
                       Assert.Equal("", StartUp.LoggedErrors())
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub

End Class
