' Connects to an FTP host, uploads still images and rendered movies to it, and builds those movies
' from saved JPEG frames. Test_WebHost sets HostConnected. Upload picks the local file and remote
' path from shared flags, and StartWorker hands both to BackgroundWorker2, which retries failed
' transfers before TimerProgressBar resets the bars and labels. Movies are made by MainProcess,
' StartFileCopy and StartMencoder in that order: frames are copied into TempFolder, a list file
' and a batch file drive the encoder, and the result lands in Savedpath. These steps share data
' only through form fields such as ftpPath, UploadFile, Savedpath, MovieName and FormatType.
Imports System
Imports System.Threading
Imports System.ComponentModel
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

Imports System.Diagnostics
Imports System.Drawing
Imports System.Convert
Imports System.Drawing.Drawing2D

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses an NLST listing of the host root with the stored credentials as the connection test.
    ''' Any exception from the request or the read sets HostConnected to False and passes to
    ''' WebHostError. A successful listing fills Form2's list.
    ''' </summary>
    Sub Test_WebHost()

        Dim ftpRequest As FtpWebRequest = FtpWebRequest.Create("ftp://" & HostName)
        ftpRequest.Credentials = New NetworkCredential(Username, Password)
        ftpRequest.Method = "NLST"
        Dim Reader As StreamReader
        Dim line As String
        Try

            Reader = New StreamReader(ftpRequest.GetResponse().GetResponseStream())
            Form2.ListView1.Items.Clear()
            line = Reader.ReadLine()
            Do While Not line Is Nothing
                ' Names are classed only by whether they contain a dot. A name with no dot is
                ' shown with a folder prefix, and every other name is listed as a file.
                If Not line.Contains(".") Then
                    Form2.ListView1.Items.Add("<Folder>   " & line)
                Else
                    Form2.ListView1.Items.Add(line)
                End If
                line = Reader.ReadLine()
            Loop
            Reader.Close()
            Reader = Nothing
            ftpRequest = Nothing
            WebserverResponseLabel.ForeColor = Color.Blue
            WebServerStatusLabel.ForeColor = Color.Blue
            WebserverResponseLabel.Text = "Connected"
            WebServerStatusLabel.Text = "Connected"

            ' Upload and OpenFtpDialog both return early while this is False.
            HostConnected = True


        Catch ex As Exception
            HostConnected = False
            WebHostError()
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Puts the labels and the test button back into their not-connected state after a failed
    ''' Test_WebHost.
    ''' </summary>
    Sub WebHostError()

        ' This runs only while WebHostToggle is 1, and then sets it to 2. A second failure in a row leaves the
        ' labels and button alone unless WebHostToggle is set back to 1.
        If HostConnected = False And WebHostToggle = 1 Then
            WebserverResponseLabel.ForeColor = Color.Blue
            WebServerStatusLabel.ForeColor = Color.Blue
            WebserverResponseLabel.Text = "Check settings"
            WebServerStatusLabel.Text = "Not Connected"
            WebHostToggle = 2
            WebHostTestbtn.Text = "Connect"
        End If


    End Sub


    ''' <summary>
    ''' Picks what to send by testing four cases, and at most one of them holds. The first two need
    ''' Movieready False and differ by DarkEnough. The last two need Movieready True and differ by
    ''' StandardMovieReady. So each call starts the worker no more than once. Exceptions, such as a
    ''' TargetPath with no dot in the last case, are logged and not rethrown.
    ''' </summary>
    Sub Upload()
        Try
            If HostConnected = False Then Exit Sub
            ' StopExposure 2 is the stopped state, the same value set below when no remote path
            ' has been chosen.
            If StopExposure = 2 Then Exit Sub
            ' TargetPath mirrors ServerPathTextBox through its TextChanged handler, so this
            ' rejects both an empty box and the box's prompt text.
            If TargetPath = "Choose path to host" Or TargetPath = "" Then
                MessageBox.Show("Select or create a filename in the 'Path to Host' form.", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StopExposure = 2
                Startbtn.Text = "Start"
                Exit Sub
            End If
            ' Clearing PlaceHolderReady means the placeholder goes up once each time another part
            ' of the form sets the flag again, not on every call.
            If Not DarkEnough And PlaceHolderReady And File.Exists(PlaceholderImage) And Movieready = False Then
                ftpPath = TargetPath
                UploadFile = PlaceholderImage
                PlaceHolderReady = False
                StartWorker()
            End If
            If Movieready = False And DarkEnough Then
                ftpPath = TargetPath
                ' Fname holds the image path without its extension, which Open_sfd_dialog strips,
                ' so ".jpg" is added back. The image goes to TargetPath unchanged.
                UploadFile = Fname & ".jpg"
                StartWorker()
            End If
            If Movieready And DetectionRunning And File.Exists(MovieName & "." & FormatType) And Not StandardMovieReady Then
                MovieTargetPath = tempFtpPath & "/anomaly." & FormatType
                MovieName = "anomaly"
                ftpPath = MovieTargetPath
                ' UploadFile is a relative name, so DoWork reads it from
                ' Environment.CurrentDirectory. StartMencoder sets that to Savedpath before
                ' UploadAnomalyMovie runs.
                UploadFile = MovieName & "." & FormatType
                StartWorker()
            End If
            If Movieready And File.Exists(oldselectedmoviefilename & "." & FormatType) And StandardMovieReady Then
                CountdownReady = False
                MovieTargetPath = TargetPath.Remove(TargetPath.LastIndexOf(".")) & "." & FormatType
                MovieName = oldselectedmoviefilename
                ftpPath = MovieTargetPath
                UploadFile = MovieName & "." & FormatType
                ' Clearing StandardMovieReady stops the same movie from being sent again on the
                ' next Upload call.
                StandardMovieReady = False
                StartWorker()
            End If
        Catch ex As Exception
            ErrorMessage = ex.Message
            WriteErrorMessage()
        End Try
    End Sub

    ''' <summary>
    ''' RunWorkerAsync throws while the worker is still busy, so this pumps the message loop until
    ''' any earlier upload finishes. While it waits, other UI events and timer ticks keep being
    ''' handled.
    ''' </summary>
    Sub StartWorker()
        WebServerStatusLabel.ForeColor = Color.Green
        WebserverResponseLabel.ForeColor = Color.Green
        WebServerStatusLabel.Text = "Uploading"
        WebserverResponseLabel.Text = "Uploading"
        Do While BackgroundWorker2.IsBusy
            Application.DoEvents()
        Loop
        BackgroundWorker2.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a pool thread and reads ftpPath, UploadFile, Username and Password as it goes, so
    ''' these must be set before StartWorker. It reads the whole file into memory and writes it to
    ''' the STOR request stream in one call. The 0, 40 and 100 reports are fixed steps, not bytes
    ''' sent. Only failures write UploadSuccess, and TimerProgressBar_Tick sets it back to True
    ''' after each run.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Try
            ' ReportProgress throws InvalidOperationException unless WorkerReportsProgress is
            ' True.
            BackgroundWorker2.WorkerReportsProgress = True
            BackgroundWorker2.ReportProgress(0)

            ' Create FTP Request.
            Dim ftpRequest As FtpWebRequest = FtpWebRequest.Create(ftpPath)

            ftpRequest.Credentials = New NetworkCredential(Username, Password)

            ftpRequest.Method = "STOR"
            ' With KeepAlive False, the control connection is closed after this request instead of
            ' being pooled for reuse.
            ftpRequest.KeepAlive = False
            ' Copy the contents of the file to the request stream.
            Dim fileContents() As Byte = File.ReadAllBytes(UploadFile)

            Dim fileStream As Stream
            BackgroundWorker2.ReportProgress(40)
            fileStream = ftpRequest.GetRequestStream()
            fileStream.Write(fileContents, 0, fileContents.Length)
            fileStream.Close()
            fileStream.Dispose()
            BackgroundWorker2.ReportProgress(100)
            ErrorMessage = ""
        Catch ex1 As WebException
            UploadSuccess = False
        Catch ex As Exception
            UploadSuccess = False


        End Try
    End Sub

    Private Sub BackgroundWorker2_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker2.ProgressChanged
        ' Runs on the UI thread, and both bars always show the same percentage.
        UpdateProgressBar.Value = e.ProgressPercentage
        MovieProgressBar.Value = UpdateProgressBar.Value
    End Sub

    ''' <summary>
    ''' Always starts the 800 ms reset timer. Each failure raises retrycounter. Counts 1 to 4 retry
    ''' after a short pause, and a count of 5 logs once. Further failures are neither retried nor
    ''' logged until TimerProgressBar_Tick sees a success and sets the counter back to 0.
    ''' </summary>
    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        TimerProgressBar.Interval = 800
        TimerProgressBar.Enabled = True
        If UploadSuccess = False Then


            retrycounter = retrycounter + 1
            If retrycounter <= 4 Then
                ' The sleep runs on the UI thread, so the form is briefly unresponsive before the
                ' retry.
                System.Threading.Thread.Sleep(250)
                StartWorker()
            End If
            If retrycounter = 5 Then
                ErrorMessage = " No connection to host"
                WriteErrorMessage()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs once per completed upload because it disables itself. It clears Movieready and sets
    ''' HostConnected whatever the outcome, and it only shows the Network Error labels when the run
    ''' it follows has failed.
    ''' </summary>
    Private Sub TimerProgressBar_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerProgressBar.Tick
        TimerProgressBar.Enabled = False
        MovieProgressBar.Value = 0
        UpdateProgressBar.Value = 0
        Movieready = False
        HostConnected = True

        If UploadSuccess = False Then

            WebServerStatusLabel.ForeColor = Color.Red
            WebserverResponseLabel.ForeColor = Color.Red
            WebServerStatusLabel.Text = "Network Error"
            WebserverResponseLabel.Text = "Network Error"
        Else
            UploadSuccess = True
            WebServerStatusLabel.ForeColor = Color.Blue
            WebserverResponseLabel.ForeColor = Color.Blue
            WebServerStatusLabel.Text = "Connected"
            WebserverResponseLabel.Text = "Connected"
            retrycounter = 0
        End If
        ' Resets the shared flag so that the next upload starts from success. DoWork only ever
        ' writes False.
        UploadSuccess = True
    End Sub


    ''' <summary>
    ''' These three handlers copy the boxes into the fields used by the next FTP request. They do
    ''' not touch HostConnected, so edits take effect without a new connection test.
    ''' </summary>
    Sub HostnameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HostnameTextBox.TextChanged

        HostName = HostnameTextBox.Text
    End Sub

    Sub UsernameTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsernameTextBox.TextChanged
        Username = UsernameTextBox.Text
    End Sub

    Sub PasswordTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordTextBox.TextChanged
        Password = PasswordTextBox.Text
    End Sub

    Sub ImagePathButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagePathButton.Click
        Open_sfd_dialog()
    End Sub


    ''' <summary>
    ''' Takes the user's chosen image path and stores it in Fname as the folder plus a base name,
    ''' with the extension removed and every digit stripped. It then shows that name with ".jpg" in
    ''' ImagePathTextbox. Cancel leaves Fname unchanged.
    ''' </summary>
    Sub Open_sfd_dialog()
        Dim fileNameHasDigit As Integer
        Dim nameWithoutDigits As String
        ' An empty saved setting falls back to a data folder under the user's Documents.
        If My.Settings.fname_ = "" Then
            sfdImage.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\gallavex\skyeye_data"
        Else
            sfdImage.InitialDirectory = My.Settings.fname_
        End If
        ' With OverwritePrompt off, picking an existing image raises no confirmation.
        sfdImage.OverwritePrompt = False
        sfdImage.FileName = "skyeye"
        sfdImage.Filter = "jpg files (*.jpg)|*.jpg|All files (*.*)|*.*"
        sfdImage.FilterIndex = 1
        sfdImage.RestoreDirectory = True
        sfdImage.Title = "Enter or choose a non-numeric filename "
        If sfdImage.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else

            Fname = sfdImage.FileName
            If Fname = "" Then
                MessageBox.Show("  Please enter a filename. ", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Error)
                DarknessCheckTimer.Stop()
                Exit Sub
            End If
            Dim DirectoryName As String = Path.GetDirectoryName(Fname)
            FilenameOnly = Path.GetFileName(Fname)
            Dim character As String
            nameWithoutDigits = ""
            ' Each character is tested on its own, so for example "cam01.jpg" builds "cam.jpg" and
            ' sets the flag.
            For i As Integer = 0 To FilenameOnly.Length - 1
                character = FilenameOnly.Substring(i, 1)
                If IsNumeric(character) Then
                    character = ""
                    fileNameHasDigit = 1
                End If
                nameWithoutDigits = nameWithoutDigits & character
            Next
            ' Resume Next stays active for the rest of the method unless the no-digit branch
            ' replaces it with GoTo 50.
            On Error Resume Next
            If fileNameHasDigit = 1 Then
                ' Every digit is dropped from the name, so "sky2cam.jpg" gives "skycam.jpg", and a
                ' saved frame "sky 12.jpg" gives "sky.jpg" (TrimEnd drops the space before its
                ' number). Errors here are skipped by Resume Next, which leaves FilenameOnly unchanged.
                FilenameOnly = nameWithoutDigits.Remove(nameWithoutDigits.IndexOf(".")).TrimEnd()
            Else
                ' LastIndexOf gives -1 for a name with no dot, so that name enters here too.
                ' Remove(-1) then throws and jumps to label 50. A name whose only dot is its first
                ' character skips the removal.
                If FilenameOnly.LastIndexOf(".") <> 0 Then
                    On Error GoTo 50
                    FilenameOnly = FilenameOnly.Remove(FilenameOnly.LastIndexOf("."))
                End If
                fileNameHasDigit = 0
            End If

            ' GetDirectoryName returns a drive root with its trailing backslash, so the separator
            ' is not added twice. For example, "C:\sky.jpg" gives "C:\sky" and not "C:\\sky".
            If DirectoryName = "C:\" Then
                Fname = "C:\" & FilenameOnly
                ImagePathTextbox.Text = Fname & ".jpg"
            Else
                Fname = DirectoryName & "\" & FilenameOnly
                ImagePathTextbox.Text = Fname & ".jpg"
            End If
            ImagePathTextbox.ForeColor = Color.Gray

        End If
        ' Keeps the normal path from falling into the error message at label 50.
        Exit Sub
50:     MessageBox.Show("    Please enter a filename.", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Error)
        DarknessCheckTimer.Stop()
    End Sub


    Sub FtpBrowserButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FtpBrowserButton.Click
        OpenFtpDialog()
    End Sub

    ''' <summary>
    ''' Needs all three credentials and a successful connection test. It then enables the remote
    ''' path box and shows Form2 with a fresh directory listing.
    ''' </summary>
    Sub OpenFtpDialog()
        If HostName = "" Or Password = "" Or Username = "" Or HostConnected = False Then
            MessageBox.Show("  Please enter server host credentials and click ""Connect"".", "SkyEye Capture")
            DarknessCheckTimer.Stop()
            Exit Sub
        End If

        ServerPathTextBox.Enabled = True
        ServerPathTextBox.ForeColor = Color.Gray

        Form2.Visible = True

        Form2.Get_Directory_List()

    End Sub

    ''' <summary>
    ''' Values above 2 wrap to 1, so clicks alternate between 1 and 2. A value of 2 hides Form3, and
    ''' 1 shows it at 800 by 600.
    ''' </summary>
    Sub FullScreenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FullScreenButton.Click
        ZoomToggle += 1
        If ZoomToggle > 2 Then
            ZoomToggle = 1
        End If
        If ZoomToggle = 2 Then
            Form3.Visible = False
            FullScreenButton.Text = "Zoom"
        Else
            Form3.Visible = True
            Form3.Width = 800
            Form3.Height = 600
            FullScreenButton.Text = "Normal"
        End If


    End Sub

    Sub ServerPathTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerPathTextBox.TextChanged
        TargetPath = ServerPathTextBox.Text
    End Sub

    ''' <summary>
    ''' Checking the box sets MovieOn, but it only starts the movie timer while StopExposure is 1
    ''' and it is dark enough. Unchecking it clears MovieOn, stops TimerMovieProcess and calls
    ''' MovieStart, which then only resets the status label.
    ''' </summary>
    Sub MovieCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MovieCheckBox.CheckedChanged
        If sender.checked = True Then
            MovieOn = True
        End If
        If StopExposure = 1 And DarkEnough Then
            If MovieOn Then
                MovieStart()
            End If
        End If

        If MovieCheckBox.Checked = False Then
            MovieOn = False
            TimerMovieProcess.Enabled = False
            MovieStart()

        End If


    End Sub

    ''' <summary>
    ''' Splits Fname into a folder and a name. For example, "D:\cam\sky" gives Savedpath "D:\cam"
    ''' and MovieName "sky". Both are also copied into the old fields because anomaly runs overwrite
    ''' Savedpath and MovieName, and StartFileCopy restores them from those copies.
    ''' </summary>
    Sub MovieStart()
        Try
            If MovieOn Then

                Dim inputfilename As String = Fname & ".jpg"

                Savedpath = Path.GetDirectoryName(inputfilename)
                oldSavedPath = Savedpath
                MovieName = Path.GetFileNameWithoutExtension(inputfilename)
                oldselectedmoviefilename = MovieName
                TimerMovieProcess.Interval = 1000
                TimerMovieProcess.Enabled = True
                CountdownReady = True
                Countdown = 0
            End If
            If Not MovieOn Then
                MovieStatusLabel.Font = Control.DefaultFont
                MovieStatusLabel.ForeColor = Color.Blue
                MovieStatusLabel.Text = "Idle"
                TimerMovieProcess.Enabled = False
                Exit Sub
            End If
        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 MovieStart"
            WriteErrorMessage()
        End Try
    End Sub

    Sub MainProcess()

        MovieStatusLabel.ForeColor = Color.ForestGreen
        MovieStatusLabel.Font = New Font(FontFamily.GenericSansSerif, 8)
        MovieStatusLabel.Text = "Copying files..."
        ' The camera status text is saved before it is replaced with the processing text.
        CurrentCameraStatusText = CameraStatusLabel.Text
        CameraStatusLabel.ForeColor = Color.Blue
        CameraStatusLabel.Text = "Processing..."
        ' The copy, encode and upload chain that follows runs synchronously on the UI thread.
        StartFileCopy()
    End Sub

    ''' <summary>
    ''' Normal mode uses the image folder and FrameCountUpDown frames. Detection mode uses the
    ''' anomalies subfolder and its JPEG count minus 4. Either way it rebuilds TempFolder, copies
    ''' the encoder and the frames into it, and writes list.txt. StartMencoder is called even after
    ''' an exception here.
    ''' </summary>
    Sub StartFileCopy()
        'Copy the correct files to a temp folder

        Dim loopcnt As Integer
        Dim loopcnt2 As Decimal
        Try
            If DetectionRunning = False Then
                Savedpath = oldSavedPath
                MovieName = oldselectedmoviefilename
            Else
                MovieName = "anomaly"
                GlobalDirectoryName = My.Computer.FileSystem.GetParentPath(Fname & ".jpg")
                Savedpath = GlobalDirectoryName & "\anomalies"
                Environment.CurrentDirectory = Savedpath
                Dim dir1 As New System.IO.DirectoryInfo(Savedpath)
                Dim files As System.IO.FileInfo() = dir1.GetFiles("*.jpg", System.IO.SearchOption.TopDirectoryOnly)
                ' For example, 12 JPEGs in anomalies give MaxFileNumber 10, and so 8 frames below.
                MaxFileNumber = files.Length - 2
            End If
            Environment.CurrentDirectory = Savedpath
            Dim sbList As StringBuilder = New StringBuilder()
            Try
                ' Removing and recreating TempFolder stops Sub files from an earlier run from
                ' being encoded. A failed delete is logged and the copy goes on.
                If Directory.Exists(Savedpath & "\TempFolder") Then
                    My.Computer.FileSystem.DeleteDirectory(Savedpath & "\TempFolder", FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If
            Catch ex As Exception
                ErrorMessage = ex.ToString & " Form1 StartFileCopy-DeleteDirectory"
                WriteErrorMessage()

            End Try

            If Not Directory.Exists(Savedpath & "\TempFolder") Then
                Directory.CreateDirectory(Savedpath & "\TempFolder")
            End If


            FileCopy(Application.StartupPath & "\mencoder.exe", Savedpath & "\TempFolder\mencoder.exe")
            If DetectionRunning Then
                Filecounter = MaxFileNumber - 2
                FileCount = MaxFileNumber - 2
            Else
                Filecounter = FrameCountUpDown.Value
                FileCount = FrameCountUpDown.Value
            End If

            ' The upper bound is read once, before Filecounter starts changing. Pass k skips the k
            ' newest files, so the newest file is never taken. With 3 frames, the 2nd, 3rd and 4th
            ' newest become Sub2, Sub1 and Sub0, so Sub0 is the oldest and the list plays in time
            ' order. A pass with nothing left copies nothing and keeps FileCount.
            For Filecounter = 1 To Filecounter
                'Sort files by modification date, newest first, and skip the ones already taken
                Dim files = New List(Of FileInfo)()

                files.AddRange(New DirectoryInfo(Savedpath).GetFiles("*.jpg"))
                Dim myFiles = From jpg In files _
                      Order By jpg.LastWriteTime Descending Skip Filecounter
                Dim myList As List(Of FileInfo) = myFiles.ToList()
                If myList.Count > 0 Then  'If Imagedirectorylist has a file then process 
                    FileCount -= 1
                    My.Computer.FileSystem.CopyFile(Savedpath & "\" & myList(0).Name, Savedpath & "\TempFolder\" & myList(0).Name)
                    ' RenameFile throws if the target name already exists, so any earlier Sub file
                    ' with this number is removed first.
                    If My.Computer.FileSystem.FileExists(Savedpath & "\TempFolder\" & "Sub" & FileCount & ".jpg") Then
                        My.Computer.FileSystem.DeleteFile(Savedpath & "\TempFolder\" & "Sub" & FileCount & ".jpg")
                    End If

                    My.Computer.FileSystem.RenameFile(Savedpath & "\TempFolder\" & myList(0).Name, "Sub" & FileCount & ".jpg")
                End If
            Next Filecounter

            'sort files by name and write to a text file
            If DetectionRunning Then
                ' One line per copy: MaxFileNumber - 2 copies, Sub0 to Sub(MaxFileNumber - 3).
                For loopcnt = 0 To MaxFileNumber - 3
                    sbList.AppendLine(Savedpath & "\TempFolder\" & "Sub" & loopcnt & ".jpg")

                Next
            Else
                ' loopcnt2 is Decimal so it can be compared with the NumericUpDown value directly.
                ' The list names Sub0 through Sub(N-1) whether or not each was copied.
                For loopcnt2 = 0 To FrameCountUpDown.Value - 1
                    sbList.AppendLine(Savedpath & "\TempFolder\" & "Sub" & loopcnt2 & ".jpg")
                Next
            End If
            System.IO.File.WriteAllText(Savedpath & "\TempFolder\" & "list.txt", sbList.ToString())
            MovieStatusLabel.Text = "Rendering video..."
            MovieStatusLabel.Refresh()
        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 StartFileCopy"
            WriteErrorMessage()
        End Try
        StartMencoder()
    End Sub

    ''' <summary>
    ''' Maps the format index to an extension and encoder options, and writes mencoder2.bat into
    ''' TempFolder. It runs that batch hidden and waits for it, then either uploads the anomaly
    ''' movie at once or passes control to IntervalMovieUpload. An index outside 0 to 3 keeps the
    ''' previous format values.
    ''' </summary>
    Public Sub StartMencoder()

        Try
            '--------------- Create Bat file ------------------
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

            fps = FrameRateNumericUpDown.Value
            Dim strList As New StringBuilder
            ' Index 0 encodes with x264 into an mp4 container at 640 by 480 and 800 kbit/s. The
            ' others use lavc. For index 1 the pieces join as "-ovc lavc -of lavf -lavcopts
            ' vcodec=wmv2:trell", and for index 3 as "-ovc lavc -lavcopts trell".
            If MovieFormatComboBox.SelectedIndex = 0 Then
                strList.AppendLine("mencoder mf://@list.txt -mf fps=" & fps & " -o """ & MovieName & "." & FormatType & """ -vf scale=640:480,harddup -of lavf -lavfopts format=mp4 -ovc x264 -sws 9 -x264encopts nocabac:level_idc=30:bframes=0:bitrate=800:threads=auto:turbo=1:global_header:threads=auto:subq=2:frameref=2:partitions=all:trellis=1:chroma_me:me=umh")
            Else
                strList.AppendLine("mencoder mf://@list.txt -mf w=640:h=480:fps=" & fps & ":type=jpg -ovc lavc" & LibraryType & "-lavcopts" & CodecType & "trell -oac copy -o """ & MovieName & "." & FormatType & """")

            End If

            ' Copies the finished movie up into Savedpath, and /Y overwrites an earlier movie of
            ' the same name. Names are quoted to allow spaces.
            strList.AppendLine("xcopy """ & MovieName & "." & FormatType & """ .. /Y")

            strList.AppendLine("del """ & MovieName & "." & FormatType & """")
            System.IO.File.WriteAllText(Savedpath & "\TempFolder\mencoder2.bat", strList.ToString())
            ' The batch uses only relative names, so TempFolder must be the current directory
            ' before it starts.
            Environment.CurrentDirectory = Savedpath & "\TempFolder"
            Dim proc As New ProcessStartInfo(Savedpath & "\TempFolder\mencoder2.bat")
            proc.WindowStyle = ProcessWindowStyle.Hidden
            ' Blocks the UI thread until encoding and the copy finish, so the movie exists before
            ' any upload is tried.
            Process.Start(proc).WaitForExit()
            'If anomaly and daylightstop is on then upload immediately
            If DaylightStop And DetectionRunning Then
                ' Restoring Savedpath lets Upload find the relative "anomaly" file name there.
                Environment.CurrentDirectory = Savedpath

                Movieready = True
                TargetPath = ServerPathTextBox.Text
                CountdownReady = True
                Countdown = 0
                UploadAnomalyMovie()
                ' The placeholder upload and the anomaly archive are held back 25 seconds, leaving
                ' the movie upload time to run first.
                TimerFileDelete.Interval = 25000
                TimerFileDelete.Enabled = True
            Else
                IntervalMovieUpload()
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 MainProcess"
            WriteErrorMessage()

        End Try
    End Sub

    Sub TimerFileDelete_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFileDelete.Tick
        'After 25 seconds delete the anomaly files
        TimerFileDelete.Enabled = False
        ' The placeholder upload comes before the archive, and the archive also clears
        ' DetectionRunning.
        UploadPlaceholder()
        Copy_DeleteAnomalyFiles()
    End Sub


    ''' <summary>
    ''' Sets MovieName to the absolute anomaly path in the image folder and cuts TargetPath at its
    ''' last "/" to get the remote folder. It copies the encoded anomaly movie up from anomalies and
    ''' calls Upload, then resets the detection labels. If the movie is missing, it returns before
    ''' the reset and leaves DetectionRunning as it was.
    ''' </summary>
    Sub UploadAnomalyMovie()
        Try
            MovieName = GlobalDirectoryName & "\" & "anomaly"
            tempFtpPath = TargetPath.Remove(TargetPath.LastIndexOf("/"))
            MovieTargetPath = tempFtpPath & "/" & "anomaly." & FormatType
            MovieStatusLabel.Font = Control.DefaultFont
            MovieStatusLabel.ForeColor = Color.Blue
            Movieready = True
            If My.Computer.FileSystem.FileExists(Savedpath & "\" & "anomaly." & FormatType) Then
                System.IO.File.Copy(Savedpath & "\" & "anomaly." & FormatType, GlobalDirectoryName & "\" & "anomaly." & FormatType, True)
            Else
                Exit Sub
            End If
            ' Upload's anomaly case checks for MovieName plus the extension, which is the copy
            ' made just above.
            If HostConnected Then Upload()
            OptionTab.SelectTab(0)
            DetectionStatusLabel.Font = Control.DefaultFont
            DetectionStatusLabel.Text = "Idle"
            CameraStatusLabel.ForeColor = Color.Blue
            CameraStatusLabel.Font = Control.DefaultFont
            CameraStatusLabel.Text = "Idle"
            ' Upload's anomaly case needs DetectionRunning True, so this reset must come after the
            ' Upload call.
            DetectionRunning = False
            MovieStatusLabel.Text = "Idle"

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 UploadAnomalyMovie"
            WriteErrorMessage()
        End Try


    End Sub

    ''' <summary>
    ''' Copies the anomalies folder into a sibling folder named with the current DateString, then
    ''' deletes the JPEGs from anomalies. This means the next detection counts and encodes only new
    ''' frames. TempFolder is deleted first, so the encoder and Sub copies are not archived.
    ''' </summary>
    Sub Copy_DeleteAnomalyFiles()
        DetectionRunning = False
        Dim currentFile As String
        Try
            If My.Computer.FileSystem.DirectoryExists(GlobalDirectoryName & "\anomalies") Then
                If Not My.Computer.FileSystem.DirectoryExists(GlobalDirectoryName & "\anomalies" & DateString) Then

                    My.Computer.FileSystem.CreateDirectory(GlobalDirectoryName & "\anomalies " & DateString)
                    If My.Computer.FileSystem.DirectoryExists(GlobalDirectoryName & "\anomalies\TempFolder") Then
                        My.Computer.FileSystem.DeleteDirectory(GlobalDirectoryName & "\anomalies\TempFolder", FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If
                    ' Overwrite is True, so files already in the dated folder are replaced.
                    My.Computer.FileSystem.CopyDirectory(GlobalDirectoryName & "\anomalies", GlobalDirectoryName & "\anomalies " & DateString, True)
                    For Each currentFile In My.Computer.FileSystem.GetFiles(GlobalDirectoryName & "\anomalies", FileIO.SearchOption.SearchTopLevelOnly, "*.jpg")
                        My.Computer.FileSystem.DeleteFile(currentFile)
                    Next

                End If
            End If

        Catch ex As Exception
            ErrorMessage = ex.ToString & " Form1 Copy_DeleteAnomalyFiles"
            WriteErrorMessage()
        End Try

    End Sub

End Class  'Form
