''' <summary>
''' Builds movie frames on disk and runs the form's movie step with the encoder placed beside the
''' test host. It checks that frames are copied into TempFolder as Sub0, Sub1 and so on, oldest
''' first, and listed in list.txt. It also checks the mencoder2.bat command line for each format, in
''' both interval and anomaly mode.
''' </summary>
Public Class MovieTests

    ''' <summary>Numbered frames of distinct grey levels, written a minute apart, oldest first.</summary>
    Private Shared Sub WriteFrames(ByVal folder As String, ByVal name As String, ByVal count As Integer)
        For i = 1 To count
            ' Frame i is grey level 10i. Its write time is 100 minus i minutes ago, so frame 1 is
            ' the oldest.
            Dim file = Path.Combine(folder, name & " " & i & ".jpg")
            Using frame As New Bitmap(64, 48)
                Using g = Graphics.FromImage(frame)
                    g.Clear(Color.FromArgb(i * 10, i * 10, i * 10))
                End Using
                frame.Save(file, Imaging.ImageFormat.Jpeg)
            End Using
            IO.File.SetLastWriteTime(file, DateTime.Now.AddMinutes(i - 100))
        Next
    End Sub

    Private Shared Function Level(ByVal file As String) As Integer
        Using frame As New Bitmap(file)
            ' Samples the centre pixel, where JPEG edge effects are smallest.
            Return frame.GetPixel(32, 24).G
        End Using
    End Function

    ''' <summary>
    ''' StartFileCopy copies mencoder.exe from beside the program (Application.StartupPath). Under
    ''' the test host that is the host's own folder, so the build's copy is put there for the test.
    ''' </summary>
    Private Shared Sub WithEncoderBesideTheHost(ByVal body As Action(Of Global.SkyEye.Form1))
        Dim encoder = Path.Combine(Application.StartupPath, "mencoder.exe")
        ' The encoder is copied only when absent, and only a copy made here is deleted.
        Dim placed = Not File.Exists(encoder)
        If placed Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "mencoder.exe"), encoder)
        Try
            StartUp.WithMainForm(body)
        Finally
            If placed Then File.Delete(encoder)
        End Try
    End Sub

    <Fact>
    Public Sub IntervalMovieCopiesTheFramesOldestFirstAndWritesTheEncoderBatch()
        Dim folder = Scratch.NewFolder()
        WriteFrames(folder, "sky", 11)
        Dim temp = Path.Combine(folder, "TempFolder")
        WithEncoderBesideTheHost(
            Sub(form)
                form.connectBtn.PerformClick()
                form.Fname = Scratch.FrameName(folder)
                form.IncrementFilesCheckbox.Checked = False
                form.AutoExposureCheckbox.Checked = False
                form.DaynightCheckbox.Checked = True
                ' Ten frames go into the movie out of the twelve on disk.
                form.FrameCountUpDown.Value = 10
                form.FrameRateNumericUpDown.Value = 12
                form.MovieFormatComboBox.SelectedIndex = 0
                form.MovieCheckBox.Checked = True
                form.Startbtn.PerformClick()
                ' With incrementing off, the first capture writes sky.jpg.
                Ui.WaitFor(Function() File.Exists(Path.Combine(folder, "sky.jpg")))
                ' The countdown is one tick from its end.
                form.Countdown = form.UploadNumericUpDown.Value * 60 - 1
                Ui.WaitFor(Function() File.Exists(Path.Combine(temp, "mencoder2.bat")))
                form.Startbtn.PerformClick()

                Assert.True(File.Exists(Path.Combine(temp, "mencoder.exe")))
                ' The newest frame (sky.jpg, being written) is left out; Sub0 is the oldest of the rest.
                For i = 0 To 9
                    ' Sub0 is about 20, the level of frame 2, and Sub9 is about 110, the level of
                    ' frame 11. So frame 1, the oldest, is not used. Plus or minus 3 allows for
                    ' JPEG loss.
                    Assert.InRange(Level(Path.Combine(temp, "Sub" & i & ".jpg")), (i + 2) * 10 - 3, (i + 2) * 10 + 3)
                Next
                ' Each copy is listed once, in copy order, under Savedpath.
                Assert.Equal(Enumerable.Range(0, 10).Select(Function(i) form.Savedpath & "\TempFolder\Sub" & i & ".jpg").ToArray(),
                             File.ReadAllLines(Path.Combine(temp, "list.txt")))
                Dim batch = File.ReadAllText(Path.Combine(temp, "mencoder2.bat"))
                ' The MP4 command takes its rate of 12 from FrameRateNumericUpDown and its output
                ' name from the frame name, sky.
                Assert.Contains("mencoder mf://@list.txt -mf fps=12 -o ""sky.mp4"" -vf scale=640:480,harddup -of lavf -lavfopts format=mp4 -ovc x264", batch)
                ' The batch copies the finished movie into the parent folder, beside the frames.
                Assert.Contains("xcopy ""sky.mp4"" .. /Y", batch)

                ' Index 1 selects WMV, and running MainProcess again writes a new batch for that
                ' format.
                form.MovieFormatComboBox.SelectedIndex = 1
                form.MainProcess()
                batch = File.ReadAllText(Path.Combine(temp, "mencoder2.bat"))
                Assert.Contains("mencoder mf://@list.txt -mf w=640:h=480:fps=12:type=jpg -ovc lavc -of lavf -lavcopts vcodec=wmv2:trell -oac copy -o ""sky.wmv""", batch)
            End Sub)
        ' Closing the program removes the TempFolder beside the frames.
        Assert.False(Directory.Exists(temp))
    End Sub

    <Fact>
    Public Sub AnomalyMovieCopiesTheAnomaliesAndListsEachCopy()
        Dim folder = Scratch.NewFolder()
        Dim anomalies = Path.Combine(folder, "anomalies")
        Directory.CreateDirectory(anomalies)
        WriteFrames(anomalies, "anomaly", 8)
        WithEncoderBesideTheHost(
            Sub(form)
                form.Fname = Scratch.FrameName(folder)
                ' With detection running, the copy works from the anomalies subfolder and names
                ' the movie after the anomaly frames.
                form.DetectionRunning = True
                form.StartFileCopy()
                Dim temp = Path.Combine(anomalies, "TempFolder")
                Dim listed = File.ReadAllLines(Path.Combine(temp, "list.txt"))
                ' The count is not fixed here: each Sub copy has one line, numbered from 0 without
                ' gaps.
                Assert.Equal(Directory.GetFiles(temp, "Sub*.jpg").Length, listed.Length)
                For i = 0 To listed.Length - 1
                    Assert.Equal(form.Savedpath & "\TempFolder\Sub" & i & ".jpg", listed(i))
                Next
                Assert.Contains("-o ""anomaly.mp4""", File.ReadAllText(Path.Combine(temp, "mencoder2.bat")))
            End Sub)
    End Sub

End Class
