''' <summary>
''' Tests for finding new stars in frames, both while capturing and when scanning saved frames. They
''' first set a scene of known brightness through Scratch.ShowScene and then add a small bright
''' square as the star. The capture test checks the anomalies folder, the detection labels and the
''' red mark drawn on the preview. The manual-scan tests write their own numbered grey frames and
''' check the reported location, the refusals and how FilenameParser turns the chosen file into a
''' scan path.
''' </summary>
Public Class DetectionTests

    Private Shared Function IsRed(ByVal colour As Color) As Boolean
        ' A red mark is recognised by its strong red channel with weak green and blue, which
        ' leaves some room for JPEG colour error.
        Return colour.R > 200 AndAlso colour.G < 80 AndAlso colour.B < 80
    End Function

    <Fact>
    Public Sub OnTheFlyDetectionCirclesANewStarAndWithAllCopiesEveryFrame()
        Dim folder = Scratch.NewFolder()
        Dim anomalies = Path.Combine(folder, "anomalies")
        Dim scene = Scratch.NewFolder()
        Scratch.ShowScene(scene, 10)
        Try
            StartUp.WithMainForm(
                Sub(form)
                    form.connectBtn.PerformClick()
                    form.Fname = Scratch.FrameName(folder)
                    form.AutoExposureCheckbox.Checked = False
                    ' The camera library multiplies the scene level by the seconds of exposure, so
                    ' level 10 for 4 seconds reads out as 40.
                    form.ExposureNumericUpDown.Value = 4
                    form.DetectAnomalyCheckBox.Checked = True
                    form.DaynightCheckbox.Checked = True
                    form.Startbtn.PerformClick()
                    Ui.WaitFor(Function() form.ImageFileCounter >= 2)
                    ' Two frames without a star must not create the anomalies folder.
                    Assert.False(Directory.Exists(anomalies))
                    ' Saved as the sky looks: no stripes.
                    Using saved As New Bitmap(Path.Combine(folder, "sky 2.jpg"))
                        ' Pixels of level 40 are accepted between 20 and 60 to allow for JPEG
                        ' error along a row of 300 pixels.
                        Assert.All(Enumerable.Range(10, 300), Sub(x) Assert.InRange(saved.GetPixel(x, 300).G, 20, 60))
                    End Using

                    ' A star appears in the third frame.
                    Scratch.ShowScene(scene, 10, New Rectangle(700, 500, 6, 6))
                    Ui.WaitFor(Function() form.ImageFileCounter >= 3)
                    ' Exactly one copy is made, numbered from 1.
                    Assert.Equal(New String() {"anomaly 1.jpg"}, Directory.GetFiles(anomalies).Select(Function(f) Path.GetFileName(f)).ToArray())
                    ' The anomaly copy must be byte-identical to the frame in which the star
                    ' appeared.
                    Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "sky 3.jpg")), File.ReadAllBytes(Path.Combine(anomalies, "anomaly 1.jpg")))
                    Assert.Equal("Obj:", form.MainObjectLabel.Text)
                    Assert.Matches("^x=\d+   y=\d+$", form.MainDetectionLocLabel.Text)
                    ' The detected x must fall inside the 6-pixel star placed at x = 700.
                    Assert.InRange(form.pixel_x, 700, 706)
                    Dim shown = CType(form.MainPreviewWindow.Image, Bitmap)
                    ' The mark is expected 75 pixels to the left or right of the detection on the
                    ' same row.
                    Assert.True(IsRed(shown.GetPixel(form.pixel_x + 75, form.pixel_y)) Or IsRed(shown.GetPixel(form.pixel_x - 75, form.pixel_y)))
                    form.Startbtn.PerformClick()
                    ' Waiting for both the capture timer and BackgroundWorker4 to stop keeps the
                    ' file count steady before it is read.
                    Ui.WaitFor(Function() Not form.timerExp.Enabled And Not form.BackgroundWorker4.IsBusy)

                    ' With sensitivity "All" every frame is copied, whatever its exposure.
                    Dim copied = Directory.GetFiles(anomalies).Length
                    form.SensitivityTrackbar.Value = 60
                    ' Setting Value does not raise a TrackBar's Scroll event, so OnScroll is
                    ' invoked directly to apply the new sensitivity.
                    Ui.Raise(form.SensitivityTrackbar, "OnScroll", EventArgs.Empty)
                    form.ExposureNumericUpDown.Value = 1
                    ' A dark 1-second exposure would hold no star, so any copies made prove that
                    ' "All" copies every frame.
                    Scratch.ShowScene(scene, 0)
                    Dim frame = form.ImageFileCounter
                    form.Startbtn.PerformClick()
                    Ui.WaitFor(Function() form.ImageFileCounter >= frame + 2)
                    form.Startbtn.PerformClick()
                    Assert.True(Directory.GetFiles(anomalies).Length >= copied + 2)

                    ' Without file incrementing, each frame is copied from the one file kept.
                    form.IncrementFilesCheckbox.Checked = False
                    copied = Directory.GetFiles(anomalies).Length
                    form.Startbtn.PerformClick()
                    ' Copies must keep appearing even though only one frame file is kept on disk.
                    Ui.WaitFor(Function() Directory.GetFiles(anomalies).Length >= copied + 2, 15)
                    form.Startbtn.PerformClick()
                    Assert.Equal("", StartUp.LoggedErrors())
                End Sub)
        Finally
            Environment.SetEnvironmentVariable("SXDOTNET_SCENE", Nothing)
        End Try
    End Sub

    ''' <summary>Numbered frames as the capture saves them, with a star in the one given.</summary>
    Private Shared Sub WriteFrames(ByVal folder As String, ByVal count As Integer, ByVal starFrame As Integer)
        ' The frames are plain 320 x 240 images at level 10, and only frame starFrame gets a 6 x 6
        ' white square at (200, 120). Passing 0 puts a star in none of them.
        For i = 1 To count
            Using frame = Scratch.GreyFrame(320, 240, 10)
                If i = starFrame Then
                    Using g = Graphics.FromImage(frame)
                        g.FillRectangle(Brushes.White, 200, 120, 6, 6)
                    End Using
                End If
                frame.Save(Path.Combine(folder, "sky " & i & ".jpg"), Imaging.ImageFormat.Jpeg)
            End Using
        Next
        ' sky.jpg is a copy of the last numbered frame, and the scan path is built from it.
        File.Copy(Path.Combine(folder, "sky " & count & ".jpg"), Path.Combine(folder, "sky.jpg"))
    End Sub

    <Fact>
    Public Sub ManualScanFindsTheStarAndShowsWhereItIs()
        Dim folder = Scratch.NewFolder()
        WriteFrames(folder, 6, 3)
        StartUp.WithMainForm(
            Sub(form)
                form.ImagePathTextbox.Text = folder & "\sky.jpg"
                form.OptionTab.SelectedTab = form.TabPage2
                form.Detection_Button.PerformClick()
                Dim location = Text.RegularExpressions.Regex.Match(form.DetectionLocationLabel.Text, "^x=(\d+)  y=(\d+)$")
                Assert.True(location.Success, form.DetectionLocationLabel.Text)
                ' The label is expected in coordinates divided by 3.35 in x and 3.38 in y: the
                ' star's x of 200 to 206 gives 60 to 61, and its y of 120 to 126 gives 36 to 37.
                Assert.InRange(CInt(location.Groups(1).Value), CInt(200 / 3.35), CInt(206 / 3.35))
                Assert.InRange(CInt(location.Groups(2).Value), CInt(120 / 3.38), CInt(126 / 3.38))
                Assert.Equal("Start", form.Detection_Button.Text)
                ' After a scan the button and the status label are back in their idle state.
                Assert.Equal("Idle", form.DetectionStatusLabel.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ManualScanRefusesNoPathAndFewerThanFiveFrames()
        Dim folder = Scratch.NewFolder()
        ' Three frames are fewer than the five a scan needs.
        WriteFrames(folder, 3, 0)
        StartUp.WithMainForm(
            Sub(form)
                form.OptionTab.SelectedTab = form.TabPage2
                form.ImagePathTextbox.Text = ""
                Assert.Equal("Select a valid image path to continue", Ui.AnswerMessageBox(Sub() form.Detection_Button.PerformClick()))
                form.ImagePathTextbox.Text = folder & "\sky.jpg"
                form.startButtontoggle = 0
                ' With a valid path but too few frames, the scan is refused with this message and
                ' the button stays at "Start".
                Assert.StartsWith("There are not any images in the folder", Ui.AnswerMessageBox(Sub() form.Detection_Button.PerformClick()))
                Assert.Equal("Start", form.Detection_Button.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub FilenameParserBuildsTheScanPathFromTheFolder()
        Dim folder = Scratch.NewFolder()
        WriteFrames(folder, 5, 0)
        StartUp.WithMainForm(
            Sub(form)
                form.Fname = Scratch.FrameName(folder)
                form.TempString = "sky.jpg"
                ' FilenameParser works from Fname and TempString. With five numbered frames on
                ' disk it is expected to give the bare name, the path of frame 1 and a maximum
                ' number of 4.
                form.FilenameParser()
                Assert.Equal("sky", form.FilenameOnly)
                Assert.Equal(folder & "\sky 1.jpg", form.PathString)
                Assert.Equal(4, form.MaxFileNumber)
            End Sub)
    End Sub

End Class
