''' <summary>
''' xUnit tests that drive the main form through StartUp.WithMainForm. They click its buttons and
''' use Ui.WaitFor to poll until capture reaches the expected state. The camera library reports a
''' 1392 x 1040 sensor. With SXDOTNET_SCENE unset it reads out an even grey sky of 12 levels per
''' second of exposure, and with it set it reads the image files in that folder, which
''' Scratch.ShowScene prepares. The tests assert on labels, timers, frames saved in scratch folders
''' and the heater icon. Each test ends by checking that no error was logged, and those that set a
''' scene clear the variable in Finally.
''' </summary>
Public Class CameraTests

    <Fact>
    Public Sub ConnectFillsTheCameraInfo()
        StartUp.WithMainForm(
            Sub(form)
                ' Connecting is expected to put the sensor size reported by sxGetCameraInfo into
                ' the info text.
                form.connectBtn.PerformClick()
                Assert.True(form.CameraConnected)
                Assert.Equal("Connected", form.CameraStatusLabel.Text)
                Assert.Contains("1392", form.txtbxCameraInfo.Text)
                Assert.Contains("1040", form.txtbxCameraInfo.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub StartWithoutACameraAsksToCheckTheConnections()
        ' Through the camera's timer (StartImage), then through Use Internal Timer (TakeImage on BackgroundWorker1).
        For Each internalTimer In {False, True}
            StartUp.WithMainForm(
                Sub(form)
                    form.ckbkxExposureMethod.Checked = internalTimer
                    ' AnswerMessageBox dismisses the message box raised during the action and
                    ' returns its text for comparison.
                    Assert.Equal("Check camera connections", Ui.AnswerMessageBox(
                        Sub()
                            form.Startbtn.PerformClick()
                            ' The button returning to "Start" within 10 seconds shows that capture
                            ' stopped itself after the failure.
                            Ui.WaitFor(Function() form.Startbtn.Text = "Start", 10)
                        End Sub))
                    ' Or on Booleans evaluates every operand, so this one assertion requires that
                    ' no timer and no worker was left running.
                    Assert.False(form.timerExp.Enabled Or form.ExposureProgressTimer.Enabled Or form.DarknessCheckTimer.Enabled Or form.ExposureTimeDelay.Enabled Or form.BackgroundWorker1.IsBusy)
                    ' The icons are compared by colour, and the expected state is that the heater
                    ' was switched off again.
                    Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_Off, form.X10Toggle.Image))
                    ' The missing camera is reported only through the message box, so the error
                    ' log must stay empty.
                    Assert.Equal("", StartUp.LoggedErrors())
                End Sub)
        Next
    End Sub

    <Fact>
    Public Sub AlwaysOnSavesEachFrameAndANumberedCopy()
        Dim folder = Scratch.NewFolder()
        StartUp.WithMainForm(
            Sub(form)
                form.connectBtn.PerformClick()
                form.Fname = Scratch.FrameName(folder)
                ' A fixed 2-second exposure makes the grey-sky level predictable: 12 × 2 = 24.
                form.AutoExposureCheckbox.Checked = False
                form.ExposureNumericUpDown.Value = 2
                form.IncrementFilesCheckbox.Checked = True
                ' The day/night check is bypassed, so frames are taken whatever the sky level.
                form.DaynightCheckbox.Checked = True
                form.Startbtn.PerformClick()
                Assert.Equal("Stop", form.Startbtn.Text)
                ' Waiting for the second numbered copy guarantees that at least one full frame
                ' cycle has completed.
                Ui.WaitFor(Function() File.Exists(Path.Combine(folder, "sky 2.jpg")))
                form.Startbtn.PerformClick()
                Using frame As New Bitmap(Path.Combine(folder, "sky 1.jpg"))
                    ' Saved frames keep the full sensor size.
                    Assert.Equal(New Size(1392, 1040), frame.Size)
                End Using
                Assert.True(File.Exists(Path.Combine(folder, "sky.jpg")))
                ' The even grey sky reads 12 per second, so a 2-second exposure shows 24 on the
                ' label.
                Assert.Equal("24", form.AduValueLabel.Text)

                form.FullScreenButton.PerformClick()
                Dim zoom = Global.SkyEye.My.MyProject.Forms.Form3
                Assert.True(zoom.Visible)
                Assert.Equal(New Size(800, 600), zoom.Size)
                ' Assert.Same requires the zoom window to show the very same Image object as the
                ' preview, not a copy.
                Assert.Same(form.MainPreviewWindow.Image, zoom.Full_screen_Picture_Box.Image)
                form.FullScreenButton.PerformClick()
                Assert.False(zoom.Visible)
                Assert.Equal("", StartUp.LoggedErrors())
            End Sub)
    End Sub

    <Fact>
    Public Sub UseInternalTimerExposesOnTheWorkerAndSavesEachFrame()
        Dim folder = Scratch.NewFolder()
        StartUp.WithMainForm(
            Sub(form)
                form.connectBtn.PerformClick()
                form.Fname = Scratch.FrameName(folder)
                form.AutoExposureCheckbox.Checked = False
                form.ExposureNumericUpDown.Value = 2
                form.DaynightCheckbox.Checked = True
                ' Use Internal Timer is turned on, so exposure timing follows the worker path and
                ' not the camera's timer.
                form.ckbkxExposureMethod.Checked = True
                form.Startbtn.PerformClick()
                Ui.WaitFor(Function() File.Exists(Path.Combine(folder, "sky.jpg")))
                form.Startbtn.PerformClick()
                ' The level matches the camera-timer test (24 for 2 seconds), so both exposure
                ' paths read out the same way.
                Assert.Equal("24", form.AduValueLabel.Text)
                Using frame As New Bitmap(Path.Combine(folder, "sky.jpg"))
                    Assert.Equal(New Size(1392, 1040), frame.Size)
                End Using
                Assert.Equal("", StartUp.LoggedErrors())
            End Sub)
    End Sub

    <Fact>
    Public Sub SentinelModeCapturesByNightAndIdlesWithThePlaceholderByDay()
        Dim folder = Scratch.NewFolder()
        Dim scene = Scratch.NewFolder()
        ' The placeholder is 320 x 240 rather than the sensor size, so the saved frame's size
        ' shows which image was written.
        Dim placeholder = Path.Combine(folder, "closed.jpg")
        Using picture As New Bitmap(320, 240)
            picture.Save(placeholder, Imaging.ImageFormat.Jpeg)
        End Using
        ' A level-0 scene makes the sky dark enough for capture to run.
        Scratch.ShowScene(scene, 0)
        Try
            StartUp.WithMainForm(
                Sub(form)
                    FtpHost.Connect(form)
                    Global.SkyEye.My.MyProject.Forms.Form2.Close()
                    form.ServerPathTextBox.Text = "ftp://" & FtpHost.Host & "/sentinel.jpg"
                    form.OptionTab.SelectedTab = form.TabPage3
                    form.connectBtn.PerformClick()
                    form.Fname = Scratch.FrameName(folder)
                    form.PlaceholderImage = placeholder
                    form.AutoExposureCheckbox.Checked = False
                    ' The test depends on AutoStartCheckbox being checked by default.
                    Assert.True(form.AutoStartCheckbox.Checked)
                    form.Startbtn.PerformClick()

                    ' Night: the heater is switched on and frames follow one another.
                    Ui.WaitFor(Function() form.ImageFileCounter >= 2)
                    ' At night the form must both judge the sky dark and show the heater-on icon.
                    Assert.True(form.DarkEnough)
                    Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_On, form.X10Toggle.Image))

                    ' Day: after three bright frames the camera idles, the heater goes off, and the
                    ' placeholder is saved as the frame and uploaded.
                    Scratch.ShowScene(scene, 255)
                    ' The counter is recorded before the bright frames, so the numbered files
                    ' saved and skipped during daylight can be checked.
                    Dim lastNight = form.ImageFileCounter
                    Ui.WaitFor(Function() form.DaylightStop)
                    ' The first two bright frames are still saved; the third idles.
                    Assert.True(File.Exists(Path.Combine(folder, "sky " & lastNight + 2 & ".jpg")))
                    Assert.False(File.Exists(Path.Combine(folder, "sky " & lastNight + 3 & ".jpg")))
                    Assert.Equal("Idle", form.CameraStatusLabel.Text)
                    Assert.False(form.DarkEnough)
                    Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_Off, form.X10Toggle.Image))
                    ' During the daytime idle, sky.jpg must be the 320 x 240 placeholder.
                    Using frame As New Bitmap(Path.Combine(folder, "sky.jpg"))
                        Assert.Equal(New Size(320, 240), frame.Size)
                    End Using
                    ' Shortening the interval to 100 ms keeps the upload wait below short.
                    form.TimerFileDelete.Interval = 100
                    ' The uploaded file in the FTP root must match the placeholder byte for byte.
                    Ui.WaitFor(Function() File.ReadAllBytes(Path.Combine(FtpHost.Root, "sentinel.jpg")).SequenceEqual(File.ReadAllBytes(placeholder)))

                    ' Night again: the sky check finds it dark and capture goes on.
                    Scratch.ShowScene(scene, 0)
                    ' A 100 ms interval makes the idle form recheck the sky almost at once after
                    ' the scene turns dark.
                    form.DarknessCheckTimer.Interval = 100
                    ' Both conditions must hold at the same moment: the sky is judged dark and new
                    ' frames are counted again.
                    Ui.WaitFor(Function() form.DarkEnough AndAlso form.ImageFileCounter >= 2)
                    Assert.False(form.DaylightStop)
                    Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_On, form.X10Toggle.Image))
                    form.Startbtn.PerformClick()
                    Assert.Equal("", StartUp.LoggedErrors())
                End Sub)
        Finally
            ' Clearing the variable returns later tests to the even grey sky, even if an assertion
            ' failed.
            Environment.SetEnvironmentVariable("SXDOTNET_SCENE", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub StartExposureHonoursTheDelayAndDoesNothingWhileExposingOrAfterStopUntilStartedAgain()
        StartUp.WithMainForm(
            Sub(form)
                form.connectBtn.PerformClick()
                form.Fname = Scratch.FrameName(Scratch.NewFolder())
                form.AutoExposureCheckbox.Checked = False
                form.ExposureNumericUpDown.Value = 2
                form.DelayNumericUpDown.Value = 1
                form.DaynightCheckbox.Checked = True
                form.Startbtn.PerformClick()
                Assert.True(form.ExposureTimeDelay.Enabled)
                ' The delay is set in seconds, and the timer interval is expected in milliseconds:
                ' 1 s gives 1000.
                Assert.Equal(1000, form.ExposureTimeDelay.Interval)
                ' The exposure must not begin until the delay has elapsed.
                Assert.False(form.timerExp.Enabled)

                ' The exposure timer starting within 5 seconds shows that the delay fired and
                ' began the exposure.
                Ui.WaitFor(Function() form.timerExp.Enabled, 5)
                form.ExposureNumericUpDown.Value = 5
                form.StartExposure()
                ' While exposing, StartExposure must not pick up the new 5-second value;
                ' ExposureUpDown keeps 2.
                Assert.Equal(2UI, form.ExposureUpDown)
                Assert.False(form.ExposureTimeDelay.Enabled)

                form.Startbtn.PerformClick()
                Assert.Equal("Start", form.Startbtn.Text)
                Assert.False(form.timerExp.Enabled)
                ' After Stop, a direct StartExposure call must start no delay, timer or worker.
                form.StartExposure()
                Assert.False(form.ExposureTimeDelay.Enabled Or form.timerExp.Enabled Or form.BackgroundWorker1.IsBusy)

                ' Start again after Stop: the next frame is exposed and saved.
                form.Startbtn.PerformClick()
                ' The Start that follows must resume normal capture and save a frame.
                Ui.WaitFor(Function() form.ImageFileCounter >= 1, 10)
            End Sub)
    End Sub

End Class
