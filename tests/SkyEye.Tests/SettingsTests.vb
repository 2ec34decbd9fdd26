''' <summary>
''' Tests that Form1's settings survive a simulated restart and that its option controls keep their
''' rules: auto-start, sentinel versus always-on, auto exposure and the sensitivity label. Each test
''' drives the form on the shared UI thread, through Ui.Run or StartUp.WithMainForm. WithMainForm
''' resets every setting to its default first. Passing keepSettings:=True keeps whatever the test
''' wrote into MySettings.Default before opening the form.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub SettingsComeBackAfterARestart()
        Dim folder = Scratch.NewFolder()
        ' A first start: no user.config yet.
        For Each config In Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", SearchOption.AllDirectories)
            File.Delete(config)
        Next
        Global.SkyEye.My.MySettings.Default.Reload()
        Ui.Run(Sub()
                   Dim form = StartUp.OpenMainForm(keepSettings:=True)
                   form.Fname = Scratch.FrameName(folder)
                   form.OptionTab.SelectedTab = form.TabPage1
                   form.Placeholdertextbox.Text = Path.Combine(folder, "closed.jpg")
                   form.PlaceholderImage = form.Placeholdertextbox.Text
                   form.TrackbarStretch.Value = 3
                   ' Assigning Value does not raise Scroll, so OnScroll is called to run the
                   ' handler as a drag would; that handler is what sets Tracklbl to "3".
                   Ui.Raise(form.TrackbarStretch, "OnScroll", EventArgs.Empty)
                   form.InternetHostCheckbox.Checked = True
                   form.HostnameTextBox.Text = "127.0.0.1:2121"
                   form.UsernameTextBox.Text = "skyeye"
                   form.PasswordTextBox.Text = "night-sky"
                   form.ServerPathTextBox.Text = "ftp://127.0.0.1:2121/sky.jpg"
                   ' Nothing is saved explicitly, so the assertions after the restart pass only if
                   ' closing the form writes these values to the user.config that a new MySettings
                   ' reads.
                   form.Close()

                   ' A restart reads the settings back from the file they were saved to, as a new MySettings does.
                   Dim saved As New Global.SkyEye.My.MySettings()
                   For Each setting As Configuration.SettingsProperty In saved.Properties
                       ' The form reads MySettings.Default, which still holds in-memory values, so
                       ' each property is copied from the freshly loaded instance to make the form
                       ' see what was saved.
                       Global.SkyEye.My.MySettings.Default(setting.Name) = saved(setting.Name)
                   Next
                   form = StartUp.OpenMainForm(keepSettings:=True)
                   Try
                       Assert.Equal(Scratch.FrameName(folder), form.Fname)
                       Assert.Equal(Path.Combine(folder, "closed.jpg"), form.PlaceholderImage)
                       Assert.Equal(Path.Combine(folder, "closed.jpg"), form.Placeholdertextbox.Text)
                       Assert.Equal(3, form.TrackbarStretch.Value)
                       Assert.Equal("3", form.Tracklbl.Text)
                       Assert.Equal("127.0.0.1:2121", form.HostName)
                       Assert.Equal("skyeye", form.Username)
                       Assert.Equal("night-sky", form.Password)
                       Assert.Equal("ftp://127.0.0.1:2121/sky.jpg", form.TargetPath)
                       form.OptionTab.SelectedTab = form.TabPage1
                       Application.DoEvents()
                       ' The test never set the movie format, so this checks the value the form
                       ' shows after the restart, read once TabPage1 is selected and DoEvents has
                       ' run pending messages.
                       Assert.Equal("Quicktime", form.MovieFormatComboBox.SelectedItem)
                       Assert.Equal("Quicktime", form.MovieFormatComboBox.Text)
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub AutoStartConnectsTheCameraAndStartsCaptureAtStart()
        Dim folder = Scratch.NewFolder()
        Ui.Run(Sub()
                   ' One open and close with the defaults comes first, so the reopened form sees
                   ' the defaults changed only by the four settings below.
                   StartUp.OpenMainForm().Close()
                   Global.SkyEye.My.MySettings.Default.AutoStart = True
                   Global.SkyEye.My.MySettings.Default.alwaysoncheckbox = True
                   Global.SkyEye.My.MySettings.Default.sentinelbox = False
                   Global.SkyEye.My.MySettings.Default.fname_ = Scratch.FrameName(folder)
                   Dim form = StartUp.OpenMainForm(keepSettings:=True)
                   Try
                       Assert.True(form.CameraConnected)
                       Assert.Equal("Stop", form.Startbtn.Text)
                       ' WaitFor pumps messages for up to 30 seconds until the first frame, "sky
                       ' 1.jpg", appears in the fname_ folder; Startbtn then stops the capture
                       ' before the form closes.
                       Ui.WaitFor(Function() File.Exists(Path.Combine(folder, "sky 1.jpg")))
                       form.Startbtn.PerformClick()
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SentinelModeAndAlwaysOnStayExclusive()
        StartUp.WithMainForm(
            Sub(form)
                form.DaynightCheckbox.Checked = True
                Assert.False(form.AutoStartCheckbox.Checked)
                ' Unchecking the box directly is expected not to stick; it clears only when
                ' AutoStartCheckbox is checked.
                form.DaynightCheckbox.Checked = False
                Assert.True(form.DaynightCheckbox.Checked)
                form.AutoStartCheckbox.Checked = True
                Assert.False(form.DaynightCheckbox.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub AutoExposureLocksTheExposureTime()
        StartUp.WithMainForm(
            Sub(form)
                ' Auto exposure is on by default, so the exposure box starts disabled; each
                ' OnClick toggles the checkbox.
                Assert.False(form.ExposureNumericUpDown.Enabled)
                Ui.Raise(form.AutoExposureCheckbox, "OnClick", EventArgs.Empty)
                Assert.False(form.AutoExposureCheckbox.Checked)
                Assert.True(form.ExposureNumericUpDown.Enabled)
                form.ExposureNumericUpDown.Value = 30
                Ui.Raise(form.AutoExposureCheckbox, "OnClick", EventArgs.Empty)
                Assert.False(form.ExposureNumericUpDown.Enabled)
                ' Turning auto exposure back on resets the exposure from 30 to 1.
                Assert.Equal(1D, form.ExposureNumericUpDown.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub SensitivityLabelReadsAllAtTheSlidersEnd()
        StartUp.WithMainForm(
            Sub(form)
                Assert.Equal("200", form.AnomalySensitivityValueLabel.Text)
                form.SensitivityTrackbar.Value = 60
                ' The label shows "200" with the defaults, but at 60 it shows "All" instead of a
                ' number.
                Ui.Raise(form.SensitivityTrackbar, "OnScroll", EventArgs.Empty)
                Assert.Equal("All", form.AnomalySensitivityValueLabel.Text)
            End Sub)
    End Sub

End Class
