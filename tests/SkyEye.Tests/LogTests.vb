''' <summary>
''' Checks that writing errors trims the error log to its newest lines.
''' </summary>
Public Class LogTests

    <Fact>
    Public Sub ErrorLogKeepsItsLast200Lines()
        StartUp.WithMainForm(
            Sub(form)
                ' 205 messages are written, five more than the log keeps.
                For i = 1 To 205
                    form.ErrorMessage = "failure " & i
                    form.WriteErrorMessage()
                Next
                Dim lines = File.ReadAllLines(StartUp.ErrorLog)
                Assert.Equal(200, lines.Length)
                ' The five oldest are dropped, so the file starts at "failure 6". Each line is the
                ' message, " @ " and then more text.
                Assert.StartsWith("failure 6 @ ", lines(0))
                Assert.StartsWith("failure 205 @ ", lines(199))
            End Sub)
    End Sub

End Class
