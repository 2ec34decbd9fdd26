''' <summary>
''' Checks that the path-to-host browser (Form2) will not accept a file name made only of blanks.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub PathToHostRefusesAnEmptyName()
        Ui.Run(Sub()
                   Dim browser = Global.SkyEye.My.MyProject.Forms.Form2
                   browser.Show()
                   Try
                       browser.FileNameTextBox.Text = " "
                       ' A single space counts as no name: the message is captured and answered,
                       ' and the browser stays open.
                       Assert.Equal("  Please enter a filename. ", Ui.AnswerMessageBox(Sub() browser.OKButton.PerformClick()))
                       Assert.True(browser.Visible)
                   Finally
                       ' Closing in Finally means the shared default Form2 is not left on screen
                       ' when the assertions fail.
                       browser.Close()
                   End Try
               End Sub)
    End Sub

End Class
