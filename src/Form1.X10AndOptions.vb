' Handles the ActiveHome X10 link, anomaly capture and marking, status overlays, logging, shutdown
' and option controls for the main form. X10 traffic flows in through ActiveHomeTrafficAction and
' out through X10Toggle_Click, and both use SetStatus, which calls GetStatus to query the module
' in TempCode and shows the result through the toggle image. NewAnomaly_Found calls DrawOnImage on
' newbmap, shows it in three picture boxes and copies the current frame into an anomalies folder.
' The form-wide values ErrorMessage, GlobalDirectoryName and Magnitude are shared state: callers
' set ErrorMessage before calling WriteErrorMessage.
#Region "Imports"

Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports System.Math
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing.Graphics
Imports Microsoft.Win32
Imports System.Deployment.Application
Imports ActiveHomeScriptLib
Imports SxDotNet.SxSDKAccess

#End Region

#Region "Class Form1"

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Active Home ComTool"

    ''' <summary>
    ''' Raised for each ActiveHome receive event. AHEvents is assigned, not appended, so it holds
    ''' only the latest event line. The toggle image is refreshed only when the first parameter is
    ''' non-empty.
    ''' </summary>
    Public Sub ActiveHomeTrafficAction(ByVal bszRecv As Object, ByVal vParm1 As Object, ByVal vParm2 As Object, ByVal vParm3 As Object, ByVal vParm4 As Object, ByVal vParm5 As Object, ByVal vReserved As Object) Handles myActiveHome.RecvAction
        ' Tasks to perform depending on the event

        ActiveHomeTraffic = (bszRecv & " " & vParm1 & " " & vParm2 & " " & vParm3 & " " & vParm4 & " " & vParm5)
        AHEvents = DateString & " - " & TimeString & " - " & bszRecv & " - " & vParm1 & " - " & vParm2
        AHEvents += vbNewLine

        ReturnedCode = vParm1.ToString
        If ReturnedCode <> "" Then
            SetStatus()
        End If

    End Sub

#End Region

#Region "X10 Scheduling Controls"

    ''' <summary>
    ''' X10Click cycles 1, 2, 1, 2 across clicks, so the first click turns K1 on and K2 off and the
    ''' next click reverses both. Both branches query K1, so the image follows K1 only.
    ''' </summary>
    Private Sub X10Toggle_Click(sender As Object, e As EventArgs) Handles X10Toggle.Click
        Try
            X10Click += 1
            If X10Click > 2 Then X10Click = 1

            If X10Click = 1 Then

                myActiveHome.SendAction("sendplc", "K1,on", 0, 0)
                myActiveHome.SendAction("sendplc", "K2,off", 0, 0)
                TempCode = "K1"
                SetStatus()

            End If

            If X10Click = 2 Then

                myActiveHome.SendAction("sendplc", "K1,off", 0, 0)
                myActiveHome.SendAction("sendplc", "K2,on", 0, 0)
                TempCode = "K1"
                SetStatus()

            End If
        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 X10Toggle_Click"
            WriteErrorMessage()
        End Try
    End Sub

    ''' <summary>
    ''' Stores the queryplc result in lngreturn for SetStatus. If the call fails, the error is
    ''' logged and lngreturn keeps its previous value, so SetStatus then acts on a stale result.
    ''' </summary>
    Public Sub GetStatus()
        On Error GoTo ErrHnd

        lngreturn = myActiveHome.SendAction("queryplc", TempCode & " on")
        Exit Sub
ErrHnd:
        ErrorMessage = Err.Description
        WriteErrorMessage()
    End Sub

    ''' <summary>
    ''' Only results of 1 or 0 change the toggle, and either one also makes it visible. Any other
    ''' value leaves the image and visibility as they were.
    ''' </summary>
    Public Sub SetStatus()
        GetStatus()

        If lngreturn = 1 Then
            X10Toggle.Visible = True
            X10Toggle.Image = My.Resources.Heater_On
        End If

        If lngreturn = 0 Then
            X10Toggle.Visible = True
            X10Toggle.Image = My.Resources.Heater_Off
        End If

    End Sub

#End Region

#Region "New Anomaly Found"

    ''' <summary>
    ''' Runs only while StopExposure is not 2. Everything after the Try is skipped if any step
    ''' throws, including updating GlobalDirectoryName.
    ''' </summary>
    Public Sub NewAnomaly_Found()
        Try
            If StopExposure = 2 Then Exit Sub

            ' DrawOnImage draws into newbmap itself, so all three picture boxes below show the
            ' marked image.
            DrawOnImage(newbmap) 'draw the circles on the new.bmp image 

            MainObjectLabel.Text = "Obj:"
            ' The same pixel coordinates are divided by different factors for the two labels, so
            ' the main and detection tabs can show different x/y numbers for one detection.
            MainDetectionLocLabel.Text = "x=" & Round(pixel_x / 4.06) & "   y=" & Round(pixel_y / 4.08)
            DetectionLocationLabel.Text = "x=" & Round(pixel_x / 3.35) & "  y=" & Round(pixel_y / 3.38)
            PictureBox2.Image = newbmap
            MainPreviewWindow.Image = newbmap
            Form3.Full_screen_Picture_Box.Image = newbmap

            Dim PathDirectory As String
            PathDirectory = Path.GetDirectoryName(PathString)
            ' The counter is raised before the copy, so the first anomaly this session is numbered
            ' 1. A failed copy still uses up a number.
            AnomalyFileNumber += 1

            If System.IO.Directory.Exists(PathDirectory & "\anomalies") = False Then
                'create the anomalies folder if it doesn't exist
                System.IO.Directory.CreateDirectory(PathDirectory & "\anomalies")
            End If
            'copy Jpg files to anomalies folder (without incrementing, the one fixed-name file)
            File.Copy(PathDirectory & "\" & FilenameOnly & If(IncrementFilesOn, Str(ImageFileCounter), "") & ".jpg", PathDirectory & "\anomalies\anomaly" & Str(AnomalyFileNumber) & ".jpg", True)
            ' Set only after a successful copy. DeleteUnusedFiles later overwrites it from Fname.
            GlobalDirectoryName = PathDirectory
        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 New_AnomalyFound"
            WriteErrorMessage()
        End Try
    End Sub

#End Region

#Region "Make Anomaly Movie"

    ''' <summary>
    ''' Runs synchronously, so the "Processing..." text stays until MainProcess returns, and only
    ''' then are both status labels reset to Idle.
    ''' </summary>
    Public Sub MakeAnomalyMovie()
        DetectionStatusLabel.Font = New Font(FontFamily.GenericSansSerif, 8)
        DetectionStatusLabel.Text = "Processing..."
        MovieName = "anomaly"
        MainProcess()
        DetectionStatusLabel.Font = Control.DefaultFont
        DetectionStatusLabel.Text = "Idle"
        CameraStatusLabel.ForeColor = Color.Blue
        CameraStatusLabel.Font = Control.DefaultFont
        CameraStatusLabel.Text = "Idle"
    End Sub

#End Region

#Region "Draw On Image (Circles)"

    ''' <summary>
    ''' Draws three rings, each of three concentric ellipses one pixel apart (radii 75/74/73,
    ''' 60/59/58, 45/44/43), centred on pixel_x, pixel_y. For example, pixel_x = 500 gives an outer
    ''' bounding box from x = 425 to x = 575. The image passed in is modified in place.
    ''' </summary>
    Public Sub DrawOnImage(pict As Image)
        'draws the red circles on the detected object in the jpg image 
        Try
            Using g As Graphics = Graphics.FromImage(pict)
                g.DrawEllipse(Pens.Red, pixel_x - 75, pixel_y - 75, 150, 150)
                g.DrawEllipse(Pens.Red, pixel_x - 74, pixel_y - 74, 148, 148)
                g.DrawEllipse(Pens.Red, pixel_x - 73, pixel_y - 73, 146, 146)
                g.DrawEllipse(Pens.Red, pixel_x - 60, pixel_y - 60, 120, 120)
                g.DrawEllipse(Pens.Red, pixel_x - 59, pixel_y - 59, 118, 118)
                g.DrawEllipse(Pens.Red, pixel_x - 58, pixel_y - 58, 116, 116)
                g.DrawEllipse(Pens.Red, pixel_x - 45, pixel_y - 45, 90, 90)
                g.DrawEllipse(Pens.Red, pixel_x - 44, pixel_y - 44, 88, 88)
                g.DrawEllipse(Pens.Red, pixel_x - 43, pixel_y - 43, 86, 86)
            End Using
        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 DrawOnImage"
            WriteErrorMessage()
        End Try

    End Sub

#End Region

#Region "Color Intensity"

    ''' <summary>
    ''' Samples the single screen pixel under the cursor, not the image's own pixel, so the result
    ''' depends on display scaling and on anything drawn over the picture box. It returns the
    ''' rounded mean of R, G and B; for example 200, 100 and 60 give 360 / 3 = 120.
    ''' </summary>
    Public Function ColorIntensity() As String
        Dim area As New Rectangle(0, 0, 1, 1)
        Dim bmp As New Bitmap(area.Width, area.Height, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim Intensity As Decimal

        ' From here on, any error is skipped and execution continues with the next statement, so a
        ' failed screen copy still reads and averages the bitmap's pixel.
        On Error Resume Next
        Using (g)
            g.CopyFromScreen(Cursor.Position, Point.Empty, area.Size)
        End Using

        Dim col As Color = bmp.GetPixel(0, 0)
        bmp.Dispose()
        Intensity = Round((Round(col.R) + Round(col.G) + Round(col.B)) / 3)
        ColorIntensity = Intensity

    End Function

#End Region

#Region "Main PreviewWindow - Mouse Move Event"

    ''' <summary>
    ''' The label handling runs first so the labels are visible, and then the pixel is sampled. Any
    ''' exception is swallowed without being logged.
    ''' </summary>
    Private Sub MainPreviewWindow_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MainPreviewWindow.MouseMove
        'used to show magnitude number by looking up the pixel value and calculating the magnitude
        Try
            xLocation.Visible = True
            yLocation.Visible = True
            MagLabel.Visible = True
            pixValLbl.Visible = True
            ' Lets pending window messages run before the cursor position is read.
            Application.DoEvents()
            PictureLocation = MainPreviewWindow.PointToClient(Cursor.Position)
            xLocation.Text = "Cur: x=" & PictureLocation.X
            yLocation.Text = "y=" & PictureLocation.Y
            pixValLbl.Text = "pix=" & ColorIntensity()
            ' ColorIntensity is called a second time here, so the screen is sampled again. Log is
            ' the natural logarithm. For intensity 100 this gives 255/100/ln 2.4 ≈ 2.9. For 255 it
            ' gives 1.1, which is at or below 1.3, so 2.3 is subtracted to give -1.2. Results
            ' above 15 are clamped to 15.
            Magnitude = Round((1 / CDbl(ColorIntensity)) * 255 / Log(2.4), 1)
            If Magnitude <= 1.3 Then Magnitude = Magnitude - 2.3
            If Magnitude > 15 Then Magnitude = 15
            MagLabel.Text = "Mag=" & Magnitude

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the four readout labels that MouseMove makes visible.
    ''' </summary>
    Private Sub MainPreviewWindow_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainPreviewWindow.MouseLeave
        xLocation.Visible = False
        yLocation.Visible = False
        MagLabel.Visible = False
        pixValLbl.Visible = False
    End Sub

#End Region

#Region "Tooltips"

#Region "Autosave Preview Window ImagePath ToolTip"

    ''' <summary>
    ''' Resets the tooltip to the box's current text on every hover, so it tracks edits. It appears
    ''' after a 50 ms delay.
    ''' </summary>
    Private Sub ImagePathTextbox_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagePathTextbox.MouseHover
        ToolTip1.InitialDelay = 50
        ToolTip1.SetToolTip(ImagePathTextbox, ImagePathTextbox.Text)
    End Sub

#End Region

#Region "Connection Tab ToolTips"

    ''' <summary>
    ''' Same pattern as the image path tooltip: the current server path text shown after 50 ms.
    ''' </summary>
    Private Sub ServerPathTextBox_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerPathTextBox.MouseHover
        ToolTip1.InitialDelay = 50
        ToolTip1.SetToolTip(ServerPathTextBox, ServerPathTextBox.Text)
    End Sub

    ''' <summary>
    ''' Same pattern again, for the placeholder image box.
    ''' </summary>
    Private Sub Placeholdertextbox_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Placeholdertextbox.MouseHover
        ToolTip1.InitialDelay = 50
        ToolTip1.SetToolTip(Placeholdertextbox, Placeholdertextbox.Text)
    End Sub

#End Region

#End Region

#Region "Detected Anomaly Window - Mouse Move Event"

    ''' <summary>
    ''' Uses the same magnitude formula and clamps as the main preview. Unlike that handler, this
    ''' one logs its exceptions.
    ''' </summary>
    Private Sub PictureBox2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseMove
        'used to show magnitude number in the detection tab when mouse hovers over the detection 
        Try
            xDetectionLabel.Visible = True
            MagDetectionLabel.Visible = True
            Application.DoEvents()
            PictureLocation = PictureBox2.PointToClient(Cursor.Position)
            xDetectionLabel.Text = "x=" & PictureLocation.X & "   y=" & PictureLocation.Y
            Magnitude = Round((1 / CDbl(ColorIntensity)) * 255 / Log(2.4), 1)
            If Magnitude <= 1.3 Then Magnitude = Magnitude - 2.3
            If Magnitude > 15 Then Magnitude = 15
            MagDetectionLabel.Text = "Mag=" & Magnitude
        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 PictureBox2_MouseMove"
            WriteErrorMessage()
        End Try
    End Sub

    ''' <summary>
    ''' Hides the readouts that PictureBox2_MouseMove shows.
    ''' </summary>
    Private Sub PictureBox2_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBox2.MouseLeave
        xDetectionLabel.Visible = False
        MagDetectionLabel.Visible = False
    End Sub

#End Region

#Region "Form1 On Close"

    ''' <summary>
    ''' The order matters. Settings are saved first. The wait label is shown, tab 0 is selected and
    ''' DoEvents lets them paint before the sleep. The darkness timer is stopped before the camera
    ''' is closed, and temp folders are deleted last. An exception at any step skips all later
    ''' steps.
    ''' </summary>
    Public Sub Form1_On_Close(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Save_MySettings()
            ms.Dispose()
            DarkProcessLabel.Visible = True
            DarkProcessLabel.Text = vbCr & vbCr & "               Please wait while the camera shuts down..."
            OptionTab.SelectedIndex = 0
            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            DarknessCheckTimer.Enabled = False
            ' The camera is closed only if CameraConnected is true, using the handle at camindex.
            If CameraConnected = True Then sxClose(camHandles(camindex)) 'disconnect the camera before shutting down 
            DeleteUnusedFiles() 'delete the temp folders when the program exits 

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 Form1_On_Close"
            WriteErrorMessage()
        End Try
    End Sub

#End Region

#Region "Save My.Settings"

    ''' <summary>
    ''' Copies the current field values and the username box into My.Settings and persists them. The
    ''' password is stored as it is held in Password.
    ''' </summary>
    Public Sub Save_MySettings()
        My.Settings.fname_ = Fname
        My.Settings.targetpath_ = TargetPath
        My.Settings.Password_ = Password
        My.Settings.PlaceholderImage_ = PlaceholderImage
        My.Settings.Hostname_ = HostName
        My.Settings.Username_ = UsernameTextBox.Text
        My.Settings.Save()
    End Sub

#End Region

#Region "Delete Unused Temp Files"

    ''' <summary>
    ''' Derives the working folder from the parent of Fname &amp; ".jpg". The anomaly .jpg files are
    ''' cleared only when anomalies\TempFolder existed and was deleted; otherwise they are kept.
    ''' Only top-level .jpg files are removed, not subfolders.
    ''' </summary>
    Public Sub DeleteUnusedFiles()
        Try
            GlobalDirectoryName = My.Computer.FileSystem.GetParentPath(Fname & ".jpg")

            If My.Computer.FileSystem.DirectoryExists(GlobalDirectoryName & "\anomalies\TempFolder") Then
                My.Computer.FileSystem.DeleteDirectory(GlobalDirectoryName & "\anomalies\TempFolder", FileIO.DeleteDirectoryOption.DeleteAllContents)

                'If the Anomalies folder exists then clean up any old jpg files in the folder
                If My.Computer.FileSystem.DirectoryExists(GlobalDirectoryName & "\anomalies") Then

                    For Each foundFile As String In My.Computer.FileSystem.GetFiles(
                        GlobalDirectoryName & "\anomalies", FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")

                        My.Computer.FileSystem.DeleteFile(foundFile)

                    Next

                End If

            End If

            ' This check is independent of the anomalies branch, so the top-level TempFolder is
            ' removed whenever it exists.
            If My.Computer.FileSystem.DirectoryExists(GlobalDirectoryName & "\TempFolder") Then
                My.Computer.FileSystem.DeleteDirectory(GlobalDirectoryName & "\TempFolder", FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 DeleteUnusedFiles"
            WriteErrorMessage()
        End Try

    End Sub

#End Region

#Region "Anomaly Sensitivity Trackbar Scroll Event"

    ''' <summary>
    ''' Shows the distance of the trackbar value from 300. For example, 100 gives 200, and 60 gives
    ''' 240, which is shown as "All". Errors are ignored.
    ''' </summary>
    Private Sub SensitivityTrackbar_Scroll(sender As System.Object, e As System.EventArgs) Handles SensitivityTrackbar.Scroll
        Try
            AnomalySensitivityValueLabel.Text = Math.Abs(SensitivityTrackbar.Value - 300)
            If AnomalySensitivityValueLabel.Text = "240" Then AnomalySensitivityValueLabel.Text = "All"
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Auto Exposure Checkbox Click Event"

    ''' <summary>
    ''' Checking the box forces the exposure to 1 and locks the control. Unchecking only unlocks it
    ''' and leaves the value at 1.
    ''' </summary>
    Private Sub AutoExposureCheckbox_Click(sender As System.Object, e As System.EventArgs) Handles AutoExposureCheckbox.Click

        If AutoExposureCheckbox.Checked = True Then
            ExposureNumericUpDown.Value = 1
            ExposureNumericUpDown.Enabled = False
        Else
            ExposureNumericUpDown.Enabled = True
        End If

    End Sub

#End Region

#Region "Text On Image"

    ''' <summary>
    ''' Writes the exposure, ADU average, stretch, frame number, date and time into the image at
    ''' fixed pixel positions. Text placed beyond the image edges is clipped.
    ''' </summary>
    Public Sub TextOnImage(ByVal pict As Image)
        Try
            FrameNumberString = ImageFileCounter.ToString
            ' Pads by digit count so frame numbers line up. Counter 7 (one digit, case 0) gets
            ' seven leading spaces, and 12345 (case 4) gets none. A counter of six or more digits
            ' matches no case, so FramePadding keeps whatever value it held before.
            Select Case FrameNumberString.Length - 1
                Case 0
                    FramePadding = "       Frame: "
                Case 1
                    FramePadding = "     Frame: "
                Case 2
                    FramePadding = "   Frame: "
                Case 3
                    FramePadding = " Frame: "
                Case 4
                    FramePadding = "Frame: "
            End Select

            'This is where we write the exposure and stretch data on image 
            Dim textFont As New Font("Arial", 18)
            Dim textBrush As New SolidBrush(Color.LightGray)
            Dim textPoint As New Point(6, 954)
            Dim brightness As New PointF(1234, 1008)
            Dim DatePoint As New Point(1259, 954)
            Dim TimePoint As New Point(1243, 981)

            Using g As Graphics = Graphics.FromImage(pict)
                ' The stretch text is "1." followed by the trackbar label, so a label of 5 reads
                ' "Stretch = 1.5". An empty label gives Val = 0.
                g.DrawString("Exp.= " & Start_Exposure_Value & " sec." & vbNewLine & "Avg.Adu = " & ADU_Average & vbNewLine & "Stretch = 1." & Val(Tracklbl.Text), textFont, textBrush, textPoint)
                g.DrawString(FramePadding & FrameNumberString, textFont, textBrush, brightness)
                g.DrawString(Image_Start_Date, textFont, textBrush, DatePoint)
                g.DrawString(Image_Start_Time, textFont, textBrush, TimePoint)

            End Using
            textFont.Dispose()
            textBrush.Dispose()

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 TextOnImage"
            WriteErrorMessage()
        End Try

    End Sub

#End Region

#Region "Write Error Message to Errorlog.txt File"

    ''' <summary>
    ''' Appends ErrorMessage with a time and date to the log under My Documents, then trims the
    ''' file. Any failure here is swallowed so that logging never raises.
    ''' </summary>
    Public Sub WriteErrorMessage()

        Try

            Dim logPath As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\gallavex\skyeye_data\errorlog.txt"

            My.Computer.FileSystem.WriteAllText(logPath, ErrorMessage + " @ " & TimeOfDay & " on " & DateString & vbNewLine, True)

            ' Delete all but the last 200 lines 
            Dim lines As Integer = File.ReadAllLines(logPath).Count
            ' Each call removes only the single oldest line once the count passes 200. A
            ' multi-line message such as ex.ToString adds several lines, so the file can stay
            ' above 200 lines.
            If lines > 200 Then
                Dim LineList = File.ReadAllLines(logPath).ToList 'Convert the File content to List 
                LineList.RemoveRange(0, 1) 'Remove the line(s) from the list. 
                File.WriteAllLines(logPath, LineList.ToArray) 'File content is replaced with contents of the list.
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Autoexposure Trackbar Event"

    ''' <summary>
    ''' Shows ten times the trackbar value; for example, 7 shows 70.
    ''' </summary>
    Private Sub AutoExposureTrackBar_Scroll(sender As System.Object, e As System.EventArgs) Handles AutoExposureTrackBar.Scroll
        AutoExposureTrackbarLbl.Text = AutoExposureTrackBar.Value * 10
    End Sub

#End Region

#Region "Date Stamp Checkbox - Checked Changed Event"

    ''' <summary>
    ''' Handles Click rather than CheckedChanged, so setting Checked in code does not update
    ''' DateStampOn.
    ''' </summary>
    Private Sub DateStampCheckbox_Click(sender As Object, e As EventArgs) Handles DateStampCheckbox.Click
        If sender.checked = True Then
            DateStampOn = True
        Else
            DateStampOn = False
        End If
    End Sub

#End Region

#Region "Detect Anomaly Checkbox - Checked Changed Event"

    ''' <summary>
    ''' Mirrors the checkbox into DetectAnomalyOn on every change, including changes made in code.
    ''' </summary>
    Private Sub DetectAnomalyCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DetectAnomalyCheckBox.CheckedChanged
        If sender.checked = True Then
            DetectAnomalyOn = True
        Else
            DetectAnomalyOn = False
        End If
    End Sub

#End Region

#Region "Increment Files Checkbox - Checked Changed Event"

    ''' <summary>
    ''' IncrementFilesOn controls whether NewAnomaly_Found adds the counter to the source file name.
    ''' </summary>
    Private Sub IncrementFilesCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles IncrementFilesCheckbox.CheckedChanged
        If sender.checked = True Then
            IncrementFilesOn = True
        Else
            IncrementFilesOn = False
        End If
    End Sub

#End Region

#Region "Detection Movie Checkbox - Checked Changed Event"

    ''' <summary>
    ''' Mirrors the checkbox into AnomalyMovieOn.
    ''' </summary>
    Private Sub DetectionMovieCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles DetectionMovieCheckbox.CheckedChanged
        If sender.checked = True Then
            AnomalyMovieOn = True
        Else
            AnomalyMovieOn = False
        End If
    End Sub

#End Region

#Region "Check For Updates"

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        InstallUpdateSyncWithInfo()
    End Sub

    ''' <summary>
    ''' Works only for a ClickOnce network-deployed copy; otherwise it does nothing and shows no
    ''' message. Failures in the check itself show a message and stop.
    ''' </summary>
    Private Sub InstallUpdateSyncWithInfo()

        Dim info As UpdateCheckInfo = Nothing

        Try

            If (ApplicationDeployment.IsNetworkDeployed) Then

                Dim ad As ApplicationDeployment = ApplicationDeployment.CurrentDeployment
                Try
                    info = ad.CheckForDetailedUpdate()

                Catch dde As DeploymentDownloadException
                    MessageBox.Show("The new version of the application cannot be downloaded at this time. " & vbLf & vbLf & "Please check your network connection, or try again later. " & "Error: " & dde.Message)
                    Exit Sub
                Catch ioe As InvalidOperationException
                    ' This is thrown if the calling code is not in the 
                    ' context of an alternate application domain. 
                    MessageBox.Show("This application cannot be updated. It is likely not a ClickOnce application. " & "Error: " & ioe.Message)
                    Exit Sub
                End Try

                If info.UpdateAvailable Then

                    Dim doUpdate As Boolean = True

                    ' An optional update asks OK/Cancel first. A required update only informs the
                    ' user and then proceeds.
                    If Not info.IsUpdateRequired Then

                        Dim dr As DialogResult = MessageBox.Show("An update is available. Would you like to update the application now?", "SkyEye", MessageBoxButtons.OKCancel)
                        If Not (DialogResult.OK = dr) Then

                            doUpdate = False
                        End If

                    Else

                        ' Display a message that the app MUST restart. The 
                        ' application will restart when the user clicks OK. 
                        MessageBox.Show("This application has detected a mandatory update from your current " & "version to version " & info.MinimumRequiredVersion.ToString() & ". The application will now install the update and restart.", "Update Available", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If

                    ' After a successful update the app restarts. A download failure stores the
                    ' message and shows Form5 without writing to the log.
                    If doUpdate Then
                        Try
                            ad.Update()
                            MessageBox.Show("The application has been upgraded, and will now restart.")
                            Application.Restart()

                        Catch dde As DeploymentDownloadException
                            ErrorMessage = dde.Message
                            Form5.Visible = True
                            Exit Sub
                        End Try

                    End If

                End If

                ' Reached also after a declined update only if none was available, so declining
                ' shows nothing.
                If Not info.UpdateAvailable Then
                    ' Display a message to the user. 
                    MessageBox.Show("Installed version is up to date.", "SkyAlert")

                End If

            End If
        Catch ex As Exception
            ' Any other failure is both logged and shown through Form5.
            ErrorMessage = ex.Message
            WriteErrorMessage()
            Form5.Visible = True
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' The label holds the raw trackbar value, which TextOnImage reads back as the stretch digit.
    ''' </summary>
    Private Sub TrackbarStretch_Scroll(sender As Object, e As EventArgs) Handles TrackbarStretch.Scroll
        Tracklbl.Text = TrackbarStretch.Value
    End Sub

#Region "Exposure Threshold Controls"

    ''' <summary>
    ''' Bolds the field at 80 or 40, the two values that ckbkxExposureMethod_CheckedChanged sets.
    ''' </summary>
    Private Sub NumUpDnExpThreshold_ValueChanged(sender As Object, e As EventArgs) Handles NumUpDnExpThreshold.ValueChanged
        If NumUpDnExpThreshold.Value = 80 Or NumUpDnExpThreshold.Value = 40 Then
            NumUpDnExpThreshold.Font = New Font(NumUpDnExpThreshold.Font, FontStyle.Bold)
        Else
            NumUpDnExpThreshold.Font = New Font(NumUpDnExpThreshold.Font, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Bolds the field only when it equals 230. Each change creates a new Font object.
    ''' </summary>
    Private Sub NumUpDnSentinel_ValueChanged(sender As Object, e As EventArgs) Handles NumUpDnSentinel.ValueChanged
        If NumUpDnSentinel.Value = 230 Then
            NumUpDnSentinel.Font = New Font(NumUpDnSentinel.Font, FontStyle.Bold)
        Else
            NumUpDnSentinel.Font = New Font(NumUpDnSentinel.Font, FontStyle.Regular)
        End If
    End Sub

    ''' <summary>
    ''' Sets the threshold from the checkbox only when the saved exp_Thrshld is 0: 80 when checked,
    ''' 40 when unchecked. A non-zero saved value leaves the field unchanged.
    ''' </summary>
    Private Sub ckbkxExposureMethod_CheckedChanged(sender As Object, e As EventArgs) Handles ckbkxExposureMethod.CheckedChanged
        If ckbkxExposureMethod.Checked And My.Settings.exp_Thrshld = 0 Then NumUpDnExpThreshold.Value = 80
        If Not ckbkxExposureMethod.Checked And My.Settings.exp_Thrshld = 0 Then NumUpDnExpThreshold.Value = 40
    End Sub

#End Region

End Class

#End Region
