''' <summary>
''' Drives the form's image steps directly on small synthetic frames by setting bmap and calling the
''' steps: dark-frame subtraction with its hot-pixel repair, the brightness and contrast sliders,
''' the stretch curve and the date stamp on saved frames.
''' </summary>
Public Class ImageTests

    <Fact>
    Public Sub SubtractDarkFrameReplacesHotPixelsByTheirLeftNeighbourFromFiveSeconds()
        ' The dark frames as Create Dark Frames leaves them; DarkFrame60 has one hot pixel at (20, 10).
        Directory.CreateDirectory(StartUp.DataFolder)
        ' DarkFrame10 is all black. The same frame with one pixel at 200 is then saved as
        ' DarkFrame60.
        Using dark = Scratch.GreyFrame(40, 30, 0)
            dark.Save(Path.Combine(StartUp.DataFolder, "DarkFrame10.bmp"), Imaging.ImageFormat.Bmp)
            dark.SetPixel(20, 10, Color.FromArgb(200, 200, 200))
            dark.Save(Path.Combine(StartUp.DataFolder, "DarkFrame60.bmp"), Imaging.ImageFormat.Bmp)
        End Using
        ' Each column's grey level is four times its x, so column 19 is 76, column 20 is 80 and
        ' column 21 is 84.
        Dim gradient = Function()
                           Dim frame = Scratch.GreyFrame(40, 30, 0)
                           For x = 0 To 39
                               For y = 0 To 29
                                   frame.SetPixel(x, y, Color.FromArgb(x * 4, x * 4, x * 4))
                               Next
                           Next
                           Return frame
                       End Function
        Try
            StartUp.WithMainForm(
                Sub(form)
                    form.Fname = Scratch.FrameName(Scratch.NewFolder())
                    form.StopExposure = 2
                    form.AutoExposureCheckbox.Checked = False
                    form.DarkFrameCheckBox.Checked = True
                    form.ExposureNumericUpDown.Value = 5
                    ' Without DarkFrame60, the frame it loads, Create Dark Frames is asked for (no camera here).
                    Dim dark60 = Path.Combine(StartUp.DataFolder, "DarkFrame60.bmp")
                    ' The DarkFrame60 bytes are kept so the file can be restored after the
                    ' missing-file case has been checked.
                    Dim kept = File.ReadAllBytes(dark60)
                    File.Delete(dark60)
                    form.bmap = gradient()
                    Assert.Equal("  Check camera connection.", Ui.AnswerMessageBox(Sub() form.Process_Image()))
                    File.WriteAllBytes(dark60, kept)

                    form.bmap = gradient()
                    form.Process_Image()

                    ' The hot pixel at (20, 10) gets column 19's value, 76, instead of its own 80.
                    Assert.Equal(76, CInt(form.bmap.GetPixel(20, 10).G))
                    ' Its right neighbour is not hot and keeps its 84.
                    Assert.Equal(84, CInt(form.bmap.GetPixel(21, 10).G))
                    ' The mean of 4x over x from 0 to 39 is 78. Lowering one pixel by 4 among 1200
                    ' does not move the whole number.
                    Assert.Equal(78, form.ADU_Average)
                    Assert.Equal("78", form.AduValueLabel.Text)

                    ' At 4 s the hot pixel is not repaired and keeps its gradient value of 80.
                    form.ExposureNumericUpDown.Value = 4
                    form.bmap = gradient()
                    form.Process_Image()
                    Assert.Equal(80, CInt(form.bmap.GetPixel(20, 10).G))
                End Sub)
        Finally
            ' Both dark frames sit in the shared DataFolder, so they are removed even when the
            ' test fails.
            File.Delete(Path.Combine(StartUp.DataFolder, "DarkFrame10.bmp"))
            File.Delete(Path.Combine(StartUp.DataFolder, "DarkFrame60.bmp"))
        End Try
    End Sub

    <Fact>
    Public Sub BrightnessAndContrastSlidersAdjustTheShownFrameAndResetRestoresIt()
        StartUp.WithMainForm(
            Sub(form)
                form.bmap = Scratch.GreyFrame(40, 30, 100)
                form.OptionTab.SelectedTab = form.TabPage4
                ' Slider values are divided by 100 for the labels: contrast 150 shows as 1.5 and
                ' brightness 10 as 0.1.
                form.TBarContrast.Value = 150
                Ui.Raise(form.TBarContrast, "OnScroll", EventArgs.Empty)
                form.TBarBrightness.Value = 10
                Ui.Raise(form.TBarBrightness, "OnScroll", EventArgs.Empty)
                Assert.Equal("1.5", form.lblContrast.Text)
                Assert.Equal("0.1", form.lblBrightness.Text)
                ' 100 / 255 * 1.5 + 0.1 = 0.69 of full scale, about 175.
                Assert.InRange(CType(form.MainPreviewWindow.Image, Bitmap).GetPixel(5, 5).G, 174, 177)
                ' The full-screen window shows the very same image object as the preview.
                Assert.Same(form.MainPreviewWindow.Image, Global.SkyEye.My.MyProject.Forms.Form3.Full_screen_Picture_Box.Image)

                ' Reset puts contrast back to 100 and brightness to 0, and the preview returns to
                ' the unadjusted level of 100.
                form.btnReset.PerformClick()
                Assert.Equal(100, form.TBarContrast.Value)
                Assert.Equal(0, form.TBarBrightness.Value)
                Assert.Equal(100, CInt(CType(form.MainPreviewWindow.Image, Bitmap).GetPixel(5, 5).G))
            End Sub)
    End Sub

    <Fact>
    Public Sub StretchFollowsThePowerCurveAndDarkenSubtractsItsOffset()
        StartUp.WithMainForm(
            Sub(form)
                form.TrackbarStretch.Value = 3
                form.bmap = Scratch.GreyFrame(40, 30, 100)
                form.bmap.SetPixel(0, 0, Color.FromArgb(4, 4, 4))
                form.StretchImage()
                ' At stretch 3 a level of 100 becomes 9 times 100 to the power 0.6, about 142.6,
                ' which rounds to 143.
                Assert.Equal(CInt(9 * 100 ^ 0.6), CInt(form.bmap.GetPixel(5, 5).G))
                ' A level of 4 is left at 4, although the same curve would give about 21.
                Assert.Equal(4, CInt(form.bmap.GetPixel(0, 0).G))

                form.ckbxDarken.Checked = True
                form.bmap = Scratch.GreyFrame(40, 30, 100)
                form.StretchImage()
                ' Darken subtracts 19 after the stretch: 143 becomes 124.
                Assert.Equal(CInt(9 * 100 ^ 0.6 - 19), CInt(form.bmap.GetPixel(5, 5).G))
            End Sub)
    End Sub

    <Fact>
    Public Sub DateStampIsWrittenOnTheSavedFrame()
        Dim folder = Scratch.NewFolder()
        StartUp.WithMainForm(
            Sub(form)
                form.Fname = Scratch.FrameName(folder)
                form.StopExposure = 2
                ' Without incrementing, every save overwrites the same sky.jpg.
                form.IncrementFilesCheckbox.Checked = False
                Dim brightest = Function()
                                    Using saved As New Bitmap(Path.Combine(folder, "sky.jpg"))
                                        ' Takes the brightest green in the strip 300 pixels wide
                                        ' and 80 high near the bottom left, where the stamp is
                                        ' looked for.
                                        Return Enumerable.Range(0, 300).Max(Function(x) Enumerable.Range(954, 80).Max(Function(y) CInt(saved.GetPixel(x, y).G)))
                                    End Using
                                End Function

                ' A black full-size frame means any bright pixel in the strip comes from the
                ' stamp.
                form.bmap = Scratch.GreyFrame(1392, 1040, 0)
                form.Save_Image()
                Assert.True(brightest() > 150)

                ' The click turns the stamp off, so the next saved strip stays dark. The limit of
                ' 30 leaves room for JPEG noise.
                Ui.Raise(form.DateStampCheckbox, "OnClick", EventArgs.Empty)
                Assert.False(form.DateStampOn)
                form.bmap = Scratch.GreyFrame(1392, 1040, 0)
                form.Save_Image()
                Assert.True(brightest() < 30)
            End Sub)
    End Sub

End Class
