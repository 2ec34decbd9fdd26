Imports SxDotNet
Imports System.IO
Imports ActiveHomeScriptLib
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Image
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Public Sub ExposureTimeAdjust()
        Try

            '--------------- Logic for Adjusting Exposure Time when Automatic Exposure and Movie are working together
            If AutoExposureCheckbox.Checked = False Then Exit Sub

            ImageCountMax = 2

            ' Under 4 s the band is wider (40) and the delay is at least 1 s; from 4 s upward the
            ' band is 15 and the delay is 0.
            If ExposureNumericUpDown.Value < 4 Then
                AutoExposureDelta = 40
                If DelayNumericUpDown.Value < 1 Then DelayNumericUpDown.Value = 1
            Else
                AutoExposureDelta = 15
                DelayNumericUpDown.Value = 0
            End If

            LowerLimit = Convert.ToInt32(NumUpDnExpThreshold.Value)
            ' The target band is LowerLimit to LowerLimit + delta, and nothing changes while
            ' ADU_Average is inside it. With a threshold of 100, a 10 s exposure gives 100..115
            ' and a 2 s exposure gives 100..140.
            UpperLimit = LowerLimit + AutoExposureDelta

            ' Setting a NumericUpDown value outside its Minimum or Maximum throws, which lands in
            ' the Catch and is logged.
            If ExposureNumericUpDown.Value < 1.0 Then ExposureNumericUpDown.Value = 1

            'For cases 100-30
            If ADU_Average > UpperLimit Then

                ' When the last step went the other way, four out-of-band frames are needed before
                ' reversing; otherwise two. Above 30 s it stays at 2.
                If ExposureNumericUpDown.Value <= 30 Then
                    If ADUDecreasing = True Then
                        ImageCountMax = 4
                    Else
                        ImageCountMax = 2
                    End If
                End If

                ' ImageAdjustCount is shared by both directions and is cleared by whichever step
                ' fires. Because every step below requires the count to reach ImageCountMax, at
                ' most one step happens per call.
                ImageAdjustCount = ImageAdjustCount + 1

                'Logic for Adjusting Exposure Time when Automatic Exposure is On
                If ExposureNumericUpDown.Value > 15 And ExposureNumericUpDown.Value < 40 And ImageAdjustCount >= ImageCountMax Then
                    'Decrease Exposuretimeupdown if needed by 5 sec increments
                    ExposureNumericUpDown.Value = ExposureNumericUpDown.Value - 5
                    ImageAdjustCount = 0
                    ADUIncreasing = True
                    ADUDecreasing = False
                End If

                ' Going down, 45 becomes 35 and then 30, while 20 becomes 15. At exactly 15 the 1
                ' s rule applies, so 15 becomes 14.
                If ExposureNumericUpDown.Value >= 40 And ImageAdjustCount >= ImageCountMax Then
                    ExposureNumericUpDown.Value = ExposureNumericUpDown.Value - 10
                    ImageAdjustCount = 0
                    ADUIncreasing = True
                    ADUDecreasing = False
                End If

                If ExposureNumericUpDown.Value <= 15 And ExposureNumericUpDown.Value > 5 And ImageAdjustCount >= ImageCountMax Then
                    'Less than 15 sec, exposure changes by 1 sec increments
                    ExposureNumericUpDown.Value = ExposureNumericUpDown.Value - 1
                    ImageAdjustCount = 0
                    ADUIncreasing = True
                    ADUDecreasing = False
                End If

                ' Only values above 1 are stepped, so with the floor set above, decreases stop at
                ' 1 s. For example, 1.5 becomes 1.0 and then stays.
                If ExposureNumericUpDown.Value <= 5 And ExposureNumericUpDown.Value > 1 And ImageAdjustCount >= ImageCountMax Then
                    'Less than 5 sec, exposure changes by 0.5 sec increments
                    ExposureNumericUpDown.Value = (ExposureNumericUpDown.Value) - 0.5
                    ImageAdjustCount = 0
                    ADUIncreasing = True
                    ADUDecreasing = False
                End If

                ' Exposures of 2 s or less always keep a delay of at least 1 s.
                If ExposureNumericUpDown.Value <= 2.0 Then
                    If DelayNumericUpDown.Value < 1 Then DelayNumericUpDown.Value = 1
                End If
            End If


            'For cases 1-100
            If ADU_Average < LowerLimit And ExposureUpDown < AutoExposureTrackBar.Value * 10 Then


                If ExposureNumericUpDown.Value <= 30 Then
                    If ADUIncreasing = True Then
                        ImageCountMax = 4
                    Else
                        ImageCountMax = 2
                    End If
                End If

                ImageAdjustCount = ImageAdjustCount + 1
                'Logic for Adjusting Exposure Time when Automatic Exposure and Movies are working together
                If ExposureNumericUpDown.Value >= 15 And ExposureNumericUpDown.Value < 40 And ImageAdjustCount >= ImageCountMax Then
                    'Increase Exposuretimeupdown if needed by 5 sec increments
                    ExposureNumericUpDown.Value = ExposureNumericUpDown.Value + 5
                    ImageAdjustCount = 0
                    ADUIncreasing = False
                    ADUDecreasing = True
                End If

                ' The step sizes going up use different boundaries from going down. 15 goes up to
                ' 20 but down to 14, and 5 goes up to 6 but down to 4.5.
                If ExposureNumericUpDown.Value >= 40 And ImageAdjustCount >= ImageCountMax Then
                    ExposureNumericUpDown.Value = ExposureNumericUpDown.Value + 10
                    ImageAdjustCount = 0
                    ADUIncreasing = False
                    ADUDecreasing = True
                End If

                If ExposureNumericUpDown.Value < 15 And ExposureNumericUpDown.Value >= 5 And ImageAdjustCount >= ImageCountMax Then
                    'Less than 15 sec, change exposure by 1 sec increments
                    ExposureNumericUpDown.Value = ExposureNumericUpDown.Value + 1
                    ImageAdjustCount = 0
                    ADUIncreasing = False
                    ADUDecreasing = True
                End If

                If ExposureNumericUpDown.Value < 5 And ExposureNumericUpDown.Value >= 1 And ImageAdjustCount >= ImageCountMax Then
                    'Less than 5 sec, change exposure by 0.5 sec increments
                    ExposureNumericUpDown.Value = ExposureNumericUpDown.Value + 0.5
                    ImageAdjustCount = 0
                    ADUIncreasing = False
                    ADUDecreasing = True
                End If

                ' This is a hard ceiling of 120 s. Hitting it also clears the counter and the
                ' direction flags.
                If ExposureNumericUpDown.Value >= 120 Then
                    ExposureNumericUpDown.Value = 120
                    ImageAdjustCount = 0
                    ADUIncreasing = False
                    ADUDecreasing = True
                End If

                If ExposureNumericUpDown.Value <= 2.0 Then
                    If DelayNumericUpDown.Value < 1 Then DelayNumericUpDown.Value = 1
                End If
            End If


        Catch ex As Exception
            ' Errors are logged with the method name rather than shown to the user.
            ErrorMessage = ex.ToString + " Form1 ExposureTimeAdjust"
            WriteErrorMessage()
        End Try
    End Sub

    Public Sub GetImageBrightness()
        Try
            If AutoStartCheckbox.Checked = True Then
                If ADU_Average <= SentinelADU Then

                    'Daylight savings time - if clock moved back, shorter period of darkness. If clocked moved forward, longer period of darkness.
                    If DarkEnough = False Or FirstRun = True Then
                        ' ****** Turn CCD Heater ON ********
                        FirstRun = False
                        'turn on K1, turn off K2
                        myActiveHome.SendAction("sendplc", "K1,on", 0, 0)
                        myActiveHome.SendAction("sendplc", "K2,off", 0, 0)
                        TempCode = "K1"
                        GetStatus()
                        If lngreturn = 1 Then
                            X10Toggle.Image = My.Resources.Heater_On
                        Else
                            X10Toggle.Image = My.Resources.Heater_Off
                        End If
                    End If

                    'Turn off existing file saving routine (if needed)
                    DarknessCheckTimer.Enabled = False
                    DarkEnough = True

                    'For movies
                    PlaceHolderReady = True
                    DaylightStop = False

                    BrightnessCheck = 0

                    'Disable object detection button in Options Tab
                    Detection_Button.Enabled = False


                    'For movie making, scan for files for movie processing every 1 second
                    TimerMovieProcess.Interval = 1000
                    TimerMovieProcess.Enabled = True

                    ExposureStop = False
                    AnomalyMovieMade = False

                End If

                If ADU_Average > SentinelADU Then
                    BrightnessCheck = BrightnessCheck + 1
                End If

                'this routine is for daylight saving time. This avoids stopping capture if the time is moved up 1 hr (down 1 hr), the daylight hours will be shortened by 1 hr.
                If ADU_Average > SentinelADU And BrightnessCheck > 2 Then
                    If DarkEnough = True Then
                        ' ******* Turn CCD heater OFF  ******
                        'Turn on K2, turn off K1.
                        myActiveHome.SendAction("sendplc", "K1,off", 0, 0)
                        myActiveHome.SendAction("sendplc", "K2,on", 0, 0)
                        TempCode = "K1"
                        GetStatus()
                        If lngreturn = 0 Then
                            X10Toggle.Image = My.Resources.Heater_Off
                        Else
                            X10Toggle.Image = My.Resources.Heater_On
                        End If
                    End If

                    'Start idle routine for timer
                    ExposureTimeDelay.Enabled = False
                    'See if the sky is bright enough for the camera to begin acquiring images. 
                    DarknessCheckTimer.Enabled = True
                    ' Numbered file names start over each night.
                    ImageFileCounter = 0

                    'Make sure camera is idle.
                    DarkEnough = False

                    'In hyperstar, high ccd temps during the day lead to hot pixels.  To avoid hot pixels when daylight conditions exist, end image acquisition during the daytime.
                    CameraStatusLabel.Font = Form1.DefaultFont
                    CameraStatusLabel.ForeColor = Color.Blue
                    CameraStatusLabel.Text = "Idle"

                    'For movies
                    DaylightStop = True
                    brightnessFlag = False
                    BrightnessCheck = 0
                    ExposureStop = True

                    'Enable object detection button in Options Tab
                    Detection_Button.Enabled = True

                    'Routine for making anomaly movie
                    If AnomalyMovieOn = True Then
                        Countdown = 0
                        DetectionRunning = True

                        ' AnomalyMovieMade limits the movie to once per daylight transition; the
                        ' next dark frame clears it again.
                        If AnomalyMovieMade = False Then
                            MakeAnomalyMovie()
                            AnomalyMovieMade = True
                        End If

                        AnomalyFileNumber = 0
                    End If

                    'Turn off the movie - for daylight conditions
                    TimerMovieProcess.Enabled = False
                    Countdown = 0
                    MovieStatusLabel.Text = "Idle"

                End If

            End If
        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 GetImageBrightness"
            WriteErrorMessage()
        End Try
    End Sub


    Public Sub Save_Image()

        ' Brightness is checked first so that DaylightStop and DarkEnough describe this frame
        ' before deciding what to show, save and upload.
        GetImageBrightness()

        ' brightnessFlag stays False for the whole of this method and is set back to True only
        ' near the end.
        brightnessFlag = False

        If DaylightStop = False And GammaValueChanged = False Then
            'Make sure image goes to the preview window
            MainPreviewWindow.Image = bmap
            Form3.Full_screen_Picture_Box.Image = bmap
            PictureBox2.Image = bmap
        End If

        If DaylightStop = False And GammaValueChanged = True Then
            MainPreviewWindow.Image = TempBmap
            Form3.Full_screen_Picture_Box.Image = TempBmap
            PictureBox2.Image = TempBmap
            GammaValueChanged = False
        End If

        'New routine to add the date and time to the image.  
        'to tackle the demosaicing & date/time problem, make date/time the last step. Date/time is added here. Does not add date/time to image if it is an X00 camera
        'Need to have additional code added to add date/time to an x00 images.

        If DateStampOn = True And DetectAnomalyOn = False Or DateStampOn = True And ExposureNumericUpDown.Value <= 3 Then
            bmap.SetResolution(96, 96)
            TextOnImage(bmap)
        End If

        'Check again to make sure the image goes to the preview window
        MainPreviewWindow.Image = bmap
        Form3.Full_screen_Picture_Box.Image = bmap
        PictureBox2.Image = bmap

        'Jpeg Compression Quality
        myEncoderParameters.Param(0) = myEncoderParameter

        'Saving files if file increment is on.  This region increments the counter by 1, and restarts the count at 1 after 20,000.  Files are saved directly to the upload folder to that files are not missed when uploading is slow.
        If IncrementFilesOn = True And DaylightStop = False Then
            ImageFileCounter = ImageFileCounter + 1
            ' The counter runs 1..19999 and then restarts: 19999 is followed by 20000, which is
            ' turned into 1.
            If ImageFileCounter >= 20000 Then ImageFileCounter = 1

            ' From here on, any runtime error later in this method is skipped rather than raised,
            ' including errors in the placeholder, upload and StartExposure steps below.
            On Error Resume Next
            'Save both the numbered file and the current file to the Fname (upload folder).
            ' GDI+ opens image files itself, past Mono's path mapping, so it is given "/" separators (Windows takes either).
            bmap.Save((Fname & Str(ImageFileCounter) & ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
            bmap.Save((Fname & ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)

        End If

        'Saving files when file increment is off. This routine saves one file and then overwrites that image with the next file.
        If IncrementFilesOn = False And DaylightStop = False Then

            On Error Resume Next
            bmap.Save((Fname & ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)

        End If

        'If Object detection is on, activate the object detection routine

        'Fix bug that makes Anomaly detection run twice when dark frames are on
        If DetectAnomalyOn = True And ImageFileCounter > 1 And ExposureNumericUpDown.Value > 3 Or DetectAnomalyOn = True And ImageFileCounter > 1 And AnomalySensitivityValueLabel.Text = "All" Then
            DarknessCheckTimer.Enabled = False
            startButtontoggle = 1
            ManualDetectionOn = False
            StartOnTheFlyDetection()
        End If


        If DaylightStop = True And DarkEnough = False Then
            Movieready = False

            brightnessFlag = False
            'Clear previous anomaly coordinates and Azimuth
            MainDetectionLocLabel.Text = ""
            MainObjectLabel.Text = ""

            'Insert placeholder image during daylight
            'First look in the location given in the options tab
            If System.IO.File.Exists(PlaceholderImage) Then
                Dim pic As New Bitmap(PlaceholderImage.Replace("\", "/"))
                On Error Resume Next
                pic.Save((Fname & ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
                MainPreviewWindow.Image = pic
                Form3.Full_screen_Picture_Box.Image = pic
            End If

            'Then Look in the application directory
            If Not System.IO.File.Exists(PlaceholderImage) Then
                If System.IO.File.Exists(Application.StartupPath & "\Skyeye_Logo.jpg") Then
                    Dim pic As New Bitmap((Application.StartupPath & "\Skyeye_Logo.jpg").Replace("\", "/"))
                    ' PlaceholderImage is repointed at the bundled logo, so later calls find it
                    ' directly. A Bitmap built from a file keeps that file locked while the bitmap
                    ' is alive.
                    PlaceholderImage = Application.StartupPath & "\Skyeye_Logo.jpg"
                    On Error Resume Next
                    pic.Save((Fname & ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
                    MainPreviewWindow.Image = pic
                    Form3.Full_screen_Picture_Box.Image = pic
                End If
            End If


            ' Set a timer to see if the image has been uploaded.  If it has been upload, then delete the image from the ftp site.  
            If AnomalyMovieOn = False Then
                ' The 25 s timer is started only when no anomaly movie is being made.
                TimerFileDelete.Interval = 25000
                TimerFileDelete.Enabled = True
            End If

        End If

        'Upload file when file ready and Ftp site is ready.
        If UpdateProgressBar.Value = 0 And HostConnected = True And DarkEnough = True Then

            Upload()
        End If

        brightnessFlag = True

        If DarkEnough = True Then
            'Start a new exposure
            If StopExposure <> 2 Then
                StartExposure()
            End If

        End If

    End Sub


    Public Sub UploadPlaceholder()

        'Rewrite file without icons
        If System.IO.File.Exists(PlaceholderImage) Then
            Dim pic As New Bitmap(PlaceholderImage.Replace("\", "/"))
            On Error Resume Next
            pic.Save((Fname & ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
            MainPreviewWindow.Image = pic
            Form3.Full_screen_Picture_Box.Image = pic
        End If

        'Then Look in the application directory
        If Not System.IO.File.Exists(PlaceholderImage) Then
            If System.IO.File.Exists(Application.StartupPath & "\Skyeye_Logo.jpg") Then
                Dim pic As New Bitmap((Application.StartupPath & "\Skyeye_Logo.jpg").Replace("\", "/"))
                PlaceholderImage = Application.StartupPath & "\Skyeye_Logo.jpg"
                On Error Resume Next
                pic.Save((Fname & ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
                MainPreviewWindow.Image = pic
                Form3.Full_screen_Picture_Box.Image = pic
            End If
        End If

        Upload()
    End Sub


    Public Sub DarknessCheckTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DarknessCheckTimer.Tick
        'This timer starts a new exposure to check the darkness, one image at a time.

        ExposureStop = False
        ' Each tick starts one exposure. GetImageBrightness turns this timer off once the sky is
        ' dark enough.
        ADU_Check = True
        StartExposure()

    End Sub

    Private Sub DarkFrameCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DarkFrameCheckBox.CheckedChanged
        If DarkFrameCheckBox.Checked = False Then
            Dark_Subtract_On = False
        Else : Dark_Subtract_On = True
        End If

    End Sub


    Private Sub DarkRoutineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DarkRoutineButton.Click
        Create_Dark_Frames()
    End Sub

    'Dark current level = 233 ADU for 30 sec exposure at about 10 C for a QHY5 chip.
    'Dark Current on CFW8 level about 125 ADU for a 30 sec exposure
    'Dark current on for SSAG Chip = 5 ADU for a 30 sec exposure
    Public Sub Create_Dark_Frames()
        If CameraConnected = False Then
            MessageBox.Show("  Check camera connection.", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            DarknessCheckTimer.Stop()
            Exit Sub
        End If

        Try

            ' Movies are switched off so that dark frames are not fed into them.
            MovieCheckBox.Checked = False
            MovieOn = False
            DetectionMovieCheckbox.Checked = False
            AnomalyMovieOn = False
            brightnessFlag = False
            OptionTab.SelectedIndex = 0 'Dark frames acquired on Option Tab
            Dim darkmessage As String = " Acquire dark frames. Cover camera completely so that no light can reach the camera lens. Click 'OK' to continue or 'Cancel' to abort."
            Dim captiontext As String = "SkyEye Capture"
            Dim dresult As DialogResult = MessageBox.Show(darkmessage, captiontext, MessageBoxButtons.OKCancel, MessageBoxIcon.Information)

            If dresult = DialogResult.OK Then

                'Stop all other autoexposure routines
                BackgroundWorker1.CancelAsync()
                ' The user's exposure is kept here and restored once all six frames are done.
                TempExposureInterval = ExposureNumericUpDown.Value

                'Turn on a label to inform that dark frames are being acquired - about 3.5 min.
                DarkProcessLabel.Text = vbCr + vbCr + "                   Please wait while the dark frames are acquired" + vbCrLf + _
                                        "                              (Approximately 3.5 minutes)"
                DarkAcquisitionLabel.Visible = True
                DarkProcessLabel.Visible = True

                'Check to see if dark frames are being taken
                TakeDarkRoutine = True
                ImageReady = True


                'Stop Exposure timer, and the delay before the run's next exposure
                DarknessCheckTimer.Stop()
                ExposureTimeDelay.Enabled = False

                'Timers for labels
                TakeDarkLabelTimer.Enabled = True
                TakeDarkLabelTimer.Interval = 700
                templabel = DarkProcessLabel.Text

                'Go through the loop and acquire the dark frames

                DarkCounter = 10
                ' This takes six frames of 10, 20, 30, 40, 50 and 60 s, saved as DarkFrame10
                ' through DarkFrame60. They add up to 210 s, which is the 3.5 minutes shown on the
                ' label.
                Do
                    ExposureNumericUpDown.Value = DarkCounter
                    ExposureUpDown = DarkCounter

                    ExposureProgressTimer.Interval = 200
                    'Turn on image acquisition timer
                    ExposureProgressTimer.Start()
                    If ckbkxExposureMethod.Checked = True Then
                        ' CancelAsync above only asks: an exposure still under way is waited out first.
                        While BackgroundWorker1.IsBusy
                            System.Windows.Forms.Application.DoEvents()
                        End While
                        BackgroundWorker1.RunWorkerAsync()
                    Else
                        StartImage()
                    End If

                    'See if the image has been acquired
                    While exposureCompleted = False Or BackgroundWorker1.IsBusy = True
                        ' DoEvents keeps the form's timers and painting running while this loop
                        ' waits for the exposure to finish.
                        System.Windows.Forms.Application.DoEvents()
                    End While

                    'Stop image acquisition timer and reset the progress bar
                    ExposureProgressTimer.Stop()
                    ExposureProgressBar.Value = 0
                    'Display the last image acquired
                    MainPreviewWindow.Image = bmap

                    'Save the acquired dark frames in the Mydocuments, gallavex /skyeye_data/darkframe and save a file called DarkFrame10, DarkFrame20, etc, to the bmap variable
                    bmap.Save((My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\gallavex\skyeye_data\DarkFrame" & DarkCounter & ".bmp").Replace("\", "/"))

                    'increment darkcounter
                    DarkCounter = DarkCounter + 10
                Loop Until DarkCounter > 60

                'Change label indicating all frames have been taken.
                CameraStatusLabel.Font = Form1.DefaultFont
                CameraStatusLabel.ForeColor = Color.Blue
                CameraStatusLabel.Text = "Connected"

                'Let user know the dark frames have been taken
                TakeDarkLabelTimer.Enabled = False
                DarkProcessLabel.Text = vbCr + vbCr + "       Process complete. Don't forget to uncover the camera."
                DarkAcquisitionLabel.Text = "Complete"
                DarkLabelTimer.Interval = 10000
                DarkLabelTimer.Enabled = True

                'Take Dark Routine done.  Return to normal exposureminmax threshold
                TakeDarkRoutine = False ' so that exposure timer goes back to 30 sec
                ExposureNumericUpDown.Value = TempExposureInterval
                ' StopExposure is set to 2 on both the OK and Cancel paths.
                StopExposure = 2
                brightnessFlag = True

            Else
                StopExposure = 2
                DarkFrameCheckBox.Checked = False
                Dark_Subtract_On = False
            End If

            If DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                DarkFrameCheckBox.Checked = False
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 Create_Dark_Frames"
            WriteErrorMessage()

        End Try

    End Sub

    Private Sub DarkProcessLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DarkProcessLabel.Click
        DarkProcessLabel.Visible = False

    End Sub

    ''' <summary>
    ''' The timer adds one dot every 700 ms. After five dots (3.5 s) the text is restored from
    ''' templabel.
    ''' </summary>
    Private Sub TakeDarkLabelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TakeDarkLabelTimer.Tick
        'This timer is used to add a .. to the label indicating that dark frames are being acquired
        DarkProcessLabel.Text = DarkProcessLabel.Text + "."
        labelcounter = labelcounter + 1
        If labelcounter = 5 Then
            labelcounter = 0
            DarkProcessLabel.Text = templabel
        End If
    End Sub

    Private Sub DarkLabelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DarkLabelTimer.Tick
        ' This clears both dark-frame labels 10 s after completion, or whenever the timer is next
        ' started.
        DarkLabelTimer.Enabled = False
        DarkProcessLabel.Visible = False
        DarkAcquisitionLabel.Visible = False
    End Sub

    ''' <summary>
    ''' These two boxes are mutually exclusive, and one of them is always checked. Unchecking the
    ''' only checked box checks it again.
    ''' </summary>
    Public Sub AutoStartCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoStartCheckbox.CheckedChanged
        If AutoStartCheckbox.Checked = True Then
            DaynightCheckbox.Checked = False
            SentinelOn = 1
        End If

        If DaynightCheckbox.Checked = False And AutoStartCheckbox.Checked = False Then
            AutoStartCheckbox.Checked = True
        End If
    End Sub

    Public Sub DaynightCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaynightCheckbox.CheckedChanged
        If DaynightCheckbox.Checked = True Then
            AutoStartCheckbox.Checked = False
            SentinelOn = 0
        End If

        If DaynightCheckbox.Checked = False And AutoStartCheckbox.Checked = False Then
            DaynightCheckbox.Checked = True
        End If
    End Sub


    Private Sub ExposureNumericUpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExposureNumericUpDown.Click
        Try
            ExposureUpDown = ExposureNumericUpDown.Value
            ' Raising Minimum above the current Value pulls Value up to the new Minimum.
            ' ExposureUpDown was read before that happens.
            ExposureNumericUpDown.Minimum = 0.6

            If ExposureNumericUpDown.Value = 1.0 Then ExposureNumericUpDown.Minimum = 0.9

            If ExposureNumericUpDown.Value >= 0.1 And ExposureNumericUpDown.Value < 1.0 Then
                ExposureNumericUpDown.Increment = 0.1
            End If
            If ExposureNumericUpDown.Value < 0.1 And ExposureNumericUpDown.Value >= 0.01 Then
                ExposureNumericUpDown.Increment = 0.01
            End If
            ' This runs after the 0.1 rule, so a value such as 0.95 ends up with an increment of
            ' 1.
            If ExposureNumericUpDown.Value > 0.9 Then
                ExposureNumericUpDown.Increment = 1
            End If
            If ExposureNumericUpDown.Value < 0.01 Then
                ExposureNumericUpDown.Increment = 0.001
            End If


            ' Exposures under 1 s get at least a 1 s delay; from 1 s upward the delay is cleared.
            If ExposureNumericUpDown.Value < 1.0 Then
                If DelayNumericUpDown.Value < 1 Then DelayNumericUpDown.Value = 1
            Else
                DelayNumericUpDown.Value = 0
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 ExposureNumericUpDown_ValueChanged"
            WriteErrorMessage()
        End Try
    End Sub

    Public Sub Placeholdebtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Placeholdebtn.Click
        Try
            'Make the color darker
            Placeholdertextbox.ForeColor = Color.Gray
            PlaceholderDialog.Title = "Select a placeholder image file"
            'First check to see if there is a placeholder file.

            If My.Settings.PlaceholderImage_ <> "" Then
                PlaceholderDialog.InitialDirectory = Path.GetDirectoryName(My.Settings.PlaceholderImage_)
            Else
                PlaceholderDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\gallavex\skyeye_data"
            End If
            PlaceholderDialog.Filter = "jpg files (*.jpg)|*.jpg"
            PlaceholderDialog.FilterIndex = 1
            If My.Settings.PlaceholderImage_ <> "" Then

                PlaceholderDialog.FileName = My.Settings.PlaceholderImage_
            Else : PlaceholderDialog.FileName = ""
            End If
            If PlaceholderDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Placeholdertextbox.Text = PlaceholderDialog.FileName
                PlaceholderImage = Placeholdertextbox.Text
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 Placeholderbtn_Click"
            WriteErrorMessage()
        End Try
    End Sub

    Public Function GetEncoder(ByVal format As ImageFormat) As ImageCodecInfo
        Dim codecs As ImageCodecInfo() = ImageCodecInfo.GetImageDecoders()
        Dim codec As ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        ' Returns Nothing when no codec's FormatID matches the format's Guid.
        Return Nothing

    End Function

    Public Sub WebHostTestbtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebHostTestbtn.Click

        Connect_To_Server()
        ' HostConnected is set at once, before Test_WebHost runs from the label timer 500 ms
        ' later.
        If WebHostToggle = 1 Then
            HostConnected = True
            OpenFtpDialog()
        End If

    End Sub

    Public Sub Connect_To_Server()
        Try

            ' The check uses the stored HostName and Username, which the text boxes' TextChanged
            ' handlers keep in step with what is typed.
            If HostName = "" Or Username = "" Then
                MessageBox.Show("  Please enter server host credentials and click ""Connect"".", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Error)
                DarknessCheckTimer.Stop()
                Exit Sub
            End If


            'Connect to ftp server
            WebHostToggle = WebHostToggle + 1 '//variable to connect and disconnect
            If WebHostToggle > 2 Then WebHostToggle = 1

            If WebHostToggle = 1 Then 'connect to internet
                WebserverResponseLabel.Text = "Connecting to host..."
                WebserverLabelTimer.Interval = 500
                WebserverLabelTimer.Enabled = True

                WebHostTestbtn.Text = "Disconnect"
                HostName = HostnameTextBox.Text
                Username = UsernameTextBox.Text
                Password = PasswordTextBox.Text

            End If

            'Disconnect from internet
            If WebHostToggle = 2 Then
                HostConnected = False
                WebserverResponseLabel.ForeColor = Color.Blue
                WebServerStatusLabel.ForeColor = Color.Blue
                WebserverResponseLabel.Text = "Not Connected"
                WebServerStatusLabel.Text = "Not Connected"
                WebHostTestbtn.Text = "Connect"
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 WebHostTestbtn_Click"
            WriteErrorMessage()
        End Try
    End Sub


    Public Sub WebserverLabelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebserverLabelTimer.Tick
        WebserverResponseLabel.Text = "Connecting to host..."
        ' This is a one-shot timer: it turns itself off before testing the host.
        WebserverLabelTimer.Enabled = False
        Test_WebHost()
    End Sub

    Public Sub InternetHostCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InternetHostCheckbox.CheckedChanged
        If InternetHostCheckbox.Checked = True Then
            HostnameTextBox.Enabled = True
            UsernameTextBox.Enabled = True
            PasswordTextBox.Enabled = True

            'Display saved info 
            HostnameTextBox.Text = HostName
            UsernameTextBox.Text = Username

        End If

        If InternetHostCheckbox.Checked = False Then
            HostnameTextBox.Enabled = False
            UsernameTextBox.Enabled = False
            PasswordTextBox.Enabled = False

            'Display saved info 
            HostnameTextBox.Text = HostName
            UsernameTextBox.Text = Username

        End If
    End Sub

End Class
