Public Class CameraTests

    <Fact>
    Public Sub ConnectFillsTheCameraInfo()
        Ui.Run(Sub()
                   Dim form = StartUp.OpenMainForm()
                   Try
                       form.connectBtn.PerformClick()
                       Assert.True(form.CameraConnected)
                       Assert.Equal("Connected", form.CameraStatusLabel.Text)
                       Assert.Contains("1392", form.txtbxCameraInfo.Text)
                       Assert.Contains("1040", form.txtbxCameraInfo.Text)
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub AlwaysOnSavesEachFrameAndANumberedCopy()
        Dim folder = Scratch.NewFolder()
        Ui.Run(Sub()
                   Dim form = StartUp.OpenMainForm()
                   Try
                       form.connectBtn.PerformClick()
                       form.Fname = Path.Combine(folder, "sky")
                       form.AutoExposureCheckbox.Checked = False
                       form.ExposureNumericUpDown.Value = 2
                       form.IncrementFilesCheckbox.Checked = True
                       form.DaynightCheckbox.Checked = True
                       form.Startbtn.PerformClick()
                       Assert.Equal("Stop", form.Startbtn.Text)
                       Ui.WaitFor(Function() File.Exists(Path.Combine(folder, "sky 2.jpg")))
                       form.Startbtn.PerformClick()
                       Using frame As New Bitmap(Path.Combine(folder, "sky 1.jpg"))
                           Assert.Equal(New Size(1392, 1040), frame.Size)
                       End Using
                       Assert.True(File.Exists(Path.Combine(folder, "sky.jpg")))
                       Assert.Equal("24", form.AduValueLabel.Text)
                       Assert.Equal("", StartUp.LoggedErrors())
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub

End Class
