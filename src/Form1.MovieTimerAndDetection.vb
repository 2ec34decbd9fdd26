' Runs two jobs on the form: a countdown that triggers movie processing and upload, and detection
' of brightened pixels by comparing each JPEG frame with the one before it. TimerMovieProcess_Tick
' counts ticks down from the interval in UploadNumericUpDown and at zero calls MainProcess.
' IntervalMovieUpload uploads, rearms that countdown and then spins on DoEvents until Movieready
' or HostConnected turns False. Detection runs two ways: Detect walks numbered files on disk
' through Detect_Anomaly and Anomaly_Found, while StartOnTheFlyDetection calls FilenameParser and
' then NewDetectAnomaly on the live frame. These methods pass data through form fields rather than
' parameters (Filenumber, startButtontoggle, pixeldetected, pixel_x, pixel_y, prev_bmap, newbmap),
' so the order they are called in matters.
Imports System.Runtime.InteropServices.Marshal
Imports System.Math
Imports System.Timers
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Movie Upload"
    ''' <summary>
    ''' Uploads the finished movie and rearms the countdown that TimerMovieProcess_Tick runs; it
    ''' does not return until the wait loop below ends.
    ''' </summary>
    Public Sub IntervalMovieUpload()

        Try
            Environment.CurrentDirectory = Savedpath

            Movieready = True ' do not delete this variable, it is used as a semaphore.

            TargetPath = ServerPathTextBox.Text

            If Not DetectionRunning And HostConnected Then

                ' The target's extension is swapped for the chosen format, e.g. "sky.avi" with
                ' FormatType "wmv" gives "sky.wmv"; a target with no "." makes Remove(-1) throw,
                ' which the Catch logs.
                MovieTargetPath = TargetPath.Remove(TargetPath.LastIndexOf(".")) + "." + FormatType

                MovieName = oldselectedmoviefilename

            End If
            CameraStatusLabel.ForeColor = Color.Blue
            CameraStatusLabel.Font = DefaultFont
            CameraStatusLabel.Text = CurrentCameraStatusText


            ' Upload runs only when the tick handler has marked a movie ready, the host is
            ' connected and daylight has not stopped capture.
            If HostConnected And Not DaylightStop And StandardMovieReady Then
                MovieStatusLabel.Font = DefaultFont
                MovieStatusLabel.ForeColor = Color.Blue
                MovieStatusLabel.Text = "Uploading"
                WebServerStatusLabel.ForeColor = Color.Green
                WebserverResponseLabel.ForeColor = Color.Green
                WebserverResponseLabel.Text = "Uploading"
                WebServerStatusLabel.Text = "Uploading"
                Upload()
            End If


            ' Rearms the countdown: the next tick starts again from the full interval and shows
            ' the "Next movie" text.
            CountdownReady = True
            Countdown = 0


            ' The loop ends only when an event handled during DoEvents sets Movieready or
            ' HostConnected to False; until then this method keeps running.
            While Movieready And HostConnected ' is in a while loop to allow DoEvents to process events which would freeze otherwise.
                Application.DoEvents()
            End While

            ' Once the loop has ended, the first half of this test holds, so TempFolder under
            ' Savedpath is removed whenever it exists.
            If (Not Movieready Or Not HostConnected) AndAlso My.Computer.FileSystem.DirectoryExists(Savedpath + "\TempFolder") Then
                My.Computer.FileSystem.DeleteDirectory(Savedpath + "\TempFolder", FileIO.DeleteDirectoryOption.DeleteAllContents)


            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 IntervalMovieUpload"
            WriteErrorMessage()
        End Try

    End Sub


    ''' <summary>
    ''' Each tick counts as one second of the countdown; it animates the dots, updates the status
    ''' text and at zero starts movie processing.
    ''' </summary>
    Public Sub TimerMovieProcess_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMovieProcess.Tick
        Try

            ' Any stop condition disables this timer itself, so ticks stay off until other code
            ' enables it again.
            If DaylightStop Or ExposureStop Or StopExposure = 2 Or Not MovieOn Then
                MovieStatusLabel.ForeColor = Color.Blue
                MovieStatusLabel.Text = "Idle"
                TimerMovieProcess.Enabled = False
                Exit Sub
            End If
            ' Tickmark runs 1, 2, 3, 4 and is then reset to 0, so the next tick shows one dot
            ' again.
            Tickmark += 1

            Select Case Tickmark
                Case 1
                    TickMarkDot = "."
                Case 2
                    TickMarkDot = ".."
                Case 3
                    TickMarkDot = "..."
                Case 4
                    TickMarkDot = "...."
            End Select
            If Tickmark >= 4 Then Tickmark = 0


            ' The interval is reread on every tick, so a change in the control takes effect on the
            ' next tick.
            ProcessInterval = Convert.ToInt32(UploadNumericUpDown.Value)

            Countdown += 1
            ' Example: a 5-minute interval after 100 ticks leaves 300 - 100 = 200 seconds, shown
            ' as "less than 3 minutes" since Round(3.33) is 3.
            SecondsLeft = ProcessInterval * 60 - Countdown
            If CountdownReady Then
                MovieStatusLabel.Font = DefaultFont
                MovieStatusLabel.ForeColor = Color.Blue
                DetectionRunning = False
                ' The three checks run in order and a later match overwrites the text: at 80
                ' seconds the first sets "less than 1 minutes", then Round(1.33) = 1 replaces it
                ' with "about a minute"; below 60 seconds the seconds are shown.
                If SecondsLeft / 60 > 1 Then
                    MovieStatusLabel.Text = "Next movie in less than " + CStr(Math.Round(SecondsLeft / 60)) + " minutes" + TickMarkDot
                End If
                If Math.Round(SecondsLeft / 60) = 1 Then
                    MovieStatusLabel.Text = "Next movie in about a minute" + TickMarkDot
                End If
                If SecondsLeft / 60 < 1 Then
                    MovieStatusLabel.Text = "Next movie in " + SecondsLeft + " seconds" + TickMarkDot
                End If

                ' Clearing CountdownReady makes this block run once per cycle; Countdown keeps
                ' climbing until IntervalMovieUpload resets it.
                If SecondsLeft / 60 <= 0 Then

                    Savedpath = oldSavedPath
                    CountdownReady = False
                    MovieStatusLabel.Font = New Font(FontFamily.GenericSansSerif, 8)
                    MovieStatusLabel.ForeColor = Color.ForestGreen
                    MovieStatusLabel.Text = "Copying files..."
                    ' Refresh repaints at once, so the new label text shows before MainProcess
                    ' occupies the UI thread.
                    MovieStatusLabel.Refresh()
                    CameraStatusLabel.ForeColor = Color.Blue
                    CameraStatusLabel.Text = "Processing..."
                    CameraStatusLabel.Refresh()
                    StandardMovieReady = True

                    If StopExposure <> 2 Then
                        MainProcess()
                    End If


                End If


            End If

        Catch ex As Exception

            ErrorMessage = ex.ToString + " Form1 TimerMovieProcess_Tick"
            WriteErrorMessage()
        End Try


    End Sub
    ''' <summary>
    ''' Keeps ProcessInterval in step with the control between ticks.
    ''' </summary>
    Public Sub UploadNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadNumericUpDown.ValueChanged
        ProcessInterval = Convert.ToInt32(UploadNumericUpDown.Value)
    End Sub

    ''' <summary>
    ''' Maps list positions 0 to 3 to a format and its option strings; any other index leaves the
    ''' previous values. FormatType also sets the upload target's extension in IntervalMovieUpload.
    ''' </summary>
    Public Sub MovieFormatComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MovieFormatComboBox.SelectedIndexChanged
        If MovieFormatComboBox.SelectedIndex = 0 Then
            FormatType = "mp4"
            CodecType = " "
            LibraryType = " "
        End If
        If MovieFormatComboBox.SelectedIndex = 1 Then
            FormatType = "wmv"
            CodecType = " vcodec=wmv2:"
            LibraryType = " -of lavf "
        End If
        If MovieFormatComboBox.SelectedIndex = 2 Then
            FormatType = "swf"
            CodecType = " vcodec=flv:"
            LibraryType = " -of lavf "
        End If
        If MovieFormatComboBox.SelectedIndex = 3 Then
            FormatType = "avi"
            CodecType = " "
            LibraryType = " "
        End If

    End Sub
    Public Sub FrameRateNumericUpDown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrameRateNumericUpDown.ValueChanged
        Filecounter = Convert.ToInt32(FrameCountUpDown.Value)
    End Sub


#End Region

#Region "Detection"

    ''' <summary>
    ''' Each click advances startButtontoggle: 1 starts a scan, 2 asks a running scan to pause,
    ''' while scanPause cycles 0, 1, 2. Because Detect pumps events, this handler can run and
    ''' re-enter Detect while a scan is in progress.
    ''' </summary>
    Private Sub Detection_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detection_Button.Click
        startButtontoggle += 1
        scanPause += 1
        If scanPause > 2 Then scanPause = 0
        Detect()
    End Sub

    ''' <summary>
    ''' Scans the numbered JPEGs beside the chosen image, pairing each frame with the next through
    ''' Detect_Anomaly, until the files run out or a pause is requested.
    ''' </summary>
    Public Sub Detect()
        Try

            If ImagePathTextbox.Text = "" Or ImagePathTextbox.Text = "Choose path to image files" Then
                MessageBox.Show("Select a valid image path to continue", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            If startButtontoggle = 1 Then


                DetectionDirectory = ImagePathTextbox.Text.Remove(ImagePathTextbox.Text.LastIndexOf("\"))
                Dim di = New IO.DirectoryInfo(DetectionDirectory)
                Dim aryFi = di.GetFiles("*.jpg", IO.SearchOption.TopDirectoryOnly)

                ' MaxFileNumber is the JPEG count minus two, so at least five JPEGs must be
                ' present; e.g. 10 files give 8, and frames up to 7 are visited.
                MaxFileNumber = aryFi.Length - 2
                If MaxFileNumber < 3 Then
                    MessageBox.Show("There are not any images in the folder to be scanned. Check the 'Path to image files' on the 'Settings' tab and try again", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub

                End If

                ' FilenameOnly is the chosen name without extension, e.g. "sky.jpg" gives "sky",
                ' and frames are then read as "sky 2.jpg" and so on, since Str puts a space before
                ' a positive number.
                TempString = ImagePathTextbox.Text.Substring(ImagePathTextbox.Text.LastIndexOf("\") + 1)
                FilenameOnly = TempString.Remove(TempString.LastIndexOf("."))
                Detection_Button.Text = "Pause"
                DetectionStatusLabel.Text = "Scanning..."
                ' Filenumber is a form field, so a paused scan resumes where it stopped; it is
                ' incremented first, so the first frame loaded is one past its stored value.
                For subcounter = 1 To MaxFileNumber - 1
                    If Not pixeldetected And startButtontoggle = 1 Then

                        Filenumber += 1
                        Application.DoEvents()


                        PathString = DetectionDirectory + "\" + FilenameOnly + Str(Filenumber) + ".jpg"
                        ' GDI+ opens image files itself, past Mono's path mapping, so it is given "/" separators (Windows takes either).
                        PictureBox2.Load(PathString.Replace("\", "/"))
                        ' Reaching MaxFileNumber - 1 ends the scan and resets Filenumber to 1 for
                        ' the next run.
                        If Filenumber >= MaxFileNumber - 1 Then


                            Detection_Button.Text = "Start"
                            startButtontoggle = 0
                            DetectionStatusLabel.Text = "Idle"
                            Filenumber = 1
                            Exit Sub

                        End If

                        DetectionFrameNumber.Text = Filenumber

                        TempTime = File.GetLastWriteTime(PathString)
                        ' TempTime holds the write time as text; for a "MM/dd/yyyy hh:mm:ss" form,
                        ' skipping 6 characters from the last "/" drops the slash, the four year
                        ' digits and the space to leave the time, and cutting at the first space
                        ' leaves the date.
                        DetectionTimeLabel.Text = TempTime.Substring(TempTime.LastIndexOf("/") + 6)
                        DetectionDateLabel.Text = TempTime.Remove(TempTime.IndexOf(" "))
                        DetectionADULabel.Text = "N/A"
                        ' Leaves the loop when startButtontoggle is 2, which Detect_Anomaly sets
                        ' when the next frame is missing.
                        If startButtontoggle = 2 Then
                            Exit For
                        End If
                        Detect_Anomaly()

                    Else
                        Detection_Button.Text = "Start"
                    End If
                Next

                ' Clears the flag so the next run starts without a pending detection.
                pixeldetected = False

            End If

            ' A toggle of 2 without a detection means a pause: the label shows Paused and the
            ' toggle drops to 0, so the next click gives 1 and restarts.
            If startButtontoggle = 2 Then
                If Not pixeldetected Then
                    DetectionStatusLabel.Text = "Paused"
                    startButtontoggle = 0
                End If
                If pixeldetected Then
                    Detection_Button.Text = "Start"
                End If

            End If
        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 Detect"
            WriteErrorMessage()

        End Try


    End Sub
    ''' <summary>
    ''' Compares frame Filenumber+1 (current) with frame Filenumber (previous) and flags pixels that
    ''' brightened; results go into pixeldetected, pixel_x, pixel_y and newbmap.
    ''' </summary>
    Public Sub Detect_Anomaly()

        Dim PathDirectory As String
        PathDirectory = IO.Path.GetDirectoryName(PathString)
        ' With On Error Resume Next, any failure below carries on at the next statement instead of
        ' leaving the method.
        On Error Resume Next
        If File.Exists(PathDirectory + "\" + FilenameOnly + Str(Filenumber + 1) + ".jpg") Then
            current_bmap = New Bitmap((PathDirectory + "\" + FilenameOnly + Str(Filenumber + 1) + ".jpg").Replace("\", "/"))
            AnomalyDisplayBitmap = current_bmap
        Else
            ' No next frame: setting Filenumber to the maximum and the toggle to 2 makes Detect
            ' leave its loop.
            Filenumber = MaxFileNumber
            startButtontoggle = 2

            Exit Sub
        End If
        If File.Exists(PathDirectory + "\" + FilenameOnly + Str(Filenumber) + ".jpg") Then
            prev_bmap = New Bitmap((PathDirectory + "\" + FilenameOnly + Str(Filenumber) + ".jpg").Replace("\", "/"))
        Else
            ' If the previous frame is missing, the current one is used for both, and because a
            ' value is never greater than itself plus a non-negative sensitivity, nothing is
            ' flagged.
            prev_bmap = New Bitmap((PathDirectory + "\" + FilenameOnly + Str(Filenumber + 1) + ".jpg").Replace("\", "/"))
        End If

        Dim pic As New Bitmap(current_bmap)

        Dim rect As New Rectangle(0, 0, pic.Width, pic.Height)
        ' A 24bpp lock gives 3 bytes per pixel with each row padded to Stride bytes, so each byte
        ' array is Stride * Height long.
        Dim bmpData As Imaging.BitmapData = pic.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
        Dim ptr As IntPtr = bmpData.Scan0
        Dim numBytes As Integer = Abs(bmpData.Stride) * pic.Height
        Dim rgbValues1(numBytes - 1) As Byte


        Dim prevp As New Bitmap(prev_bmap)

        Dim rectp As New Rectangle(0, 0, prevp.Width, prevp.Height)
        Dim bmpDatap As Imaging.BitmapData = prevp.LockBits(rectp, System.Drawing.Imaging.ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
        Dim ptrp As IntPtr = bmpDatap.Scan0
        Dim numBytesp As Integer = Abs(bmpDatap.Stride) * prevp.Height
        Dim rgbValuesp(numBytesp - 1) As Byte


        ' bmp receives a grey copy built from one byte per pixel, for display.
        Dim bmp As New Bitmap(current_bmap.Width, current_bmap.Height, PixelFormat.Format24bppRgb)
        Dim rectdiff As New Rectangle(0, 0, bmp.Width, bmp.Height)
        Dim bmpDatadiff As Imaging.BitmapData = bmp.LockBits(rectdiff, System.Drawing.Imaging.ImageLockMode.ReadWrite, bmp.PixelFormat)
        Dim ptrdiff As IntPtr = bmpDatadiff.Scan0
        Dim numBytesdiff As Integer = Abs(bmpDatadiff.Stride) * bmp.Height
        Dim rgbValuesdiff(numBytesdiff - 1) As Byte

        Marshal.Copy(ptr, rgbValues1, 0, numBytes) ' this copies the data out of the unmanaged bitmap object to a byte array.
        Marshal.Copy(ptrp, rgbValuesp, 0, numBytesp)


        sensitivity = SensitivityTrackbar.Value


        ' Starts one row in and steps one pixel (3 bytes) at a time; stopping 85 rows before the
        ' end keeps the two-row look-ahead inside the array and leaves those bottom rows
        ' unscanned.
        For diagcounter As Integer = bmpData.Stride + 1 To rgbValues1.Length - bmpData.Stride * 85 - 1 Step 3

            'easy math on arrays instead of math on a bitmap

            rgbValuesdiff(diagcounter) = rgbValues1(diagcounter)
            ' The same byte fills all three channels, giving a grey picture of that channel.
            rgbValuesdiff(diagcounter + 1) = rgbValues1(diagcounter)
            rgbValuesdiff(diagcounter + 2) = rgbValues1(diagcounter)

            'below is the algorithm to detect pixel change

            If ((rgbValues1(diagcounter) > rgbValuesp(diagcounter) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter + 3) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter - 3) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter + bmpData.Stride * 2) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter - bmpData.Stride + 3) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter - bmpData.Stride + 1) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter + bmpData.Stride - 3) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter + bmpData.Stride + 3) + sensitivity)) Then


                ' A pixel is flagged only when its current byte exceeds, by more than sensitivity,
                ' the previous frame's byte at the same place, one pixel left and right, two rows
                ' down, and four offsets in the rows just above and below. Scanning goes on after
                ' a hit, so the last flagged pixel's coordinates are kept.
                Application.DoEvents()
                pixeldetected = True
                'pixel y value =0 when y=0
                'math on the pixel_Y value is how we convert the corresponding rgb x value
                pixel_y = Round(diagcounter / bmpData.Stride)

                ' Converts the byte offset to a pixel column. With Stride 1920 and offset 19501
                ' (row 10, byte 301), pixel_y = Round(10.16) = 10 and pixel_x = Round(640 - 0.005
                ' + 100.33) = 740, which the check below brings to 100. Past mid-row pixel_y
                ' rounds up a row and the column comes out directly: offset 20401 gives 11 and
                ' 400.
                pixel_x = Round((bmpData.Stride / 3) - pixel_y / bmpData.Stride - (((pixel_y * bmpData.Stride) - diagcounter) / 3))

                If pixel_x > Round(bmpData.Stride / 3) Then
                    pixel_x = Round(pixel_x - Round(bmpData.Stride / 3))

                End If

            End If

        Next

        ' Writes the current bytes back and the grey bytes into bmp; each LockBits is paired with
        ' an UnlockBits before the bitmaps are used again.
        Marshal.Copy(rgbValues1, 0, ptr, numBytes)
        Marshal.Copy(rgbValuesdiff, 0, ptrdiff, numBytesdiff)
        pic.UnlockBits(bmpData)
        prevp.UnlockBits(bmpDatap)
        bmp.UnlockBits(bmpDatadiff)

        newbmap = bmp

        ' GC.Collect follows the disposals to reclaim bitmap memory between frames.
        prevp.Dispose()
        pic.Dispose()
        System.GC.Collect()


        ' A hit with a pause pending shows Paused; otherwise Anomaly_Found marks it and the scan
        ' carries on.
        If pixeldetected Then
            Application.DoEvents()
            If startButtontoggle >= 2 Then
                Detection_Button.Text = "Start"
                DetectionStatusLabel.Text = "Paused"
                scanPause = 0

            Else
                newbmap = bmp
                Anomaly_Found()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Draws on the current frame and shows it with the scaled location, then sets
    ''' startButtontoggle back to 1 and clears pixeldetected so Detect's loop moves on to the next
    ''' frame.
    ''' </summary>
    Public Sub Anomaly_Found()
        Try
            DrawOnImage(AnomalyDisplayBitmap)

            PictureBox2.Image = AnomalyDisplayBitmap

            ' pixel_x and pixel_y are divided by fixed factors before display.
            DetectionLocationLabel.Text = "x=" + CStr(Round(pixel_x / 3.35)) + "  " + "y=" + CStr(Round(pixel_y / 3.38))


            startButtontoggle = 1

            pixeldetected = False

        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 Anomaly_Found"
            WriteErrorMessage()
        End Try
    End Sub

    ''' <summary>
    ''' Handles a live frame; FilenameParser runs before NewDetectAnomaly because it sets the
    ''' FilenameOnly and PathString that NewDetectAnomaly uses.
    ''' </summary>
    Public Sub StartOnTheFlyDetection()
        Try

            If StopExposure = 2 Or DaylightStop Then
                Exit Sub
            End If

            ' myPath is taken from PathString before FilenameParser replaces it.
            Dim myPath = IO.Path.GetDirectoryName(PathString)

            MyNewPath = Fname + ".jpg"

            ' TempString is Fname's file name plus ".jpg", the input FilenameParser reads.
            TempString = Fname.Substring(Fname.LastIndexOf("\") + 1) + ".jpg"
            FilenameParser()
            ' Str leaves a space before the number, e.g. "anomaly 3.jpg".
            MyNewPath = myPath + "\anomalies\" + "anomaly" + Str(AnomalyFileNumber) + ".jpg"
            TempString = "anomaly 1.jpg"

            Detection_Button.Text = "Start"
            startButtontoggle = 0
            DetectionStatusLabel.Font = DefaultFont
            DetectionStatusLabel.Text = "Idle"
            DetectionStatusLabel.Refresh()

            TempDateString = TimeOfDay()

            DetectionFrameNumber.Text = ImageFileCounter
            DetectionTimeLabel.Text = TempDateString
            DetectionDateLabel.Text = Format(Now, "MM/dd/yyyy")
            DetectionADULabel.Text = ADU_Average

            DetectionStatusLabel.Text = "Scanning..."
            DetectionStatusLabel.Refresh()

            NewDetectAnomaly()

        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 StartOnTheFlyDetection"
            WriteErrorMessage()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the number out of TempString, then points FilenameOnly, PathString and the current
    ''' directory at Fname's folder and counts its JPEGs.
    ''' </summary>
    Public Sub FilenameParser()

        Try
            'This Block finds the number in the filename 'Test01.jpg' and extracts it. Note then number can have any amount of zero leaders
            'so it does not matter

            Filenumber = 0

            For counter = 0 To TempString.Length - 1 'reads the filename.
                If IsNumeric(TempString(counter)) Then
                    ' Digits build a base-10 value, and scanning stops at the first non-digit once
                    ' the value is nonzero, so "Test01.jpg" gives 1 and "a0b5" gives 5.
                    Filenumber = Filenumber * 10 + (Asc(TempString(counter)) - &H30)
                Else
                    If Filenumber Then
                        Exit For
                    End If
                End If
            Next


            FilenameOnly = TempString.Substring(0, TempString.LastIndexOf("."))
            Dim MyFolder As String = Fname.Substring(0, Fname.LastIndexOf("\"))

            ' The parsed number is replaced by 1, so PathString always names frame 1 of the
            ' series.
            Filenumber = 1

            PathString = MyFolder + "\" + FilenameOnly + Str(Filenumber) + ".jpg"
            Environment.CurrentDirectory = MyFolder
            Dim di = New IO.DirectoryInfo(MyFolder)
            Dim aryFi = di.GetFiles("*.jpg", IO.SearchOption.TopDirectoryOnly)



            ' Same count-minus-two rule as in Detect.
            MaxFileNumber = aryFi.Length - 2

        Catch ex As Exception
            ErrorMessage = ex.ToString + " Form1 FilenameParser"
            WriteErrorMessage()
        End Try

    End Sub
    ''' <summary>
    ''' With the sensitivity label at "All", every frame is saved and copied to the anomalies folder
    ''' unexamined; otherwise the frame is compared with prev_bmap by the same test as
    ''' Detect_Anomaly, saved when the date stamp is on, and NewAnomaly_Found is called on a hit.
    ''' </summary>
    Public Sub NewDetectAnomaly()

        Dim PathDirectory As String
        PathDirectory = IO.Path.GetDirectoryName(PathString)

        If AnomalySensitivityValueLabel.Text = "All" Then

            newbmap = bmap

            If DateStampOn Then
                newbmap.SetResolution(96, 96)
                TextOnImage(newbmap)
                PictureBox2.Image = newbmap

                MainPreviewWindow.Image = newbmap

                Form3.Full_screen_Picture_Box.Image = newbmap
                myEncoderParameters.Param(0) = myEncoderParameter
            End If

            If IncrementFilesOn And Not DaylightStop Then
                newbmap.Save((Fname + Str(ImageFileCounter) + ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
                newbmap.Save((Fname + ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
            End If

            ' Without incrementing, the numbered file is deleted, if there is one, and only the
            ' fixed-name Fname.jpg is kept.
            If Not IncrementFilesOn And Not DaylightStop Then
                File.Delete(Fname + Str(ImageFileCounter) + ".jpg")
                newbmap.Save((Fname + ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
            End If


            ' The number advances before the copy, so each copied frame gets the next number.
            AnomalyFileNumber += 1
            If Not Directory.Exists(PathDirectory + "\anomalies") Then
                Directory.CreateDirectory(PathDirectory + "\anomalies")
            End If

            ' The frame just saved is copied: the numbered one, or without incrementing the
            ' fixed-name one. Overwrite is on, so a reused anomaly number replaces the older copy.
            File.Copy(PathDirectory + "\" + FilenameOnly + If(IncrementFilesOn, Str(ImageFileCounter), "") + ".jpg", PathDirectory + "\anomalies\" + "anomaly" + Str(AnomalyFileNumber) + ".jpg", True)


            GlobalDirectoryName = PathDirectory
            ' This mode leaves before the comparison, so prev_bmap is not updated here.
            Exit Sub

        End If

        current_bmap = bmap

        On Error Resume Next


        ' On the first frame or after a size change, the frame is compared with itself, which
        ' flags nothing.
        If prev_bmap.Height <> current_bmap.Height Then prev_bmap = current_bmap


        Dim pic As New Bitmap(current_bmap)
        Dim rect As New Rectangle(0, 0, pic.Width, pic.Height)
        Dim bmpData As Imaging.BitmapData = pic.LockBits(rect, System.Drawing.Imaging.ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
        Dim ptr As IntPtr = bmpData.Scan0
        Dim numBytes As Integer = Abs(bmpData.Stride) * pic.Height
        Dim rgbValues1(numBytes - 1) As Byte


        Dim prevp As New Bitmap(prev_bmap)
        Dim rectp As New Rectangle(0, 0, prevp.Width, prevp.Height)
        Dim bmpDatap As Imaging.BitmapData = prevp.LockBits(rectp, System.Drawing.Imaging.ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
        Dim ptrp As IntPtr = bmpDatap.Scan0
        Dim numBytesp As Integer = Abs(bmpDatap.Stride) * prevp.Height
        Dim rgbValuesp(numBytesp - 1) As Byte


        Dim cdiff As New Bitmap(current_bmap.Width, current_bmap.Height, PixelFormat.Format24bppRgb)
        Dim rectdiff As New Rectangle(0, 0, cdiff.Width, cdiff.Height)

        Dim bmpDatadiff As Imaging.BitmapData = cdiff.LockBits(rectdiff, System.Drawing.Imaging.ImageLockMode.ReadWrite, cdiff.PixelFormat)
        Dim ptrdiff As IntPtr = bmpDatadiff.Scan0
        Dim numBytesdiff As Integer = Abs(bmpDatadiff.Stride) * cdiff.Height
        Dim rgbValuesdiff(numBytesdiff - 1) As Byte

        Marshal.Copy(ptr, rgbValues1, 0, numBytes) ' this copies the data out of the unmanaged bitmap object to a byte array.
        Marshal.Copy(ptrp, rgbValuesp, 0, numBytesp) ' copies the pixel values to a general array.
        sensitivity = SensitivityTrackbar.Value
        ' Stopping two rows before the end is exactly what the two-row look-ahead needs: the last
        ' index it reads is Length - 1.
        For diagcounter As Integer = bmpData.Stride + 1 To rgbValues1.Length - bmpData.Stride * 2 - 1 Step 3


            rgbValuesdiff(diagcounter) = rgbValues1(diagcounter)
            rgbValuesdiff(diagcounter + 1) = rgbValues1(diagcounter)
            rgbValuesdiff(diagcounter + 2) = rgbValues1(diagcounter)

            If ((rgbValues1(diagcounter) > rgbValuesp(diagcounter) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter + 3) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter - 3) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter - bmpData.Stride + 3) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter + bmpData.Stride - 3) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter - bmpData.Stride + 1) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter + bmpData.Stride * 2) + sensitivity) And (rgbValues1(diagcounter) > rgbValuesp(diagcounter + bmpData.Stride + 3) + sensitivity)) Then

                Application.DoEvents()
                pixeldetected = True

                'pixel y value =0 when y=0
                'math on the pixel_Y value is how we convert the corresponding rgb x value

                pixel_y = Round(diagcounter / bmpData.Stride)
                pixel_x = Round((bmpData.Stride / 3) - pixel_y / bmpData.Stride - (((pixel_y * bmpData.Stride) - diagcounter) / 3))


                If pixel_x > Round(bmpData.Stride / 3) Then
                    pixel_x = Round(pixel_x - Round(bmpData.Stride / 3))
                End If


            End If
        Next

        Marshal.Copy(ptr, rgbValues1, 0, numBytes)
        Marshal.Copy(rgbValuesdiff, 0, ptrdiff, numBytesdiff)
        pic.UnlockBits(bmpData)
        prevp.UnlockBits(bmpDatap)
        cdiff.UnlockBits(bmpDatadiff)

        ' prev_bmap becomes the grey copy, so the next frame is compared with this grey image
        ' rather than the raw frame.
        newbmap = cdiff
        prev_bmap = newbmap
        prevp.Dispose()

        pic.Dispose()

        System.GC.Collect()

        DetectionLocationLabel.Text = ""

        MainDetectionLocLabel.Text = ""
        MainObjectLabel.Text = ""

        ' newbmap is the grey copy here, and the saves sit inside this block, so with the date
        ' stamp off this path writes no file.
        If DateStampOn Then
            newbmap.SetResolution(96, 96)
            TextOnImage(newbmap)
            PictureBox2.Image = newbmap

            MainPreviewWindow.Image = newbmap

            Form3.Full_screen_Picture_Box.Image = newbmap
            myEncoderParameters.Param(0) = myEncoderParameter

            If IncrementFilesOn And Not DaylightStop Then
                newbmap.Save((Fname + Str(ImageFileCounter) + ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
                newbmap.Save((Fname + ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
            End If

            If Not IncrementFilesOn And Not DaylightStop Then
                ' My.Computer.FileSystem.DeleteFile raises an error for a missing file, which On
                ' Error Resume Next steps past.
                My.Computer.FileSystem.DeleteFile(Fname + Str(ImageFileCounter) + ".jpg")
                newbmap.Save((Fname + ".jpg").Replace("\", "/"), jpgEncoder, myEncoderParameters)
            End If

        End If


        ' The flag is cleared after NewAnomaly_Found, so the next frame starts without a pending
        ' hit.
        If pixeldetected Then
            newbmap = cdiff
            NewAnomaly_Found()
            pixeldetected = False
        End If
        DetectionStatusLabel.Text = "Idle"
    End Sub

#End Region


End Class
