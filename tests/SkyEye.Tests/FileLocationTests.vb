''' <summary>
''' Checks the Settings tab's file dialogs. The image path dialog turns a chosen frame into the base
''' name Fname and the shown path, dropping its digits. The placeholder dialog stores the chosen
''' picture as the placeholder.
''' </summary>
Public Class FileLocationTests

    <Fact>
    Public Sub ImagePathDialogDropsTheFrameNumberFromAChosenFrame()
        Dim folder = Scratch.NewFolder()
        StartUp.WithMainForm(
            Sub(form)
                form.OptionTab.SelectedTab = form.TabPage1
                ' "sky 12.jpg" becomes Fname folder\sky: the space, the number and ".jpg" are
                ' dropped. The text box shows the name with ".jpg" put back.
                Ui.AnswerFileDialog(form.sfdImage, Path.Combine(folder, "sky 12.jpg"), Sub() form.ImagePathButton.PerformClick())
                Assert.Equal(folder & "\sky", form.Fname)
                Assert.Equal(folder & "\sky.jpg", form.ImagePathTextbox.Text)
                ' Digits inside the name are removed as well, so "sky2cam.jpg" gives folder\skycam
                ' rather than keeping the 2.
                Ui.AnswerFileDialog(form.sfdImage, Path.Combine(folder, "sky2cam.jpg"), Sub() form.ImagePathButton.PerformClick())
                Assert.Equal(folder & "\skycam", form.Fname)
            End Sub)
    End Sub

    <Fact>
    Public Sub PlaceholderDialogSetsThePlaceholderImage()
        Dim folder = Scratch.NewFolder()
        Dim placeholder = Path.Combine(folder, "closed.jpg")
        ' A real 32 by 24 JPEG is written first, because the dialog answer must point at an
        ' existing file.
        Using picture = Scratch.GreyFrame(32, 24, 50)
            picture.Save(placeholder, Imaging.ImageFormat.Jpeg)
        End Using
        StartUp.WithMainForm(
            Sub(form)
                form.OptionTab.SelectedTab = form.TabPage1
                Ui.AnswerFileDialog(form.PlaceholderDialog, placeholder, Sub() form.Placeholdebtn.PerformClick())
                Assert.Equal(placeholder, form.PlaceholderImage)
                Assert.Equal(placeholder, form.Placeholdertextbox.Text)
            End Sub)
    End Sub

End Class
