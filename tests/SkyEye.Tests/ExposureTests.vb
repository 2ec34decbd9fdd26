Public Class ExposureTests

    <Fact>
    Public Sub AutoExposureLengthensTheExposureUntilTheFramesReachTheTarget()
        Dim scene = Scratch.NewFolder()
        Scratch.ShowScene(scene, 30)
        Try
            StartUp.WithMainForm(
                Sub(form)
                    form.connectBtn.PerformClick()
                    form.Fname = Scratch.FrameName(Scratch.NewFolder())
                    form.DaynightCheckbox.Checked = True
                    Assert.True(form.AutoExposureCheckbox.Checked)
                    Assert.Equal(40D, form.NumUpDnExpThreshold.Value)
                    form.Startbtn.PerformClick()
                    ' 1 s gives ADU 30, below the target band of 40 to 80; two such frames step it up by 0.5 s,
                    ' which the camera exposes as 2 s, inside the band.
                    Ui.WaitFor(Function() form.ExposureNumericUpDown.Value = 1.5D)
                    Ui.WaitFor(Function() form.ADU_Average > 40)
                    form.Startbtn.PerformClick()
                    Assert.Equal(1.5D, form.ExposureNumericUpDown.Value)
                End Sub)
        Finally
            Environment.SetEnvironmentVariable("SXDOTNET_SCENE", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub ExposureTimeAdjustStepsByItsBandsAfterEnoughFramesUpToTheCeiling()
        StartUp.WithMainForm(
            Sub(form)
                form.NumUpDnExpThreshold.Value = 100
                form.AutoExposureTrackBar.Value = 9
                Dim adjust = Function(exposure As Decimal, adu As Integer, frames As Integer) As Decimal
                                 form.ExposureNumericUpDown.Value = exposure
                                 form.ExposureUpDown = CUInt(Math.Min(exposure, 80))
                                 form.ADU_Average = adu
                                 For i = 1 To frames
                                     form.ExposureTimeAdjust()
                                 Next
                                 Return form.ExposureNumericUpDown.Value
                             End Function

                ' Too bright: one frame is not enough, the second steps down by the band's step.
                Assert.Equal(20D, adjust(20, 200, 1))
                Assert.Equal(15D, adjust(20, 200, 1))
                Assert.Equal(35D, adjust(45, 200, 2))
                Assert.Equal(9D, adjust(10, 200, 2))
                Assert.Equal(2.5D, adjust(3, 200, 2))
                Assert.Equal(1D, form.DelayNumericUpDown.Value)
                ' Too dark after stepping down: four frames before it turns back up.
                Assert.Equal(2.5D, adjust(2.5D, 50, 3))
                Assert.Equal(3D, adjust(2.5D, 50, 1))
                Assert.Equal(3.5D, adjust(3, 50, 2))
                Assert.Equal(11D, adjust(10, 50, 2))
                Assert.Equal(0D, form.DelayNumericUpDown.Value)
                Assert.Equal(25D, adjust(20, 50, 2))
                Assert.Equal(60D, adjust(50, 50, 2))
                Assert.Equal(120D, adjust(115, 50, 2))
                ' Inside the band (100 to 115 from 4 s) nothing changes.
                Assert.Equal(10D, adjust(10, 105, 4))
            End Sub)
    End Sub

End Class
