Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports SxDotNet


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Camera variables


#Region "Camera Routines"

    '
    '  Camera Routines
    '

    Private Sub connectBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connectBtn.Click
        Try
            numberOfCameras = SxSDKAccess.sxOpen(camHandles)
            If numberOfCameras < 1 Then
                MessageBox.Show("Check camera connections", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            selectedCamera = 0
            camindex = selectedCamera
            cameraInfo(selectedCamera) = SxSDKAccess.sxGetCameraInfo(camHandles(selectedCamera))
            CameraConnected = True

            CameraStatusLabel.Font = Control.DefaultFont
            CameraStatusLabel.ForeColor = Color.Blue
            CameraStatusLabel.Text = "Connected"
            txtbxCameraInfo.Text = "Camera:          " & cameraInfo(selectedCamera).model & vbCrLf & _
                                   "Cameras found:  " & numberOfCameras & vbCrLf & _
                                   "Image Width=  " & cameraInfo(selectedCamera).imageWidth & " pixels" & vbCrLf & _
                                   "Image Height= " & cameraInfo(selectedCamera).imageHeight & " pixels"

        Catch ex As Exception
            MessageBox.Show("Check camera connections", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ErrorMessage = ex.ToString & " Form1 connectBtn_Click"
            WriteErrorMessage()
        End Try
    End Sub

    ''' <summary>
    ''' Start and Stop in turn. Always On exposes at once and keeps going; Sentinel Mode exposes
    ''' and lets GetImageBrightness judge each frame, with DarknessCheckTimer checking the sky.
    ''' </summary>
    Private Sub Startbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Startbtn.Click
        Try
            If StopExposure <> 1 Then
                Startbtn.Text = "Stop"
                StopExposure = 1
                SentinelADU = NumUpDnSentinel.Value
                If MovieOn Then MovieStart()

                If DaynightCheckbox.Checked = True Then
                    DarkEnough = True
                    DaylightStop = False
                Else
                    DarknessCheckTimer.Interval = 60000
                    DarknessCheckTimer.Enabled = True
                End If
                StartExposure()

            Else
                Startbtn.Text = "Start"
                StopExposure = 2
                timerExp.Enabled = False
                ExposureTimeDelay.Enabled = False
                ExposureProgressTimer.Stop()
                ExposureProgressBar.Value = 0
                DarknessCheckTimer.Enabled = False
                TimerMovieProcess.Enabled = False
                abortExposure = True

                CameraStatusLabel.Font = Control.DefaultFont
                CameraStatusLabel.ForeColor = Color.Blue
                CameraStatusLabel.Text = "Idle"
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 Startbtn_Click"
            WriteErrorMessage()
        End Try
    End Sub

    ''' <summary>
    ''' Begins the next exposure, after the exposure delay when one is set. Does nothing after Stop
    ''' or while an exposure or its delay is under way.
    ''' </summary>
    Public Sub StartExposure()
        If StopExposure = 2 Or ExposureTimeDelay.Enabled Or timerExp.Enabled Or BackgroundWorker1.IsBusy Or BackgroundWorker4.IsBusy Then Exit Sub

        If DelayNumericUpDown.Value > 0 Then
            ExposureTimeDelay.Interval = DelayNumericUpDown.Value * 1000
            ExposureTimeDelay.Enabled = True
        Else
            ExposureTimeDelay_Tick(ExposureTimeDelay, EventArgs.Empty)
        End If
    End Sub

    Private Sub ExposureTimeDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExposureTimeDelay.Tick
        Try
            ExposureTimeDelay.Enabled = False

            ExposureUpDown = ExposureNumericUpDown.Value
            Start_Exposure_Value = ExposureNumericUpDown.Value
            Image_Start_Date = Format(Now, "MM/dd/yyyy")
            Image_Start_Time = Format(Now, "HH:mm:ss")
            exposureCompleted = False

            ExposureProgressTimer.Interval = 200
            ExposureProgressTimer.Start()
            ' The same pair Create_Dark_Frames uses: one blocking call on a worker, or the camera's timer.
            If ckbkxExposureMethod.Checked = True Then
                BackgroundWorker1.RunWorkerAsync()
            Else
                StartImage()
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 ExposureTimeDelay_Tick"
            WriteErrorMessage()
        End Try
    End Sub

    ''' <summary>
    ''' Starts an exposure of ExposureUpDown seconds on the camera's own timer; timerExp reads it
    ''' out once the timer has run out.
    ''' </summary>
    Public Sub StartImage()
        Try
            exposureCompleted = False
            If CameraConnected = False Then
                MessageBox.Show("Check camera connections", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Ends the run as Stop does.
                If StopExposure = 1 Then Startbtn_Click(Startbtn, EventArgs.Empty)
                Exit Sub
            End If

            ' A new exposure is not aborted, whatever a Stop left in the flag.
            abortExposure = False
            cameraImageData(selectedCamera).camHandle = camHandles(selectedCamera)
            cameraImageData(selectedCamera).flags = 3
            cameraImageData(selectedCamera).xBin = 1
            cameraImageData(selectedCamera).yBin = 1
            cameraImageData(selectedCamera).imageWidth = cameraInfo(selectedCamera).imageWidth
            cameraImageData(selectedCamera).imageHeight = cameraInfo(selectedCamera).imageHeight
            cameraImageData(selectedCamera).exposureTime = ExposureUpDown * 1000

            sxUtilities.setTimer(cameraImageData(selectedCamera).camHandle, cameraImageData(selectedCamera).exposureTime)
            timerExp.Interval = 100
            timerExp.Enabled = True

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 StartImage"
            WriteErrorMessage()
        End Try
    End Sub

    Public Sub getImage(ByVal expTime As Integer)

        Try

            ' Flag that image readout started (i.e., can no longer abort or do something else)
            readactive = True


            ' Zero means the exposure already ran on the camera's own timer (see timerExp_Tick),
            ' so only readout is done. Any other value makes makeImage expose and read out in one
            ' call.
            If expTime = 0 Then

                ' Perform image readout (e.g., do not re-expose camera to further collect photons)
                Result = sxImage.readImage(cameraImageData(selectedCamera), pixelBuffer)

            Else

                ' Perform imaging function by starting exposure and reading out image
                Result = sxImage.makeImage(cameraImageData(selectedCamera), pixelBuffer)

            End If

            ' Flag that image readout has been completed (i.e., can abort or do something else)
            readactive = False

            ' Flag that image is ready for display
            imageflag = True

            ' Start the BackGroundWorker Task if not already started
            If Not Me.BackgroundWorker4.IsBusy Then Me.BackgroundWorker4.RunWorkerAsync()

        Catch ex As Exception

            MessageBox.Show("Check camera connections", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DarknessCheckTimer.Stop()
            ErrorMessage = ex.ToString & " Form1 getimage"
            WriteErrorMessage()
        End Try

    End Sub

    Public Sub timerExp_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timerExp.Tick


        Dim timerValue As UInteger = 0

        ' An abort only disables the timer. This same tick still checks the camera timer and can
        ' still read out.
        Try
            ' Commanded to abort
            If abortExposure = True Then
                ' Disable timer as exposure is aborted
                timerExp.Enabled = False

                ' Turn off exposure abort flag
                abortExposure = False
            End If


            ' Check to see if exposure is complete
            timerValue = sxUtilities.getTimer(cameraImageData(selectedCamera).camHandle)

            ' getTimer returns 0 once the camera's exposure has run out; until then the tick
            ' returns and checks again next time.
            If timerValue = 0 Then

                ' Disable timer as exposure is completed
                timerExp.Enabled = False
                ' Turn off exposure abort flag
                abortExposure = False

                ' The camera timer has already counted down the exposure, so only readout is
                ' needed.
                getImage(0)


            End If

        Catch ex As Exception

            ErrorMessage = ex.ToString & " Form1 timerexp"
            WriteErrorMessage()
        End Try
    End Sub


    Private Sub BackgroundWorker4_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker4.DoWork
        ' DrawImage runs on the worker thread and touches no controls; the completed handler does
        ' the UI work.
        DrawImage()
    End Sub


    ''' <summary>
    ''' Builds an 8-bit gray bmap from pixelBuffer, then converts it to 24bpp. Does nothing unless
    ''' imageflag is set and imagememflag is clear.
    ''' </summary>
    Sub DrawImage()

        Dim Byte_buffer() As Byte

        Dim pal As ColorPalette
        Dim i As Integer

        Dim b As Bitmap

        Dim row_loop As Integer
        Dim col_loop As Integer


        Try

            If imageflag Then

                ' Needs to happen if binning changes


                If Not imagememflag Then
                    b = New Bitmap(cameraInfo(selectedCamera).imageWidth, cameraInfo(selectedCamera).imageHeight, PixelFormat.Format8bppIndexed)

                    'Now we load this bitmap with an image.
                    Dim bmdata As BitmapData = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), ImageLockMode.WriteOnly, b.PixelFormat)

                    'Now create an array to hold all the pixel data.
                    Dim NumBytes As Integer = bmdata.Stride * b.Height

                    'Set up the grayscale palette.
                    pal = b.Palette   'Get the existing palette first.

                    'Now for each color in the palette we need to set alpha (transparency) = 255 for
                    'for full intensity, and the color value = our loop counter.
                    For i = 0 To 255
                        pal.Entries(i) = Color.FromArgb(255, i, i, i)
                    Next i

                    'Finally, we need to assign this palette back to the bitmap.
                    b.Palette = pal

                    ' set size of array and loop
                    ReDim Byte_buffer(NumBytes - 1)

                    Dim Array_STEP As Integer = 0


                    ' One running index serves both pixelBuffer and Byte_buffer, so rows are
                    ' treated as packed end to end. This needs Stride equal to Width (a width that
                    ' is a multiple of 4) and pixelBuffer holding at least Width * Height values.
                    ' The >> 8 keeps the high byte: 40000 becomes 156.
                    For row_loop = 0 To b.Height - 1
                        For col_loop = 0 To b.Width - 1

                            ' just one byte used for a grayscale image
                            Byte_buffer(Array_STEP) = CByte(pixelBuffer(Array_STEP) >> 8)
                            Array_STEP = Array_STEP + 1


                        Next col_loop
                    Next row_loop

                    'Now that data[] contains the raw pixel values in grayscale (the 
                    'bitmap would look washed out), we need to fill the bitmap with
                    'the values in data[].
                    Marshal.Copy(Byte_buffer, 0, bmdata.Scan0, NumBytes)
                    b.UnlockBits(bmdata)
                    'Done with gray bitmap

                    bmap = b

                    Dim bmap2 As Bitmap

                    bmap2 = New Bitmap(b)

                    Dim g2 As Graphics
                    Dim bmap24 As Bitmap
                    bmap24 = New Bitmap(bmap2.Width, bmap2.Height, PixelFormat.Format24bppRgb)


                    ' Graphics.FromImage cannot draw on an indexed bitmap, so the 8-bit image is
                    ' drawn onto a 24bpp copy. Later passes lock bmap as Format24bppRgb and read
                    ' B, G, R triples.
                    g2 = Graphics.FromImage(bmap24)

                    g2.DrawImage(bmap2, 0, 0, bmap2.Width, bmap2.Height)

                    bmap = bmap24
                    g2.Dispose()
                    bmap2.Dispose()
                    ImageReady = True
                    b.Dispose()
                    ' Cleared only after a successful draw, so later DoWork calls do nothing until
                    ' getImage sets the flag again.
                    imageflag = False

                End If

            End If


        Catch ex As Exception

            'displays exception
            ErrorMessage = ex.ToString & " Form1 DrawImage"
            WriteErrorMessage()
        End Try
    End Sub

    Private Sub BackgroundWorker4_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker4.RunWorkerCompleted

        ' StopExposure = 2 drops the result entirely, except while dark frames are being taken;
        ' Dark_Frame_Subtract sets it when no dark frame file exists.
        If StopExposure = 2 And TakeDarkRoutine = False Then Exit Sub

        exposureCompleted = True


        ' The completed handler runs on the UI thread, so Process_Image may update controls here.
        ' While dark frames are being taken, the image is left unprocessed.
        If TakeDarkRoutine = False Then

            Process_Image()

        End If

        ' we can here do something else now with the image data

        If Not (e.Error Is Nothing) Then

            ErrorMessage = e.Error.Message
            WriteErrorMessage()
        End If

    End Sub


    Private Sub ExposureProgressTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExposureProgressTimer.Tick
        Try

            If ExposureUpDown <= 3 Then
                ' Example: 10 s gives a Maximum of 10 * 901 = 9010. Each tick adds 200 while it
                ' still fits, so the bar stops at 9000 after 45 ticks.
                Me.ExposureProgressBar.Maximum = ExposureUpDown * 801
            End If
            If ExposureUpDown > 3 And ExposureUpDown < 30 Then
                Me.ExposureProgressBar.Maximum = ExposureUpDown * 901
            End If
            If ExposureUpDown >= 30 Then
                Me.ExposureProgressBar.Maximum = ExposureUpDown * 951
            End If


            ' The step that would overshoot Maximum is skipped, so Value never exceeds it.
            If Me.ExposureProgressBar.Value + 200 <= Me.ExposureProgressBar.Maximum Then
                Me.ExposureProgressBar.Value += 200
                Me.CameraStatusLabel.Font = Control.DefaultFont
                CameraStatusLabel.ForeColor = Color.Green
                CameraStatusLabel.Text = "Exposing"

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' ExposureUpDown is in seconds and the camera takes milliseconds: 30 becomes 30000.
        CameraShutterTime = ExposureUpDown * 1000
        TakeImage()
    End Sub

    ''' <summary>
    ''' Exposes and reads out in one blocking call, then builds bmap as a 24bpp gray image. Warns
    ''' and returns if no camera is connected.
    ''' </summary>
    Public Sub TakeImage()

        ' Camera image pack

        Dim pixelBuffer16bit() As Int16
        Dim cameraExpose As sxExposurePack
        Dim b As Bitmap
        Dim bcolor As Bitmap
        Dim bsingle As Bitmap
        Dim Byte_buffer() As Byte
        Dim row_loop As Integer
        Dim col_loop As Integer

        Dim g As Graphics

        ' One buffer element per pixel.
        Const Stride As Integer = 1

        Dim pal As ColorPalette
        Dim i As Integer


        Try
            If CameraConnected = False Then
                MessageBox.Show("Check camera connections", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                DarknessCheckTimer.Stop()
                Exit Sub
            End If


            ImageReady = False


            ' Build a pixel array
            ReDim pixelBuffer16bit(11999999)					' Image memory


            ' Set type of exposure
            cameraExpose = New sxExposurePack()
            cameraExpose.camHandle = camHandles(selectedCamera)
            cameraExpose.flags = 3		' We want both fields read
            cameraExpose.useGuider = False
            cameraExpose.useGated = False


            ' BinningOn = 1 selects 2x2 binning, halving the read-out width and height.
            If BinningOn = 1 Then

                cameraExpose.xOffset = 348 ' must be even so not 347
                cameraExpose.yOffset = 260 'must be even
                cameraExpose.xBin = 2
                cameraExpose.yBin = 2
                cameraExpose.imageWidth = cameraInfo(selectedCamera).imageWidth / 2
                cameraExpose.imageHeight = cameraInfo(selectedCamera).imageHeight / 2
                binMultiplier = 4
            Else

                cameraExpose.xOffset = 0 'must be even so not 347
                cameraExpose.yOffset = 0 'must be even
                cameraExpose.imageWidth = cameraInfo(selectedCamera).imageWidth
                cameraExpose.imageHeight = cameraInfo(selectedCamera).imageHeight


                cameraExpose.xBin = 1
                cameraExpose.yBin = 1
                binMultiplier = 1

            End If


            cameraExpose.exposureTime = CameraShutterTime

            ' Perform imaging function by starting exposure and reading out image
            Result = sxImage.makeImage(cameraExpose, pixelBuffer16bit)

            b = New Bitmap(cameraInfo(selectedCamera).imageWidth / binMultiplier, cameraInfo(selectedCamera).imageHeight / binMultiplier, PixelFormat.Format8bppIndexed)

            'Now we load this bitmap with an image.
            Dim bmdata As BitmapData = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), ImageLockMode.WriteOnly, b.PixelFormat)

            'Now create an array to hold all the pixel data.
            Dim NumBytes As Integer = bmdata.Stride * b.Height

            'Set up the grayscale palette.
            pal = b.Palette   'Get the existing palette first.

            'Now for each color in the palette we need to set alpha (transparency) = 255 for
            'for full intensity, and the color value = our loop counter.
            For i = 0 To 255
                pal.Entries(i) = Color.FromArgb(255, i, i, i)
            Next i

            'Finally, we need to assign this palette back to the bitmap.
            b.Palette = pal

            ' need to cut down the 16 bit image

            ReDim Byte_buffer(NumBytes - 1)

            Dim STEP1 As Integer = 0


            ' As in DrawImage, one index walks both arrays, so rows are treated as packed and
            ' Stride must equal Width.
            For row_loop = 0 To b.Height - 1
                For col_loop = 0 To b.Width - 1
                    ' Make sure neither zero nor negative.
                    ' This is required to avoid an over-all negative or zero
                    ' image in a long exposure.
                    If pixelBuffer16bit(STEP1) < 1 Then
                        ' Any value below 1 becomes 32767, which the shift below maps to 255, so
                        ' such pixels show as full white.
                        pixelBuffer16bit(STEP1) = Int16.MaxValue
                    End If
                    ' Shifting right by 7 maps 0..32767 onto 0..255; for example 12800 >> 7 = 100.
                    Byte_buffer(STEP1) = pixelBuffer16bit(STEP1) >> 7

                    STEP1 = STEP1 + Stride
                Next col_loop
            Next row_loop

            'Now that data[] contains the raw pixel values in grayscale (the 
            'bitmap would look washed out), we need to fill the bitmap with
            'the values in data[].
            Marshal.Copy(Byte_buffer, 0, bmdata.Scan0, NumBytes)
            b.UnlockBits(bmdata)
            'Done with gray bitmap

            bmap = b

            bcolor = New Bitmap(b)

            bsingle = New Bitmap(bcolor.Width, bcolor.Height, PixelFormat.Format24bppRgb)


            ' Same 24bpp conversion as in DrawImage; Get_ADU, Dark_Frame_Subtract and StretchImage
            ' expect B, G, R triples.
            g = Graphics.FromImage(bsingle)

            g.DrawImage(bcolor, 0, 0, bcolor.Width, bcolor.Height)

            bmap = bsingle
            g.Dispose()
            bcolor.Dispose()
            b.Dispose()
            ImageReady = True


        Catch ex As Exception
            MessageBox.Show("Check camera connections", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            DarknessCheckTimer.Stop()
            ErrorMessage = ex.ToString & " Form1 TakeImage"
            WriteErrorMessage()
        End Try
    End Sub

    Private Sub backgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        If StopExposure = 2 And TakeDarkRoutine = False Then Exit Sub
        If CameraConnected = False Then
            ' TakeImage refused: ends the run as Stop does.
            If StopExposure = 1 Then Startbtn_Click(Startbtn, EventArgs.Empty)
            Exit Sub
        End If

        exposureCompleted = True


        If TakeDarkRoutine = False Then

            Process_Image()

        End If

        ' we can here do something else now with the image data

        If Not (e.Error Is Nothing) Then

            ErrorMessage = e.Error.Message
            WriteErrorMessage()
        End If

    End Sub

    ''' <summary>
    ''' Runs the post-exposure chain on bmap: dark subtraction or ADU, stretch, brightness, then the
    ''' info text and saving.
    ''' </summary>
    Public Sub Process_Image()
        '
        '  If darkness subtraction is on, the dark frame is loaded and used to correct the live image.

        Try
            brightnessFlag = True
            Me.ExposureProgressBar.Value = 0

            If Not (StopExposure = 2) Then
                CameraStatusLabel.Font = Control.DefaultFont
                CameraStatusLabel.ForeColor = Color.Blue
                CameraStatusLabel.Text = "Processing..."
            End If

            ExposureProgressTimer.Stop()

            ' DoEvents lets "Processing..." paint before the long work that follows on the UI
            ' thread.
            Application.DoEvents()


            ' In daylight mode only the ADU is measured; dark subtraction, stretch and brightness
            ' are skipped.
            If DaylightStop = True Then
                Get_ADU()
                CameraStatusLabel.Font = Control.DefaultFont
                CameraStatusLabel.ForeColor = Color.Blue
                CameraStatusLabel.Text = "Idle"
                GoTo skip1
            End If

            ' Dark subtraction runs only for exposures of 5 s or more and computes the ADU itself.
            ' The next test is its exact complement, so Get_ADU runs only when subtraction did
            ' not.
            If Dark_Subtract_On = True And ExposureNumericUpDown.Value >= 5 Then
                Dark_Frame_Subtract()
            End If


            If Dark_Subtract_On = False Or ExposureNumericUpDown.Value < 5 Then
                Get_ADU()
            End If

            If Not TrackbarStretch.Value = 0 Then
                StretchImage()
            End If

            ' Brightness and contrast are baked into bmap here, so later slider moves apply on top
            ' of this result.
            TempBmap = setBrightNess(bmap)

            bmap = TempBmap
skip1:
            txtboxImageInfo.Text = "ADU=               " & ADU_Average & vbCrLf & _
                                   "Image Width=  " & cameraInfo(selectedCamera).imageWidth & " pixels" & vbCrLf & _
                                   "Image Height= " & cameraInfo(selectedCamera).imageHeight & " pixels" & vbCrLf & _
                                   "Exp Date:         " & Image_Start_Date & vbCrLf & _
                                   "Exp Time:         " & Image_Start_Time & vbCrLf & _
                                   "Exp Length:      " & Start_Exposure_Value & " seconds" & vbCrLf & _
                                   "Frame#:            " & FrameNumberString


        Catch ex As Exception

            ErrorMessage = ex.ToString & " Form1 Process_Image"
            WriteErrorMessage()
        End Try

        ' These two calls sit outside the Try and run even when processing failed.
        ExposureTimeAdjust()

        Me.Save_Image()

    End Sub

    ''' <summary>
    ''' Sets ADU_Average to the mean gray level of bmap and shows it.
    ''' </summary>
    Public Sub Get_ADU()
        Dim Moving_bmap As Bitmap
        Dim Moving_bmData As BitmapData
        Dim Moving_Bytes As Integer
        Dim Moving_Ptr As IntPtr
        Dim Moving_Rectangle As Rectangle
        Dim Moving_Values() As Byte
        Dim i As Integer

        Try
            ADU_Gross = 0

            Moving_bmap = New Bitmap(bmap)
            Moving_Rectangle = New Rectangle(0, 0, Moving_bmap.Width, Moving_bmap.Height)
            Moving_bmData = Moving_bmap.LockBits(Moving_Rectangle, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
            Moving_Ptr = Moving_bmData.Scan0

            Moving_Bytes = Math.Abs(Moving_bmData.Stride) * Moving_bmap.Height
            ReDim Moving_Values(Moving_Bytes - 1)
            Marshal.Copy(Moving_Ptr, Moving_Values, 0, Moving_Bytes)

            ' In a gray 24bpp image B, G and R are equal, so reading the G byte (offset 1, step 3)
            ' counts each pixel's level once.
            For i = 1 To Moving_Values.Length - 1 Step 3
                ADU_Gross += Moving_Values(i)
            Next

            Moving_bmap.UnlockBits(Moving_bmData)

            ' Gross divided by pixel count: two pixels of 10 and 30 give 40 / (6 / 3) = 20.
            ADU_Average = (ADU_Gross / (Moving_Values.Length / 3))

            AduValueLabel.Text = ADU_Average

            Moving_bmap.Dispose()

            GC.Collect()

        Catch ex As Exception

            'displays exception
            ErrorMessage = ex.ToString & " Form1 Get_ADU"
            WriteErrorMessage()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces pixels marked hot in the stored dark frame and sets ADU_Average from the live
    ''' image.
    ''' </summary>
    Public Sub Dark_Frame_Subtract()
        'Assign the current image to be bmap2

        Dim bmap2_bmData As BitmapData
        Dim bmap2_Bytes As Integer
        Dim bmap2_Ptr As IntPtr
        Dim bmap2_Rectangle As Rectangle
        Dim bmap2_Values() As Byte

        Dim DarkFrame_bmData As BitmapData
        Dim DarkFrame_Bytes As Integer
        Dim DarkFrame_Ptr As IntPtr
        Dim DarkFrame_Rectangle As Rectangle
        Dim DarkFrame_Values() As Byte

        Dim DiffFrame_bmData As BitmapData
        Dim DiffFrame_Bytes As Integer
        Dim DiffFrame_Ptr As IntPtr
        Dim DiffFrame_Rectangle As Rectangle
        Dim DiffFrame_Values() As Byte

        Dim DiffFrame_Bitmap As Bitmap
        Dim DarkFrame_Bitmap As Bitmap
        Dim bmap2_Bitmap As Bitmap

        Dim i As Integer

        Try


            ' Without the dark frame file no subtraction happens. StopExposure = 2 makes the
            ' completion handlers drop the frame, and Create_Dark_Frames runs instead.
            If Not My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\gallavex\skyeye_data\DarkFrame60.bmp") Then
                StopExposure = 2
                Startbtn.Text = "Start"
                Create_Dark_Frames()
                Exit Sub
            End If

            'Load Dark Frame
            ' GDI+ opens image files itself, past Mono's path mapping, so it is given "/" separators (Windows takes either).
            DarkBitmap = New Bitmap((My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\gallavex\skyeye_data\DarkFrame60.bmp").Replace("\", "/"))

            'Set bmap2_Bitmap = live image
            bmap2_Bitmap = New Bitmap(bmap)
            bmap2_Rectangle = New Rectangle(0, 0, bmap2_Bitmap.Width, bmap2_Bitmap.Height)
            bmap2_bmData = bmap2_Bitmap.LockBits(bmap2_Rectangle, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
            bmap2_Ptr = bmap2_bmData.Scan0
            bmap2_Bytes = Math.Abs(bmap2_bmData.Stride) * bmap2_Bitmap.Height
            ReDim bmap2_Values(bmap2_Bytes - 1)

            'assign DarkFrame_Bitmap to be the dark frame
            DarkFrame_Bitmap = New Bitmap(DarkBitmap)
            DarkFrame_Rectangle = New Rectangle(0, 0, DarkFrame_Bitmap.Width, DarkFrame_Bitmap.Height)
            DarkFrame_bmData = DarkFrame_Bitmap.LockBits(DarkFrame_Rectangle, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
            DarkFrame_Ptr = DarkFrame_bmData.Scan0
            DarkFrame_Bytes = Math.Abs(DarkFrame_bmData.Stride) * DarkFrame_Bitmap.Height
            ReDim DarkFrame_Values(DarkFrame_Bytes - 1)

            'assign DiffFrame_Bitmap to be the difference frame
            DiffFrame_Bitmap = New Bitmap(bmap.Width, bmap.Height, PixelFormat.Format24bppRgb)
            DiffFrame_Rectangle = New Rectangle(0, 0, DiffFrame_Bitmap.Width, DiffFrame_Bitmap.Height)
            DiffFrame_bmData = DiffFrame_Bitmap.LockBits(DiffFrame_Rectangle, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
            DiffFrame_Ptr = DiffFrame_bmData.Scan0
            DiffFrame_Bytes = Math.Abs(DiffFrame_bmData.Stride) * DiffFrame_Bitmap.Height
            ReDim DiffFrame_Values(DiffFrame_Bytes - 1)

            Marshal.Copy(bmap2_Ptr, bmap2_Values, 0, bmap2_Bytes)
            Marshal.Copy(DarkFrame_Ptr, DarkFrame_Values, 0, DarkFrame_Bytes)

            Dim NewPixelsubtracted_Value As Integer

            ADU_Gross = 0
            NewPixelsubtracted_Value = 0
            For i = 0 To bmap2_Values.Length - 1
                ADU_Gross += bmap2_Values(i)

                'Hot pixels in the dark frame are replaced with the previous value
                If DarkFrame_Values(i) >= 50 And i > 0 Then
                    ' A hot byte copies the byte just before it, which is already final. In a gray
                    ' image the whole pixel therefore takes its left neighbour's gray: B takes the
                    ' previous pixel's R, then G and R take that B. At the start of a row the
                    ' previous byte is the end of the row above; the frame's first byte has none
                    ' and keeps its own value.
                    DiffFrame_Values(i) = DiffFrame_Values(i - 1)

                Else
                    DiffFrame_Values(i) = bmap2_Values(i)
                End If

            Next

            ' All three channels were summed, hence the extra / 3: pixels of 10 and 30 give 120 /
            ' 2 / 3 = 20.
            ADU_Average = ((ADU_Gross / (bmap2_Values.Length / 3)) / 3)
            AduValueLabel.Text = ADU_Average

            Marshal.Copy(bmap2_Values, 0, bmap2_Ptr, bmap2_Bytes)
            Marshal.Copy(DiffFrame_Values, 0, DiffFrame_Ptr, DiffFrame_Bytes)

            bmap2_Bitmap.UnlockBits(bmap2_bmData)
            DarkFrame_Bitmap.UnlockBits(DarkFrame_bmData)
            DiffFrame_Bitmap.UnlockBits(DiffFrame_bmData)

            bmap = DiffFrame_Bitmap

            DarkFrame_Bitmap.Dispose()
            ' DiffFrame_Bitmap is not disposed because it has become bmap.
            bmap2_Bitmap.Dispose()

            GC.Collect()

        Catch ex As Exception

            ErrorMessage = ex.ToString & " Form1 Dark_Frame_Subtract"
            WriteErrorMessage()
        End Try

    End Sub

    ''' <summary>
    ''' Applies the power curve chosen by TrackbarStretch (levels 1 to 5) to bmap.
    ''' </summary>
    Public Sub StretchImage()
        Dim Moving_bmData As BitmapData
        Dim Moving_Bytes As Integer
        Dim Moving_Ptr As IntPtr
        Dim Moving_Rectangle As Rectangle
        Dim Moving_Values() As Byte

        Dim StarColors_bmData As BitmapData
        Dim StarColors_Bytes As Integer
        Dim StarColors_Ptr As IntPtr
        Dim StarColors_Rectangle As Rectangle
        Dim StarColors_Values() As Byte

        Dim StarColors_Bitmap As Bitmap
        Dim Moving_Bitmap As Bitmap
        Dim i As Integer

        Dim multiplier As Double
        Dim series As Integer
        Dim displacement As Integer

        Try


            If TrackbarStretch.Value = 0 Then Exit Sub

            displacement = 0
            Select Case TrackbarStretch.Value
                Case 1
                    multiplier = 0.8
                    series = 3
                    displacement = 8
                Case 2
                    multiplier = 0.7
                    series = 5
                    displacement = 12
                Case 3
                    multiplier = 0.6
                    series = 9
                    displacement = 19
                Case 4
                    multiplier = 0.5
                    series = 16
                    displacement = 30
                Case 5
                    multiplier = 0.4
                    series = 27
                    displacement = 48
            End Select

            ' Without Darken no offset is subtracted, so the curve only brightens.
            If ckbxDarken.Checked = False Then displacement = 0

            Moving_Bitmap = New Bitmap(bmap)
            Moving_Rectangle = New Rectangle(0, 0, Moving_Bitmap.Width, Moving_Bitmap.Height)
            Moving_bmData = Moving_Bitmap.LockBits(Moving_Rectangle, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
            Moving_Ptr = Moving_bmData.Scan0
            Moving_Bytes = Math.Abs(Moving_bmData.Stride) * Moving_Bitmap.Height
            ReDim Moving_Values(Moving_Bytes - 1)

            StarColors_Bitmap = New Bitmap(bmap)
            StarColors_Rectangle = New Rectangle(0, 0, StarColors_Bitmap.Width, StarColors_Bitmap.Height)
            StarColors_bmData = StarColors_Bitmap.LockBits(StarColors_Rectangle, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
            StarColors_Ptr = StarColors_bmData.Scan0
            StarColors_Bytes = Math.Abs(StarColors_bmData.Stride) * StarColors_Bitmap.Height
            ReDim StarColors_Values(StarColors_Bytes - 1)

            Marshal.Copy(Moving_Ptr, Moving_Values, 0, Moving_Bytes)
            Marshal.Copy(StarColors_Ptr, StarColors_Values, 0, StarColors_Bytes)

            For i = 0 To Moving_Values.Length - 1 Step 3
                ' Bytes of 4 or less are copied unchanged, so the black background is not lifted
                ' by the curve.
                If Convert.ToInt32(Moving_Values(i)) > 4 Then
                    ' Power curve: out = series * v^multiplier - displacement. At level 3 with
                    ' Darken, v = 100 gives 9 * 100^0.6 ≈ 142.6, minus 19 is about 124. At every
                    ' level 255 stays at or below 255 and inputs from 5 up stay above 0, so the
                    ' Byte conversion stays in range.
                    StarColors_Values(i) = (series * (Convert.ToInt32(Moving_Values(i)) ^ multiplier)) - displacement
                    ' Only the blue byte is computed; copying it to G and R keeps the pixel gray.
                    StarColors_Values(i + 1) = StarColors_Values(i)
                    StarColors_Values(i + 2) = StarColors_Values(i)
                Else
                    StarColors_Values(i) = Moving_Values(i)
                    StarColors_Values(i + 1) = StarColors_Values(i)
                    StarColors_Values(i + 2) = StarColors_Values(i)
                End If
            Next

            Marshal.Copy(StarColors_Values, 0, StarColors_Ptr, StarColors_Bytes)

            Moving_Bitmap.UnlockBits(Moving_bmData)
            StarColors_Bitmap.UnlockBits(StarColors_bmData)

            bmap = StarColors_Bitmap

            Moving_Bitmap.Dispose()

            GC.Collect()

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 StretchImage"
            WriteErrorMessage()
        End Try

    End Sub

#End Region

#Region "Camera Brightness Control"


    Private Sub TBarContrast_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBarContrast.Scroll
        'THIS SUB IS RESPONSIBLE FOR CHANGING CONTRAST
        Try

            ' Slider value / 100, so 150 gives contrast 1.5.
            ContrastValue = TBarContrast.Value / 100
            lblContrast.Text = ContrastValue

            ' Nothing as an Integer is 0, so this tests for a nonzero height. If bmap is not yet
            ' set, the empty Catch absorbs the error.
            If bmap.Height <> Nothing Then
                TempBmap = setBrightNess(bmap)
                MainPreviewWindow.Image = TempBmap
                Form3.Full_screen_Picture_Box.Image = TempBmap
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub TBarBrightness_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBarBrightness.Scroll
        'THIS SUB IS RESPONSIBLE FOR CHANGING BRIGHTNESS
        Try
            BrightnessValue = TBarBrightness.Value / 100
            lblBrightness.Text = BrightnessValue

            If bmap.Height <> Nothing Then
                TempBmap = setBrightNess(bmap)
                MainPreviewWindow.Image = TempBmap
                Form3.Full_screen_Picture_Box.Image = TempBmap
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Try
            'THIS SUB IS RESPONSIBLE FOR RESETTING THE IMAGE TO ORIGINAL BRIGHTNESS AND CONTRAST
            TBarBrightness.Value = 0
            lblBrightness.Text = "0"
            ' 100 maps to contrast 1, which with brightness 0 gives an identity matrix.
            TBarContrast.Value = 100
            lblContrast.Text = "1"

            BrightnessValue = 0
            ContrastValue = 1

            If bmap.Height <> Nothing Then
                TempBmap = setBrightNess(bmap)
                MainPreviewWindow.Image = TempBmap
                Form3.Full_screen_Picture_Box.Image = TempBmap
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Draws original through a ColorMatrix that scales R, G and B by ContrastValue and adds
    ''' BrightnessValue as a fraction of full scale; GDI+ clamps the result to 0..255. With contrast
    ''' 1.5 and brightness 0.1, a level of 100 becomes 100/255 * 1.5 + 0.1 ≈ 0.69, about 175.
    ''' Returns original if anything fails.
    ''' </summary>
    Public Function setBrightNess(ByVal original As Bitmap) As Bitmap

        Dim newBitmap As Bitmap
        Dim colorMatrix As ColorMatrix
        Dim g As Graphics
        Dim bound As Integer
        Dim boundHeight As Integer
        Dim imgAttrib As ImageAttributes
        Dim rect As New Rectangle

        Try
            ' create a new bmp object to prevent data loss

            imgAttrib = New ImageAttributes

            ' create color matrix object
            colorMatrix = New ColorMatrix(New Single()() { _
            New Single() {ContrastValue, 0, 0, 0, 0}, _
            New Single() {0, ContrastValue, 0, 0, 0}, _
            New Single() {0, 0, ContrastValue, 0, 0}, _
            New Single() {0, 0, 0, 1, 0}, _
            New Single() {BrightnessValue, BrightnessValue, BrightnessValue, _
                        0, 1}})

            ' init BM bound

            rect = Rectangle.Round(original.GetBounds(GraphicsUnit.Pixel))

            bound = original.Width
            boundHeight = original.Height
            ' The new bitmap has the default 32bpp ARGB format, and the matrix leaves alpha
            ' unchanged.
            newBitmap = New System.Drawing.Bitmap(bound, boundHeight)

            g = Graphics.FromImage(newBitmap)


            ' apply the color matrix while drawing
            imgAttrib.SetColorMatrix(colorMatrix)
            g.DrawImage(original, rect, 0, 0, bound, boundHeight, GraphicsUnit.Pixel, imgAttrib)
            g.Dispose()
            imgAttrib.Dispose()


            ' return
            setBrightNess = newBitmap

        Catch ex As Exception

            setBrightNess = original
        End Try

    End Function
#End Region
End Class
