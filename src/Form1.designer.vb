Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.sfdImage = New System.Windows.Forms.SaveFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.OptionTab = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DarkProcessLabel = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.FullScreenButton = New System.Windows.Forms.Button()
        Me.Tracklbl = New System.Windows.Forms.Label()
        Me.TrackbarStretch = New System.Windows.Forms.TrackBar()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.pixValLbl = New System.Windows.Forms.Label()
        Me.MainObjectLabel = New System.Windows.Forms.Label()
        Me.MainDetectionLocLabel = New System.Windows.Forms.Label()
        Me.MagLabel = New System.Windows.Forms.Label()
        Me.yLocation = New System.Windows.Forms.Label()
        Me.xLocation = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.X10Toggle = New System.Windows.Forms.PictureBox()
        Me.AutoStartCheckbox = New System.Windows.Forms.CheckBox()
        Me.Startbtn = New System.Windows.Forms.Button()
        Me.DaynightCheckbox = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.AduValueLabel = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ExposureProgressBar = New System.Windows.Forms.ProgressBar()
        Me.WebServerStatusLabel = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.UpdateProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CameraStatusLabel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.AutoExposureTrackbarLbl = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.AutoExposureTrackBar = New System.Windows.Forms.TrackBar()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.AutoExposureCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DelayNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ExposureNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ckbxAutoStart = New System.Windows.Forms.CheckBox()
        Me.connectBtn = New System.Windows.Forms.Button()
        Me.MainPreviewWindow = New System.Windows.Forms.PictureBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.DetectionMovieCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.MovieFormatComboBox = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.MovieCheckBox = New System.Windows.Forms.CheckBox()
        Me.MovieStatusLabel = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.UploadNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.FrameRateNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.FrameCountUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.DateStampCheckbox = New System.Windows.Forms.CheckBox()
        Me.DetectAnomalyCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DarkAcquisitionLabel = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DarkRoutineButton = New System.Windows.Forms.Button()
        Me.DarkFrameCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.IncrementFilesCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.MovieProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.FtpBrowserButton = New System.Windows.Forms.Button()
        Me.HostnameTextBox = New System.Windows.Forms.TextBox()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.ServerPathTextBox = New System.Windows.Forms.TextBox()
        Me.WebserverResponseLabel = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.WebHostTestbtn = New System.Windows.Forms.Button()
        Me.InternetHostCheckbox = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Placeholdertextbox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Placeholdebtn = New System.Windows.Forms.Button()
        Me.ImagePathTextbox = New System.Windows.Forms.TextBox()
        Me.ImagePathButton = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.xDetectionLabel = New System.Windows.Forms.Label()
        Me.MagDetectionLabel = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.DetectionLocationLabel = New System.Windows.Forms.Label()
        Me.DetectionStatusLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.AnomalySensitivityValueLabel = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DetectionADULabel = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.DetectionTimeLabel = New System.Windows.Forms.Label()
        Me.DetectionFrameNumber = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.DetectionDateLabel = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Detection_Button = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.SensitivityTrackbar = New System.Windows.Forms.TrackBar()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.NumUpDnSentinel = New System.Windows.Forms.NumericUpDown()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.lblContrast = New System.Windows.Forms.Label()
        Me.lblBrightness = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.TBarContrast = New System.Windows.Forms.TrackBar()
        Me.TBarBrightness = New System.Windows.Forms.TrackBar()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.txtboxImageInfo = New System.Windows.Forms.TextBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.NumUpDnExpThreshold = New System.Windows.Forms.NumericUpDown()
        Me.ckbxDarken = New System.Windows.Forms.CheckBox()
        Me.ckbkxExposureMethod = New System.Windows.Forms.CheckBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.vers_label = New System.Windows.Forms.RichTextBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.TxtbxProgram = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.txtbxCameraInfo = New System.Windows.Forms.TextBox()
        Me.PlaceholderDialog = New System.Windows.Forms.OpenFileDialog()
        Me.DarknessCheckTimer = New System.Windows.Forms.Timer(Me.components)
        Me.WebserverLabelTimer = New System.Windows.Forms.Timer(Me.components)
        Me.UploadFinished = New System.Windows.Forms.Timer(Me.components)
        Me.Error_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.TimerFileDelete = New System.Windows.Forms.Timer(Me.components)
        Me.TimerMovieProcess = New System.Windows.Forms.Timer(Me.components)
        Me.TimerUploadRetry = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.DarkLabelTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TakeDarkLabelTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MovieFileDialogBox = New System.Windows.Forms.OpenFileDialog()
        Me.ExposureProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ExposureTimeDelay = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.picCapture = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.TimerProgressBar = New System.Windows.Forms.Timer(Me.components)
        Me.timerExp = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker4 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorker5 = New System.ComponentModel.BackgroundWorker()
        Me.OptionTab.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.TrackbarStretch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.X10Toggle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.AutoExposureTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DelayNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExposureNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.MainPreviewWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.UploadNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FrameRateNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FrameCountUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SensitivityTrackbar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        CType(Me.NumUpDnSentinel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox17.SuspendLayout()
        CType(Me.TBarContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBarBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.NumUpDnExpThreshold, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(185, 326)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Disconnect"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(308, 326)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Record"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(428, 326)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Save"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(66, 326)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Connect"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'sfdImage
        '
        Me.sfdImage.Filter = "Image files (*.jpg)|*.jpg|All files (*.*)|*.*"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(72, 275)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Image Sources"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(358, 275)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Preview Window"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(110, 366)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(31, 12)
        Me.Button5.TabIndex = 11
        Me.Button5.Text = "Settings"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"lklklk"})
        Me.ComboBox1.Location = New System.Drawing.Point(338, 353)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(142, 21)
        Me.ComboBox1.TabIndex = 12
        Me.ComboBox1.Visible = False
        '
        'OptionTab
        '
        Me.OptionTab.Controls.Add(Me.TabPage3)
        Me.OptionTab.Controls.Add(Me.TabPage1)
        Me.OptionTab.Controls.Add(Me.TabPage2)
        Me.OptionTab.Controls.Add(Me.TabPage4)
        Me.OptionTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionTab.Location = New System.Drawing.Point(0, 0)
        Me.OptionTab.Name = "OptionTab"
        Me.OptionTab.SelectedIndex = 0
        Me.OptionTab.Size = New System.Drawing.Size(638, 406)
        Me.OptionTab.TabIndex = 13
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.DarkProcessLabel)
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Controls.Add(Me.GroupBox12)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.MainPreviewWindow)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(630, 380)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Main"
        '
        'DarkProcessLabel
        '
        Me.DarkProcessLabel.Location = New System.Drawing.Point(281, 114)
        Me.DarkProcessLabel.Name = "DarkProcessLabel"
        Me.DarkProcessLabel.Size = New System.Drawing.Size(305, 72)
        Me.DarkProcessLabel.TabIndex = 89
        Me.DarkProcessLabel.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Please wait while the dark fr" & _
    "ames are acquired" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                         " & _
    "  (Approximately 3.5 minutes)"
        Me.DarkProcessLabel.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.FullScreenButton)
        Me.GroupBox9.Controls.Add(Me.Tracklbl)
        Me.GroupBox9.Controls.Add(Me.TrackbarStretch)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.Label34)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox9.Location = New System.Drawing.Point(260, 285)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(237, 90)
        Me.GroupBox9.TabIndex = 88
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Image"
        '
        'FullScreenButton
        '
        Me.FullScreenButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FullScreenButton.Location = New System.Drawing.Point(84, 59)
        Me.FullScreenButton.Name = "FullScreenButton"
        Me.FullScreenButton.Size = New System.Drawing.Size(75, 23)
        Me.FullScreenButton.TabIndex = 76
        Me.FullScreenButton.Text = "Zoom"
        Me.ToolTip1.SetToolTip(Me.FullScreenButton, "Open enlarged remote window")
        Me.FullScreenButton.UseVisualStyleBackColor = True
        '
        'Tracklbl
        '
        Me.Tracklbl.AutoSize = True
        Me.Tracklbl.BackColor = System.Drawing.Color.White
        Me.Tracklbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Tracklbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tracklbl.ForeColor = System.Drawing.Color.Black
        Me.Tracklbl.Location = New System.Drawing.Point(168, 19)
        Me.Tracklbl.Name = "Tracklbl"
        Me.Tracklbl.Size = New System.Drawing.Size(12, 14)
        Me.Tracklbl.TabIndex = 93
        Me.Tracklbl.Text = "0"
        '
        'TrackbarStretch
        '
        Me.TrackbarStretch.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "tbarstretch", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TrackbarStretch.Location = New System.Drawing.Point(75, 17)
        Me.TrackbarStretch.Maximum = 5
        Me.TrackbarStretch.Name = "TrackbarStretch"
        Me.TrackbarStretch.Size = New System.Drawing.Size(88, 45)
        Me.TrackbarStretch.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.TrackbarStretch, "Apply logarithmic stretch to image")
        Me.TrackbarStretch.Value = My.MySettings.Default.tbarstretch
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label35.Location = New System.Drawing.Point(160, 33)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(13, 13)
        Me.Label35.TabIndex = 89
        Me.Label35.Text = "+"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label34.Location = New System.Drawing.Point(67, 33)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(10, 13)
        Me.Label34.TabIndex = 88
        Me.Label34.Text = "-"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(23, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(44, 13)
        Me.Label31.TabIndex = 86
        Me.Label31.Text = "Stretch:"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.pixValLbl)
        Me.GroupBox12.Controls.Add(Me.MainObjectLabel)
        Me.GroupBox12.Controls.Add(Me.MainDetectionLocLabel)
        Me.GroupBox12.Controls.Add(Me.MagLabel)
        Me.GroupBox12.Controls.Add(Me.yLocation)
        Me.GroupBox12.Controls.Add(Me.xLocation)
        Me.GroupBox12.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox12.Location = New System.Drawing.Point(506, 286)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(103, 89)
        Me.GroupBox12.TabIndex = 87
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Location"
        '
        'pixValLbl
        '
        Me.pixValLbl.AutoSize = True
        Me.pixValLbl.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.pixValLbl.Location = New System.Drawing.Point(58, 43)
        Me.pixValLbl.Name = "pixValLbl"
        Me.pixValLbl.Size = New System.Drawing.Size(35, 13)
        Me.pixValLbl.TabIndex = 94
        Me.pixValLbl.Text = "px val"
        Me.ToolTip1.SetToolTip(Me.pixValLbl, "Pixel value of object")
        Me.pixValLbl.Visible = False
        '
        'MainObjectLabel
        '
        Me.MainObjectLabel.AutoSize = True
        Me.MainObjectLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.MainObjectLabel.Location = New System.Drawing.Point(3, 67)
        Me.MainObjectLabel.Name = "MainObjectLabel"
        Me.MainObjectLabel.Size = New System.Drawing.Size(0, 13)
        Me.MainObjectLabel.TabIndex = 91
        '
        'MainDetectionLocLabel
        '
        Me.MainDetectionLocLabel.AutoSize = True
        Me.MainDetectionLocLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.MainDetectionLocLabel.Location = New System.Drawing.Point(27, 67)
        Me.MainDetectionLocLabel.Name = "MainDetectionLocLabel"
        Me.MainDetectionLocLabel.Size = New System.Drawing.Size(0, 13)
        Me.MainDetectionLocLabel.TabIndex = 90
        '
        'MagLabel
        '
        Me.MagLabel.AutoSize = True
        Me.MagLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.MagLabel.Location = New System.Drawing.Point(2, 43)
        Me.MagLabel.Name = "MagLabel"
        Me.MagLabel.Size = New System.Drawing.Size(34, 13)
        Me.MagLabel.TabIndex = 89
        Me.MagLabel.Text = "MagL"
        Me.ToolTip1.SetToolTip(Me.MagLabel, "Estimated magnitude value of star")
        Me.MagLabel.Visible = False
        '
        'yLocation
        '
        Me.yLocation.AutoSize = True
        Me.yLocation.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.yLocation.Location = New System.Drawing.Point(58, 20)
        Me.yLocation.Name = "yLocation"
        Me.yLocation.Size = New System.Drawing.Size(30, 13)
        Me.yLocation.TabIndex = 88
        Me.yLocation.Text = "yLoc"
        Me.yLocation.Visible = False
        '
        'xLocation
        '
        Me.xLocation.AutoSize = True
        Me.xLocation.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.xLocation.Location = New System.Drawing.Point(3, 20)
        Me.xLocation.Name = "xLocation"
        Me.xLocation.Size = New System.Drawing.Size(30, 13)
        Me.xLocation.TabIndex = 87
        Me.xLocation.Text = "xLoc"
        Me.xLocation.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.X10Toggle)
        Me.GroupBox4.Controls.Add(Me.AutoStartCheckbox)
        Me.GroupBox4.Controls.Add(Me.Startbtn)
        Me.GroupBox4.Controls.Add(Me.DaynightCheckbox)
        Me.GroupBox4.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox4.Location = New System.Drawing.Point(11, 314)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(233, 61)
        Me.GroupBox4.TabIndex = 83
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Start/Stop"
        '
        'X10Toggle
        '
        Me.X10Toggle.Location = New System.Drawing.Point(99, 37)
        Me.X10Toggle.Name = "X10Toggle"
        Me.X10Toggle.Size = New System.Drawing.Size(16, 16)
        Me.X10Toggle.TabIndex = 91
        Me.X10Toggle.TabStop = False
        Me.ToolTip1.SetToolTip(Me.X10Toggle, "Click to toggle dew heater on/off.")
        Me.X10Toggle.Visible = False
        '
        'AutoStartCheckbox
        '
        Me.AutoStartCheckbox.AutoSize = True
        Me.AutoStartCheckbox.Checked = My.MySettings.Default.sentinelbox
        Me.AutoStartCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoStartCheckbox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "sentinelbox", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AutoStartCheckbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AutoStartCheckbox.Location = New System.Drawing.Point(5, 39)
        Me.AutoStartCheckbox.Name = "AutoStartCheckbox"
        Me.AutoStartCheckbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AutoStartCheckbox.Size = New System.Drawing.Size(94, 17)
        Me.AutoStartCheckbox.TabIndex = 2
        Me.AutoStartCheckbox.Text = "Sentinel Mode"
        Me.ToolTip1.SetToolTip(Me.AutoStartCheckbox, "Automatically start camera at dusk and turn off at dawn")
        Me.AutoStartCheckbox.UseVisualStyleBackColor = True
        '
        'Startbtn
        '
        Me.Startbtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Startbtn.Location = New System.Drawing.Point(143, 30)
        Me.Startbtn.Name = "Startbtn"
        Me.Startbtn.Size = New System.Drawing.Size(75, 23)
        Me.Startbtn.TabIndex = 0
        Me.Startbtn.Text = "Start"
        Me.ToolTip1.SetToolTip(Me.Startbtn, "Start/Stop exposure process")
        Me.Startbtn.UseVisualStyleBackColor = True
        '
        'DaynightCheckbox
        '
        Me.DaynightCheckbox.AutoSize = True
        Me.DaynightCheckbox.Checked = My.MySettings.Default.alwaysoncheckbox
        Me.DaynightCheckbox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "alwaysoncheckbox", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DaynightCheckbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DaynightCheckbox.Location = New System.Drawing.Point(5, 19)
        Me.DaynightCheckbox.Name = "DaynightCheckbox"
        Me.DaynightCheckbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DaynightCheckbox.Size = New System.Drawing.Size(76, 17)
        Me.DaynightCheckbox.TabIndex = 54
        Me.DaynightCheckbox.Text = "Always On"
        Me.ToolTip1.SetToolTip(Me.DaynightCheckbox, "Camera will run always, regardless of ambient light")
        Me.DaynightCheckbox.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.AduValueLabel)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.ExposureProgressBar)
        Me.GroupBox3.Controls.Add(Me.WebServerStatusLabel)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.UpdateProgressBar)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.CameraStatusLabel)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox3.Location = New System.Drawing.Point(11, 64)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(233, 126)
        Me.GroupBox3.TabIndex = 82
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Status"
        '
        'AduValueLabel
        '
        Me.AduValueLabel.AutoSize = True
        Me.AduValueLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AduValueLabel.Location = New System.Drawing.Point(58, 59)
        Me.AduValueLabel.Name = "AduValueLabel"
        Me.AduValueLabel.Size = New System.Drawing.Size(13, 13)
        Me.AduValueLabel.TabIndex = 42
        Me.AduValueLabel.Text = "0"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(19, 37)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 13)
        Me.Label33.TabIndex = 89
        Me.Label33.Text = "Expose Progress:"
        '
        'ExposureProgressBar
        '
        Me.ExposureProgressBar.Location = New System.Drawing.Point(109, 40)
        Me.ExposureProgressBar.Name = "ExposureProgressBar"
        Me.ExposureProgressBar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExposureProgressBar.Size = New System.Drawing.Size(90, 10)
        Me.ExposureProgressBar.Step = 1
        Me.ExposureProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ExposureProgressBar.TabIndex = 14
        '
        'WebServerStatusLabel
        '
        Me.WebServerStatusLabel.AutoSize = True
        Me.WebServerStatusLabel.ForeColor = System.Drawing.Color.Blue
        Me.WebServerStatusLabel.Location = New System.Drawing.Point(109, 80)
        Me.WebServerStatusLabel.Name = "WebServerStatusLabel"
        Me.WebServerStatusLabel.Size = New System.Drawing.Size(79, 13)
        Me.WebServerStatusLabel.TabIndex = 52
        Me.WebServerStatusLabel.Text = "Not Connected"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(19, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 13)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "ADU ="
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(19, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 13)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "Camera Status:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(19, 102)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(85, 13)
        Me.Label23.TabIndex = 75
        Me.Label23.Text = "Upload Progess:"
        '
        'UpdateProgressBar
        '
        Me.UpdateProgressBar.Location = New System.Drawing.Point(109, 105)
        Me.UpdateProgressBar.Name = "UpdateProgressBar"
        Me.UpdateProgressBar.Size = New System.Drawing.Size(90, 10)
        Me.UpdateProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.UpdateProgressBar.TabIndex = 74
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(19, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 13)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "Web Host Status:"
        '
        'CameraStatusLabel
        '
        Me.CameraStatusLabel.AutoSize = True
        Me.CameraStatusLabel.ForeColor = System.Drawing.Color.Blue
        Me.CameraStatusLabel.Location = New System.Drawing.Point(109, 15)
        Me.CameraStatusLabel.Name = "CameraStatusLabel"
        Me.CameraStatusLabel.Size = New System.Drawing.Size(79, 13)
        Me.CameraStatusLabel.TabIndex = 44
        Me.CameraStatusLabel.Text = "Not Connected"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.AutoExposureTrackbarLbl)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Controls.Add(Me.Label50)
        Me.GroupBox2.Controls.Add(Me.Label47)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.AutoExposureTrackBar)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.AutoExposureCheckbox)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.DelayNumericUpDown)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.ExposureNumericUpDown)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox2.Location = New System.Drawing.Point(11, 192)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(233, 120)
        Me.GroupBox2.TabIndex = 81
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Exposure Settings"
        '
        'AutoExposureTrackbarLbl
        '
        Me.AutoExposureTrackbarLbl.AutoSize = True
        Me.AutoExposureTrackbarLbl.BackColor = System.Drawing.Color.White
        Me.AutoExposureTrackbarLbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AutoExposureTrackbarLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoExposureTrackbarLbl.ForeColor = System.Drawing.Color.Black
        Me.AutoExposureTrackbarLbl.Location = New System.Drawing.Point(211, 80)
        Me.AutoExposureTrackbarLbl.Name = "AutoExposureTrackbarLbl"
        Me.AutoExposureTrackbarLbl.Size = New System.Drawing.Size(17, 14)
        Me.AutoExposureTrackbarLbl.TabIndex = 97
        Me.AutoExposureTrackbarLbl.Text = "60"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label51.Location = New System.Drawing.Point(101, 102)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(15, 12)
        Me.Label51.TabIndex = 95
        Me.Label51.Text = "40"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label50.Location = New System.Drawing.Point(191, 102)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(15, 12)
        Me.Label50.TabIndex = 94
        Me.Label50.Text = "90"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label47.Location = New System.Drawing.Point(108, 89)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(10, 13)
        Me.Label47.TabIndex = 93
        Me.Label47.Text = "-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label13.Location = New System.Drawing.Point(198, 89)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(13, 13)
        Me.Label13.TabIndex = 92
        Me.Label13.Text = "+"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(19, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(77, 13)
        Me.Label12.TabIndex = 92
        Me.Label12.Text = "Max Exposure:"
        '
        'AutoExposureTrackBar
        '
        Me.AutoExposureTrackBar.AutoSize = False
        Me.AutoExposureTrackBar.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "exposurelevel", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AutoExposureTrackBar.LargeChange = 1
        Me.AutoExposureTrackBar.Location = New System.Drawing.Point(114, 83)
        Me.AutoExposureTrackBar.Maximum = 9
        Me.AutoExposureTrackBar.Minimum = 4
        Me.AutoExposureTrackBar.Name = "AutoExposureTrackBar"
        Me.AutoExposureTrackBar.Size = New System.Drawing.Size(89, 16)
        Me.AutoExposureTrackBar.TabIndex = 92
        Me.ToolTip1.SetToolTip(Me.AutoExposureTrackBar, "Set maximum desired exposure time when using Auto Exposure")
        Me.AutoExposureTrackBar.Value = My.MySettings.Default.exposurelevel
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(19, 62)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(79, 13)
        Me.Label49.TabIndex = 86
        Me.Label49.Text = "Auto Exposure:"
        '
        'AutoExposureCheckbox
        '
        Me.AutoExposureCheckbox.AutoSize = True
        Me.AutoExposureCheckbox.Checked = My.MySettings.Default.autoexposure
        Me.AutoExposureCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoExposureCheckbox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "autoexposure", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.AutoExposureCheckbox.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.AutoExposureCheckbox.Location = New System.Drawing.Point(119, 63)
        Me.AutoExposureCheckbox.Name = "AutoExposureCheckbox"
        Me.AutoExposureCheckbox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.AutoExposureCheckbox.Size = New System.Drawing.Size(15, 14)
        Me.AutoExposureCheckbox.TabIndex = 85
        Me.ToolTip1.SetToolTip(Me.AutoExposureCheckbox, "Automatically adjust exposure duration")
        Me.AutoExposureCheckbox.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(179, 42)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(47, 13)
        Me.Label26.TabIndex = 84
        Me.Label26.Text = "seconds"
        '
        'DelayNumericUpDown
        '
        Me.DelayNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "exposuredelay_", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DelayNumericUpDown.DecimalPlaces = 1
        Me.DelayNumericUpDown.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.DelayNumericUpDown.Location = New System.Drawing.Point(119, 39)
        Me.DelayNumericUpDown.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.DelayNumericUpDown.Name = "DelayNumericUpDown"
        Me.DelayNumericUpDown.Size = New System.Drawing.Size(54, 20)
        Me.DelayNumericUpDown.TabIndex = 84
        Me.ToolTip1.SetToolTip(Me.DelayNumericUpDown, "Adjust delay between exposures")
        Me.DelayNumericUpDown.Value = My.MySettings.Default.exposuredelay_
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(19, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 84
        Me.Label4.Text = "Exposure Delay:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(179, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "seconds"
        '
        'ExposureNumericUpDown
        '
        Me.ExposureNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "exposuretimelength", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ExposureNumericUpDown.DecimalPlaces = 1
        Me.ExposureNumericUpDown.Location = New System.Drawing.Point(119, 15)
        Me.ExposureNumericUpDown.Maximum = New Decimal(New Integer() {9000, 0, 0, 0})
        Me.ExposureNumericUpDown.Minimum = New Decimal(New Integer() {6, 0, 0, 65536})
        Me.ExposureNumericUpDown.Name = "ExposureNumericUpDown"
        Me.ExposureNumericUpDown.Size = New System.Drawing.Size(54, 20)
        Me.ExposureNumericUpDown.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.ExposureNumericUpDown, "Adjust exposure duration")
        Me.ExposureNumericUpDown.Value = My.MySettings.Default.exposuretimelength
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(19, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Exposure Time: "
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.ckbxAutoStart)
        Me.GroupBox1.Controls.Add(Me.connectBtn)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox1.Location = New System.Drawing.Point(11, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(233, 57)
        Me.GroupBox1.TabIndex = 80
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Camera"
        '
        'ckbxAutoStart
        '
        Me.ckbxAutoStart.AutoSize = True
        Me.ckbxAutoStart.Checked = My.MySettings.Default.AutoStart
        Me.ckbxAutoStart.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "AutoStart", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ckbxAutoStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbxAutoStart.Location = New System.Drawing.Point(119, 26)
        Me.ckbxAutoStart.Name = "ckbxAutoStart"
        Me.ckbxAutoStart.Size = New System.Drawing.Size(73, 17)
        Me.ckbxAutoStart.TabIndex = 47
        Me.ckbxAutoStart.Text = "Auto Start"
        Me.ToolTip1.SetToolTip(Me.ckbxAutoStart, "Automatically start program routine on launch")
        Me.ckbxAutoStart.UseVisualStyleBackColor = True
        '
        'connectBtn
        '
        Me.connectBtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.connectBtn.Location = New System.Drawing.Point(22, 21)
        Me.connectBtn.Name = "connectBtn"
        Me.connectBtn.Size = New System.Drawing.Size(75, 23)
        Me.connectBtn.TabIndex = 46
        Me.connectBtn.Text = "Connect"
        Me.connectBtn.UseVisualStyleBackColor = True
        '
        'MainPreviewWindow
        '
        Me.MainPreviewWindow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MainPreviewWindow.Location = New System.Drawing.Point(260, 22)
        Me.MainPreviewWindow.Name = "MainPreviewWindow"
        Me.MainPreviewWindow.Size = New System.Drawing.Size(348, 260)
        Me.MainPreviewWindow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.MainPreviewWindow.TabIndex = 3
        Me.MainPreviewWindow.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(630, 380)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Settings"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label44)
        Me.GroupBox8.Controls.Add(Me.DetectionMovieCheckbox)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.MovieFormatComboBox)
        Me.GroupBox8.Controls.Add(Me.Label28)
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.MovieCheckBox)
        Me.GroupBox8.Controls.Add(Me.MovieStatusLabel)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.UploadNumericUpDown)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.FrameRateNumericUpDown)
        Me.GroupBox8.Controls.Add(Me.FrameCountUpDown)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox8.Location = New System.Drawing.Point(338, 162)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(284, 209)
        Me.GroupBox8.TabIndex = 89
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Movie Settings"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label44.Location = New System.Drawing.Point(36, 26)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(76, 13)
        Me.Label44.TabIndex = 81
        Me.Label44.Text = "Create Movie: "
        '
        'DetectionMovieCheckbox
        '
        Me.DetectionMovieCheckbox.AutoSize = True
        Me.DetectionMovieCheckbox.Checked = My.MySettings.Default.anamolymoviecheckbox
        Me.DetectionMovieCheckbox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "anamolymoviecheckbox", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DetectionMovieCheckbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DetectionMovieCheckbox.Location = New System.Drawing.Point(128, 49)
        Me.DetectionMovieCheckbox.Name = "DetectionMovieCheckbox"
        Me.DetectionMovieCheckbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DetectionMovieCheckbox.Size = New System.Drawing.Size(98, 17)
        Me.DetectionMovieCheckbox.TabIndex = 80
        Me.DetectionMovieCheckbox.Text = "Anomaly Movie"
        Me.ToolTip1.SetToolTip(Me.DetectionMovieCheckbox, "Check to create ""anomaly"" movie")
        Me.DetectionMovieCheckbox.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(35, 76)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(74, 13)
        Me.Label30.TabIndex = 79
        Me.Label30.Text = "Movie Format:"
        '
        'MovieFormatComboBox
        '
        Me.MovieFormatComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.MovieFormatComboBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "movieformatcombo", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.MovieFormatComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MovieFormatComboBox.FormattingEnabled = True
        Me.MovieFormatComboBox.Items.AddRange(New Object() {"Quicktime", "Windows Media", "Adobe Flash", "Avi"})
        Me.MovieFormatComboBox.Location = New System.Drawing.Point(127, 72)
        Me.MovieFormatComboBox.Name = "MovieFormatComboBox"
        Me.MovieFormatComboBox.Size = New System.Drawing.Size(106, 21)
        Me.MovieFormatComboBox.TabIndex = 78
        Me.MovieFormatComboBox.Text = My.MySettings.Default.movieformatcombo
        Me.ToolTip1.SetToolTip(Me.MovieFormatComboBox, "Select movie format (applies to both movie types)")
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(178, 156)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(78, 13)
        Me.Label28.TabIndex = 75
        Me.Label28.Text = "frames/second"
        Me.ToolTip1.SetToolTip(Me.Label28, "Anomaly and interval movie creation frame rate.")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(178, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 74
        Me.Label9.Text = "frames"
        Me.ToolTip1.SetToolTip(Me.Label9, "Number of frames to be included in 'Interval' movie.")
        '
        'MovieCheckBox
        '
        Me.MovieCheckBox.AutoSize = True
        Me.MovieCheckBox.Checked = My.MySettings.Default.intervalmoviecheckbox
        Me.MovieCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "intervalmoviecheckbox", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.MovieCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MovieCheckBox.Location = New System.Drawing.Point(128, 26)
        Me.MovieCheckBox.Name = "MovieCheckBox"
        Me.MovieCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MovieCheckBox.Size = New System.Drawing.Size(96, 17)
        Me.MovieCheckBox.TabIndex = 73
        Me.MovieCheckBox.Text = "Interval Movie "
        Me.ToolTip1.SetToolTip(Me.MovieCheckBox, "Check to create ""interval"" movie")
        Me.MovieCheckBox.UseVisualStyleBackColor = True
        '
        'MovieStatusLabel
        '
        Me.MovieStatusLabel.AutoSize = True
        Me.MovieStatusLabel.ForeColor = System.Drawing.Color.Blue
        Me.MovieStatusLabel.Location = New System.Drawing.Point(75, 183)
        Me.MovieStatusLabel.Name = "MovieStatusLabel"
        Me.MovieStatusLabel.Size = New System.Drawing.Size(24, 13)
        Me.MovieStatusLabel.TabIndex = 72
        Me.MovieStatusLabel.Text = "Idle"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(36, 183)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 13)
        Me.Label27.TabIndex = 71
        Me.Label27.Text = "Status:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(35, 130)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(83, 13)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "Update Interval:"
        Me.ToolTip1.SetToolTip(Me.Label19, "Interval movie creation timer.")
        '
        'UploadNumericUpDown
        '
        Me.UploadNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "intervalnumeric", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.UploadNumericUpDown.Location = New System.Drawing.Point(128, 127)
        Me.UploadNumericUpDown.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.UploadNumericUpDown.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.UploadNumericUpDown.Name = "UploadNumericUpDown"
        Me.UploadNumericUpDown.Size = New System.Drawing.Size(44, 20)
        Me.UploadNumericUpDown.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.UploadNumericUpDown, "Interval movie creation timer")
        Me.UploadNumericUpDown.Value = My.MySettings.Default.intervalnumeric
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(178, 129)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 13)
        Me.Label20.TabIndex = 50
        Me.Label20.Text = "minutes"
        Me.ToolTip1.SetToolTip(Me.Label20, "Interval movie creation timer.")
        '
        'FrameRateNumericUpDown
        '
        Me.FrameRateNumericUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "frameratenumeric", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FrameRateNumericUpDown.Location = New System.Drawing.Point(128, 154)
        Me.FrameRateNumericUpDown.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.FrameRateNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FrameRateNumericUpDown.Name = "FrameRateNumericUpDown"
        Me.FrameRateNumericUpDown.Size = New System.Drawing.Size(44, 20)
        Me.FrameRateNumericUpDown.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.FrameRateNumericUpDown, "Anomaly and interval movie creation frame rate")
        Me.FrameRateNumericUpDown.Value = My.MySettings.Default.frameratenumeric
        '
        'FrameCountUpDown
        '
        Me.FrameCountUpDown.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "framecountnumeric", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FrameCountUpDown.Location = New System.Drawing.Point(128, 100)
        Me.FrameCountUpDown.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.FrameCountUpDown.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.FrameCountUpDown.Name = "FrameCountUpDown"
        Me.FrameCountUpDown.Size = New System.Drawing.Size(44, 20)
        Me.FrameCountUpDown.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.FrameCountUpDown, "Number of frames to be included in 'Interval' movie")
        Me.FrameCountUpDown.Value = My.MySettings.Default.framecountnumeric
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(36, 158)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 56
        Me.Label10.Text = "Frame Rate:"
        Me.ToolTip1.SetToolTip(Me.Label10, "Anomaly and interval movie creation frame rate.")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(35, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 13)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "Frame Count:"
        Me.ToolTip1.SetToolTip(Me.Label7, "Number of frames to be included in 'Interval' movie.")
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.DateStampCheckbox)
        Me.GroupBox7.Controls.Add(Me.DetectAnomalyCheckBox)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.DarkAcquisitionLabel)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.DarkRoutineButton)
        Me.GroupBox7.Controls.Add(Me.DarkFrameCheckBox)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.IncrementFilesCheckbox)
        Me.GroupBox7.Controls.Add(Me.Label25)
        Me.GroupBox7.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox7.Location = New System.Drawing.Point(338, 9)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(284, 153)
        Me.GroupBox7.TabIndex = 88
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Image Settings"
        '
        'DateStampCheckbox
        '
        Me.DateStampCheckbox.AutoSize = True
        Me.DateStampCheckbox.Checked = My.MySettings.Default.checkboxdatestamp
        Me.DateStampCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DateStampCheckbox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "checkboxdatestamp", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DateStampCheckbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateStampCheckbox.Location = New System.Drawing.Point(151, 46)
        Me.DateStampCheckbox.Name = "DateStampCheckbox"
        Me.DateStampCheckbox.Size = New System.Drawing.Size(119, 17)
        Me.DateStampCheckbox.TabIndex = 89
        Me.DateStampCheckbox.Text = "Date Stamp Images"
        Me.ToolTip1.SetToolTip(Me.DateStampCheckbox, "Embed date stamp and data on images")
        Me.DateStampCheckbox.UseVisualStyleBackColor = True
        '
        'DetectAnomalyCheckBox
        '
        Me.DetectAnomalyCheckBox.AutoSize = True
        Me.DetectAnomalyCheckBox.Checked = My.MySettings.Default.anomalycheckbox
        Me.DetectAnomalyCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "anomalycheckbox", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DetectAnomalyCheckBox.Enabled = False
        Me.DetectAnomalyCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DetectAnomalyCheckBox.Location = New System.Drawing.Point(151, 100)
        Me.DetectAnomalyCheckBox.Name = "DetectAnomalyCheckBox"
        Me.DetectAnomalyCheckBox.Size = New System.Drawing.Size(109, 17)
        Me.DetectAnomalyCheckBox.TabIndex = 88
        Me.DetectAnomalyCheckBox.Text = "Detect Anomalies"
        Me.ToolTip1.SetToolTip(Me.DetectAnomalyCheckBox, "Detect anomalies in images")
        Me.DetectAnomalyCheckBox.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(35, 101)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(99, 13)
        Me.Label37.TabIndex = 87
        Me.Label37.Text = "Anomaly Detection:"
        '
        'DarkAcquisitionLabel
        '
        Me.DarkAcquisitionLabel.AutoSize = True
        Me.DarkAcquisitionLabel.ForeColor = System.Drawing.Color.Blue
        Me.DarkAcquisitionLabel.Location = New System.Drawing.Point(207, 130)
        Me.DarkAcquisitionLabel.Name = "DarkAcquisitionLabel"
        Me.DarkAcquisitionLabel.Size = New System.Drawing.Size(60, 13)
        Me.DarkAcquisitionLabel.TabIndex = 86
        Me.DarkAcquisitionLabel.Text = "Acquiring..."
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(36, 130)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(104, 13)
        Me.Label32.TabIndex = 85
        Me.Label32.Text = "Create Dark Frames:"
        '
        'DarkRoutineButton
        '
        Me.DarkRoutineButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DarkRoutineButton.Location = New System.Drawing.Point(150, 126)
        Me.DarkRoutineButton.Name = "DarkRoutineButton"
        Me.DarkRoutineButton.Size = New System.Drawing.Size(50, 21)
        Me.DarkRoutineButton.TabIndex = 84
        Me.DarkRoutineButton.Text = "Start"
        Me.DarkRoutineButton.UseVisualStyleBackColor = True
        '
        'DarkFrameCheckBox
        '
        Me.DarkFrameCheckBox.AutoSize = True
        Me.DarkFrameCheckBox.Checked = My.MySettings.Default.darkframecheckbox
        Me.DarkFrameCheckBox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "darkframecheckbox", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DarkFrameCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DarkFrameCheckBox.Location = New System.Drawing.Point(151, 73)
        Me.DarkFrameCheckBox.Name = "DarkFrameCheckBox"
        Me.DarkFrameCheckBox.Size = New System.Drawing.Size(124, 17)
        Me.DarkFrameCheckBox.TabIndex = 83
        Me.DarkFrameCheckBox.Text = "Subtract Dark Frame"
        Me.ToolTip1.SetToolTip(Me.DarkFrameCheckBox, "Calibrate image with dark frame")
        Me.DarkFrameCheckBox.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(35, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 13)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Image Settings:"
        '
        'IncrementFilesCheckbox
        '
        Me.IncrementFilesCheckbox.AutoSize = True
        Me.IncrementFilesCheckbox.Checked = My.MySettings.Default.incrementcheckbox
        Me.IncrementFilesCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncrementFilesCheckbox.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "incrementcheckbox", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.IncrementFilesCheckbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IncrementFilesCheckbox.Location = New System.Drawing.Point(151, 27)
        Me.IncrementFilesCheckbox.Name = "IncrementFilesCheckbox"
        Me.IncrementFilesCheckbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IncrementFilesCheckbox.Size = New System.Drawing.Size(97, 17)
        Me.IncrementFilesCheckbox.TabIndex = 29
        Me.IncrementFilesCheckbox.Text = "Increment Files"
        Me.ToolTip1.SetToolTip(Me.IncrementFilesCheckbox, "Save image files in numerical order")
        Me.IncrementFilesCheckbox.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(35, 74)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 13)
        Me.Label25.TabIndex = 80
        Me.Label25.Text = "Image Filter:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Panel4)
        Me.GroupBox6.Controls.Add(Me.PasswordTextBox)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.MovieProgressBar)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.FtpBrowserButton)
        Me.GroupBox6.Controls.Add(Me.HostnameTextBox)
        Me.GroupBox6.Controls.Add(Me.UsernameTextBox)
        Me.GroupBox6.Controls.Add(Me.ServerPathTextBox)
        Me.GroupBox6.Controls.Add(Me.WebserverResponseLabel)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.WebHostTestbtn)
        Me.GroupBox6.Controls.Add(Me.InternetHostCheckbox)
        Me.GroupBox6.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox6.Location = New System.Drawing.Point(8, 105)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(324, 266)
        Me.GroupBox6.TabIndex = 87
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Ftp Settings"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Silver
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.ForeColor = System.Drawing.Color.Black
        Me.Panel4.Location = New System.Drawing.Point(1, 167)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(322, 2)
        Me.Panel4.TabIndex = 78
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "pw", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.PasswordTextBox.Enabled = False
        Me.PasswordTextBox.Location = New System.Drawing.Point(78, 104)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(175, 20)
        Me.PasswordTextBox.TabIndex = 46
        Me.PasswordTextBox.Text = My.MySettings.Default.pw
        Me.ToolTip1.SetToolTip(Me.PasswordTextBox, "Enter ftp password")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(13, 53)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "Hostname:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(13, 238)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 13)
        Me.Label29.TabIndex = 77
        Me.Label29.Text = "Upload Progress:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(13, 187)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 13)
        Me.Label24.TabIndex = 75
        Me.Label24.Text = "FTP Path:"
        '
        'MovieProgressBar
        '
        Me.MovieProgressBar.Location = New System.Drawing.Point(105, 241)
        Me.MovieProgressBar.Name = "MovieProgressBar"
        Me.MovieProgressBar.Size = New System.Drawing.Size(90, 10)
        Me.MovieProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.MovieProgressBar.TabIndex = 76
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(13, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 13)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Username:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(13, 107)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 13)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "Password:"
        '
        'FtpBrowserButton
        '
        Me.FtpBrowserButton.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.FtpBrowserButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FtpBrowserButton.Location = New System.Drawing.Point(6, 137)
        Me.FtpBrowserButton.Name = "FtpBrowserButton"
        Me.FtpBrowserButton.Size = New System.Drawing.Size(26, 22)
        Me.FtpBrowserButton.TabIndex = 74
        Me.FtpBrowserButton.Text = "..."
        Me.ToolTip1.SetToolTip(Me.FtpBrowserButton, "Open FTP file browser window.")
        Me.FtpBrowserButton.UseVisualStyleBackColor = True
        Me.FtpBrowserButton.Visible = False
        '
        'HostnameTextBox
        '
        Me.HostnameTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "host_name", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.HostnameTextBox.Enabled = False
        Me.HostnameTextBox.Location = New System.Drawing.Point(78, 50)
        Me.HostnameTextBox.Name = "HostnameTextBox"
        Me.HostnameTextBox.Size = New System.Drawing.Size(175, 20)
        Me.HostnameTextBox.TabIndex = 44
        Me.HostnameTextBox.Text = My.MySettings.Default.host_name
        Me.ToolTip1.SetToolTip(Me.HostnameTextBox, "Enter hostname i.e. yahoo.com or 203.0.113.12")
        '
        'UsernameTextBox
        '
        Me.UsernameTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "User_name", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.UsernameTextBox.Enabled = False
        Me.UsernameTextBox.Location = New System.Drawing.Point(78, 77)
        Me.UsernameTextBox.Name = "UsernameTextBox"
        Me.UsernameTextBox.Size = New System.Drawing.Size(175, 20)
        Me.UsernameTextBox.TabIndex = 45
        Me.UsernameTextBox.Text = My.MySettings.Default.User_name
        Me.ToolTip1.SetToolTip(Me.UsernameTextBox, "Enter ftp username")
        '
        'ServerPathTextBox
        '
        Me.ServerPathTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ServerPathTextBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ServerPathTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "path_to_host", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ServerPathTextBox.ForeColor = System.Drawing.Color.Gray
        Me.ServerPathTextBox.Location = New System.Drawing.Point(70, 184)
        Me.ServerPathTextBox.Name = "ServerPathTextBox"
        Me.ServerPathTextBox.Size = New System.Drawing.Size(238, 20)
        Me.ServerPathTextBox.TabIndex = 73
        Me.ServerPathTextBox.Text = My.MySettings.Default.path_to_host
        '
        'WebserverResponseLabel
        '
        Me.WebserverResponseLabel.AutoSize = True
        Me.WebserverResponseLabel.ForeColor = System.Drawing.Color.Blue
        Me.WebserverResponseLabel.Location = New System.Drawing.Point(103, 213)
        Me.WebserverResponseLabel.Name = "WebserverResponseLabel"
        Me.WebserverResponseLabel.Size = New System.Drawing.Size(79, 13)
        Me.WebserverResponseLabel.TabIndex = 47
        Me.WebserverResponseLabel.Text = "Not Connected"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(13, 213)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(91, 13)
        Me.Label21.TabIndex = 51
        Me.Label21.Text = "Web Host Status:"
        '
        'WebHostTestbtn
        '
        Me.WebHostTestbtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WebHostTestbtn.Location = New System.Drawing.Point(126, 134)
        Me.WebHostTestbtn.Name = "WebHostTestbtn"
        Me.WebHostTestbtn.Size = New System.Drawing.Size(72, 22)
        Me.WebHostTestbtn.TabIndex = 52
        Me.WebHostTestbtn.Text = "Connect"
        Me.WebHostTestbtn.UseVisualStyleBackColor = True
        '
        'InternetHostCheckbox
        '
        Me.InternetHostCheckbox.AutoSize = True
        Me.InternetHostCheckbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InternetHostCheckbox.Location = New System.Drawing.Point(13, 22)
        Me.InternetHostCheckbox.Name = "InternetHostCheckbox"
        Me.InternetHostCheckbox.Size = New System.Drawing.Size(122, 17)
        Me.InternetHostCheckbox.TabIndex = 63
        Me.InternetHostCheckbox.Text = "Set Host Credentials"
        Me.InternetHostCheckbox.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Placeholdertextbox)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Placeholdebtn)
        Me.GroupBox5.Controls.Add(Me.ImagePathTextbox)
        Me.GroupBox5.Controls.Add(Me.ImagePathButton)
        Me.GroupBox5.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox5.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(324, 90)
        Me.GroupBox5.TabIndex = 86
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "File Locations"
        '
        'Placeholdertextbox
        '
        Me.Placeholdertextbox.BackColor = System.Drawing.SystemColors.Window
        Me.Placeholdertextbox.Cursor = System.Windows.Forms.Cursors.Default
        Me.Placeholdertextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "PlaceholderPath", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Placeholdertextbox.ForeColor = System.Drawing.Color.Gray
        Me.Placeholdertextbox.Location = New System.Drawing.Point(119, 56)
        Me.Placeholdertextbox.Name = "Placeholdertextbox"
        Me.Placeholdertextbox.Size = New System.Drawing.Size(160, 20)
        Me.Placeholdertextbox.TabIndex = 20
        Me.Placeholdertextbox.Text = My.MySettings.Default.PlaceholderPath
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(13, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Path to Placeholder:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(13, 28)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 13)
        Me.Label22.TabIndex = 59
        Me.Label22.Text = "Path to Image Files:"
        '
        'Placeholdebtn
        '
        Me.Placeholdebtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Placeholdebtn.Location = New System.Drawing.Point(282, 55)
        Me.Placeholdebtn.Name = "Placeholdebtn"
        Me.Placeholdebtn.Size = New System.Drawing.Size(26, 22)
        Me.Placeholdebtn.TabIndex = 19
        Me.Placeholdebtn.Text = "..."
        Me.ToolTip1.SetToolTip(Me.Placeholdebtn, "Click to choose path to off-line image")
        Me.Placeholdebtn.UseVisualStyleBackColor = True
        '
        'ImagePathTextbox
        '
        Me.ImagePathTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.ImagePathTextbox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImagePathTextbox.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "Path_To_Images", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ImagePathTextbox.ForeColor = System.Drawing.Color.Gray
        Me.ImagePathTextbox.Location = New System.Drawing.Point(119, 24)
        Me.ImagePathTextbox.Name = "ImagePathTextbox"
        Me.ImagePathTextbox.Size = New System.Drawing.Size(160, 20)
        Me.ImagePathTextbox.TabIndex = 60
        Me.ImagePathTextbox.Text = My.MySettings.Default.Path_To_Images
        '
        'ImagePathButton
        '
        Me.ImagePathButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ImagePathButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ImagePathButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ImagePathButton.Location = New System.Drawing.Point(282, 23)
        Me.ImagePathButton.Name = "ImagePathButton"
        Me.ImagePathButton.Size = New System.Drawing.Size(26, 22)
        Me.ImagePathButton.TabIndex = 61
        Me.ImagePathButton.Text = "..."
        Me.ToolTip1.SetToolTip(Me.ImagePathButton, "Click to select path to image file")
        Me.ImagePathButton.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Controls.Add(Me.PictureBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(630, 380)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "Detection"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.xDetectionLabel)
        Me.GroupBox11.Controls.Add(Me.MagDetectionLabel)
        Me.GroupBox11.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox11.Location = New System.Drawing.Point(530, 267)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(92, 54)
        Me.GroupBox11.TabIndex = 34
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Location"
        '
        'xDetectionLabel
        '
        Me.xDetectionLabel.AutoSize = True
        Me.xDetectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xDetectionLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.xDetectionLabel.Location = New System.Drawing.Point(4, 16)
        Me.xDetectionLabel.Name = "xDetectionLabel"
        Me.xDetectionLabel.Size = New System.Drawing.Size(32, 13)
        Me.xDetectionLabel.TabIndex = 31
        Me.xDetectionLabel.Text = "Xdec"
        Me.xDetectionLabel.Visible = False
        '
        'MagDetectionLabel
        '
        Me.MagDetectionLabel.AutoSize = True
        Me.MagDetectionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MagDetectionLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.MagDetectionLabel.Location = New System.Drawing.Point(2, 36)
        Me.MagDetectionLabel.Name = "MagDetectionLabel"
        Me.MagDetectionLabel.Size = New System.Drawing.Size(48, 13)
        Me.MagDetectionLabel.TabIndex = 33
        Me.MagDetectionLabel.Text = "MagDec"
        Me.MagDetectionLabel.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.DetectionLocationLabel)
        Me.GroupBox10.Controls.Add(Me.DetectionStatusLabel)
        Me.GroupBox10.ForeColor = System.Drawing.Color.DarkBlue
        Me.GroupBox10.Location = New System.Drawing.Point(6, 267)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(95, 54)
        Me.GroupBox10.TabIndex = 30
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Status"
        '
        'DetectionLocationLabel
        '
        Me.DetectionLocationLabel.AutoSize = True
        Me.DetectionLocationLabel.ForeColor = System.Drawing.Color.Blue
        Me.DetectionLocationLabel.Location = New System.Drawing.Point(3, 36)
        Me.DetectionLocationLabel.Name = "DetectionLocationLabel"
        Me.DetectionLocationLabel.Size = New System.Drawing.Size(0, 13)
        Me.DetectionLocationLabel.TabIndex = 28
        '
        'DetectionStatusLabel
        '
        Me.DetectionStatusLabel.AutoSize = True
        Me.DetectionStatusLabel.ForeColor = System.Drawing.Color.Blue
        Me.DetectionStatusLabel.Location = New System.Drawing.Point(3, 18)
        Me.DetectionStatusLabel.Name = "DetectionStatusLabel"
        Me.DetectionStatusLabel.Size = New System.Drawing.Size(24, 13)
        Me.DetectionStatusLabel.TabIndex = 27
        Me.DetectionStatusLabel.Text = "Idle"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.AnomalySensitivityValueLabel)
        Me.Panel1.Controls.Add(Me.Label41)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Detection_Button)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.Label40)
        Me.Panel1.Controls.Add(Me.SensitivityTrackbar)
        Me.Panel1.Location = New System.Drawing.Point(0, 331)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(627, 48)
        Me.Panel1.TabIndex = 29
        '
        'AnomalySensitivityValueLabel
        '
        Me.AnomalySensitivityValueLabel.AutoSize = True
        Me.AnomalySensitivityValueLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnomalySensitivityValueLabel.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.AnomalySensitivityValueLabel.Location = New System.Drawing.Point(352, 13)
        Me.AnomalySensitivityValueLabel.Name = "AnomalySensitivityValueLabel"
        Me.AnomalySensitivityValueLabel.Size = New System.Drawing.Size(0, 13)
        Me.AnomalySensitivityValueLabel.TabIndex = 32
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(15, 19)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(93, 13)
        Me.Label41.TabIndex = 26
        Me.Label41.Text = "Detect Anomalies:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(256, 23)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(10, 13)
        Me.Label38.TabIndex = 24
        Me.Label38.Text = "-"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.DetectionADULabel)
        Me.Panel2.Controls.Add(Me.Label46)
        Me.Panel2.Controls.Add(Me.Label45)
        Me.Panel2.Controls.Add(Me.DetectionTimeLabel)
        Me.Panel2.Controls.Add(Me.DetectionFrameNumber)
        Me.Panel2.Controls.Add(Me.Label43)
        Me.Panel2.Controls.Add(Me.DetectionDateLabel)
        Me.Panel2.Controls.Add(Me.Label42)
        Me.Panel2.Location = New System.Drawing.Point(389, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(234, 42)
        Me.Panel2.TabIndex = 31
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Location = New System.Drawing.Point(71, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1, 38)
        Me.Panel3.TabIndex = 31
        '
        'DetectionADULabel
        '
        Me.DetectionADULabel.AutoSize = True
        Me.DetectionADULabel.ForeColor = System.Drawing.Color.Blue
        Me.DetectionADULabel.Location = New System.Drawing.Point(38, 24)
        Me.DetectionADULabel.Name = "DetectionADULabel"
        Me.DetectionADULabel.Size = New System.Drawing.Size(0, 13)
        Me.DetectionADULabel.TabIndex = 40
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(2, 24)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(33, 13)
        Me.Label46.TabIndex = 39
        Me.Label46.Text = "ADU:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(78, 24)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(87, 13)
        Me.Label45.TabIndex = 38
        Me.Label45.Text = "Acquisition Date:"
        '
        'DetectionTimeLabel
        '
        Me.DetectionTimeLabel.AutoSize = True
        Me.DetectionTimeLabel.ForeColor = System.Drawing.Color.Blue
        Me.DetectionTimeLabel.Location = New System.Drawing.Point(163, 4)
        Me.DetectionTimeLabel.Name = "DetectionTimeLabel"
        Me.DetectionTimeLabel.Size = New System.Drawing.Size(0, 13)
        Me.DetectionTimeLabel.TabIndex = 37
        '
        'DetectionFrameNumber
        '
        Me.DetectionFrameNumber.AutoSize = True
        Me.DetectionFrameNumber.ForeColor = System.Drawing.Color.Blue
        Me.DetectionFrameNumber.Location = New System.Drawing.Point(38, 4)
        Me.DetectionFrameNumber.Name = "DetectionFrameNumber"
        Me.DetectionFrameNumber.Size = New System.Drawing.Size(0, 13)
        Me.DetectionFrameNumber.TabIndex = 28
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(2, 4)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(39, 13)
        Me.Label43.TabIndex = 36
        Me.Label43.Text = "Frame:"
        '
        'DetectionDateLabel
        '
        Me.DetectionDateLabel.AutoSize = True
        Me.DetectionDateLabel.ForeColor = System.Drawing.Color.Blue
        Me.DetectionDateLabel.Location = New System.Drawing.Point(163, 24)
        Me.DetectionDateLabel.Name = "DetectionDateLabel"
        Me.DetectionDateLabel.Size = New System.Drawing.Size(0, 13)
        Me.DetectionDateLabel.TabIndex = 34
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(78, 4)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(87, 13)
        Me.Label42.TabIndex = 35
        Me.Label42.Text = "Acquisition Time:"
        '
        'Detection_Button
        '
        Me.Detection_Button.Location = New System.Drawing.Point(116, 13)
        Me.Detection_Button.Name = "Detection_Button"
        Me.Detection_Button.Size = New System.Drawing.Size(53, 23)
        Me.Detection_Button.TabIndex = 25
        Me.Detection_Button.Text = "Start"
        Me.ToolTip1.SetToolTip(Me.Detection_Button, "Detect anomalies on previously  acquired frames")
        Me.Detection_Button.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(338, 23)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(13, 13)
        Me.Label39.TabIndex = 23
        Me.Label39.Text = "+"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(197, 19)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(57, 13)
        Me.Label40.TabIndex = 22
        Me.Label40.Text = "Sensitivity:"
        '
        'SensitivityTrackbar
        '
        Me.SensitivityTrackbar.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "sensitivitylevel", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.SensitivityTrackbar.Location = New System.Drawing.Point(260, 11)
        Me.SensitivityTrackbar.Maximum = 300
        Me.SensitivityTrackbar.Minimum = 60
        Me.SensitivityTrackbar.Name = "SensitivityTrackbar"
        Me.SensitivityTrackbar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SensitivityTrackbar.Size = New System.Drawing.Size(85, 45)
        Me.SensitivityTrackbar.TabIndex = 21
        Me.SensitivityTrackbar.TickFrequency = 20
        Me.ToolTip1.SetToolTip(Me.SensitivityTrackbar, "Adjust anomaly detection sensitivity. Setting sensitivity value to highest settin" & _
        "g will result in saving every frame .")
        Me.SensitivityTrackbar.Value = My.MySettings.Default.sensitivitylevel
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Location = New System.Drawing.Point(106, 9)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(420, 312)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.GroupBox18)
        Me.TabPage4.Controls.Add(Me.GroupBox17)
        Me.TabPage4.Controls.Add(Me.GroupBox16)
        Me.TabPage4.Controls.Add(Me.GroupBox15)
        Me.TabPage4.Controls.Add(Me.GroupBox14)
        Me.TabPage4.Controls.Add(Me.GroupBox13)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(630, 380)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Advanced"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.NumUpDnSentinel)
        Me.GroupBox18.Controls.Add(Me.Label60)
        Me.GroupBox18.Location = New System.Drawing.Point(439, 12)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(168, 118)
        Me.GroupBox18.TabIndex = 9
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Sentinel Settings"
        '
        'NumUpDnSentinel
        '
        Me.NumUpDnSentinel.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "sentinelADU", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumUpDnSentinel.Location = New System.Drawing.Point(98, 26)
        Me.NumUpDnSentinel.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.NumUpDnSentinel.Minimum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.NumUpDnSentinel.Name = "NumUpDnSentinel"
        Me.NumUpDnSentinel.Size = New System.Drawing.Size(46, 20)
        Me.NumUpDnSentinel.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.NumUpDnSentinel, "Image ADU level for starting and stopping sentinel exposure" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(A lower value will cause camera to sta" & _
        "rt when sky is darker)")
        Me.NumUpDnSentinel.Value = My.MySettings.Default.sentinelADU
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(9, 29)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(85, 13)
        Me.Label60.TabIndex = 0
        Me.Label60.Text = "Start/Stop ADU:"
        Me.ToolTip1.SetToolTip(Me.Label60, "Image ADU level for starting and stopping sentinel exposure. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(A lower value will cause camera to sta" & _
        "rt when sky is darker.)")
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label59)
        Me.GroupBox17.Controls.Add(Me.Label58)
        Me.GroupBox17.Controls.Add(Me.Label57)
        Me.GroupBox17.Controls.Add(Me.Label56)
        Me.GroupBox17.Controls.Add(Me.btnReset)
        Me.GroupBox17.Controls.Add(Me.lblContrast)
        Me.GroupBox17.Controls.Add(Me.lblBrightness)
        Me.GroupBox17.Controls.Add(Me.Label55)
        Me.GroupBox17.Controls.Add(Me.Label54)
        Me.GroupBox17.Controls.Add(Me.Label53)
        Me.GroupBox17.Controls.Add(Me.Label52)
        Me.GroupBox17.Controls.Add(Me.TBarContrast)
        Me.GroupBox17.Controls.Add(Me.TBarBrightness)
        Me.GroupBox17.Location = New System.Drawing.Point(225, 136)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(200, 212)
        Me.GroupBox17.TabIndex = 8
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Image Options"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label59.Location = New System.Drawing.Point(29, 115)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(10, 13)
        Me.Label59.TabIndex = 93
        Me.Label59.Text = "-"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label58.Location = New System.Drawing.Point(29, 54)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(10, 13)
        Me.Label58.TabIndex = 92
        Me.Label58.Text = "-"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label57.Location = New System.Drawing.Point(129, 115)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(13, 13)
        Me.Label57.TabIndex = 91
        Me.Label57.Text = "+"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label56.Location = New System.Drawing.Point(129, 54)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(13, 13)
        Me.Label56.TabIndex = 90
        Me.Label56.Text = "+"
        '
        'btnReset
        '
        Me.btnReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReset.Location = New System.Drawing.Point(53, 162)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(60, 21)
        Me.btnReset.TabIndex = 12
        Me.btnReset.Text = "Reset"
        Me.btnReset.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.btnReset, "Reset brightness and contrast to default values")
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'lblContrast
        '
        Me.lblContrast.BackColor = System.Drawing.Color.White
        Me.lblContrast.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblContrast.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContrast.Location = New System.Drawing.Point(142, 98)
        Me.lblContrast.Name = "lblContrast"
        Me.lblContrast.Size = New System.Drawing.Size(28, 14)
        Me.lblContrast.TabIndex = 11
        Me.lblContrast.Text = "0"
        '
        'lblBrightness
        '
        Me.lblBrightness.BackColor = System.Drawing.Color.White
        Me.lblBrightness.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBrightness.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrightness.Location = New System.Drawing.Point(142, 38)
        Me.lblBrightness.Name = "lblBrightness"
        Me.lblBrightness.Size = New System.Drawing.Size(28, 14)
        Me.lblBrightness.TabIndex = 10
        Me.lblBrightness.Text = "0"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(80, 115)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(9, 13)
        Me.Label55.TabIndex = 9
        Me.Label55.Text = "|"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(80, 54)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(9, 13)
        Me.Label54.TabIndex = 8
        Me.Label54.Text = "|"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(57, 67)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(56, 13)
        Me.Label53.TabIndex = 7
        Me.Label53.Text = "Brightness"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(60, 128)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(46, 13)
        Me.Label52.TabIndex = 5
        Me.Label52.Text = "Contrast"
        '
        'TBarContrast
        '
        Me.TBarContrast.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "tBarCont", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBarContrast.Location = New System.Drawing.Point(32, 96)
        Me.TBarContrast.Maximum = 200
        Me.TBarContrast.Name = "TBarContrast"
        Me.TBarContrast.Size = New System.Drawing.Size(104, 45)
        Me.TBarContrast.TabIndex = 4
        Me.TBarContrast.TickFrequency = 20
        Me.ToolTip1.SetToolTip(Me.TBarContrast, "Adjustment will effect displayed image as well as saved image." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When adjusting contrast, it is bene" & _
        "ficial to adjust brightness also")
        Me.TBarContrast.Value = My.MySettings.Default.tBarCont
        '
        'TBarBrightness
        '
        Me.TBarBrightness.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "tBarBright", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TBarBrightness.Location = New System.Drawing.Point(32, 35)
        Me.TBarBrightness.Maximum = 50
        Me.TBarBrightness.Minimum = -50
        Me.TBarBrightness.Name = "TBarBrightness"
        Me.TBarBrightness.Size = New System.Drawing.Size(104, 45)
        Me.TBarBrightness.TabIndex = 6
        Me.TBarBrightness.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.TBarBrightness, "Adjustment will effect displayed image as well as saved image." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "When adjusting brightness, it is bene" & _
        "ficial to adjust contrast also")
        Me.TBarBrightness.Value = My.MySettings.Default.tBarBright
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.txtboxImageInfo)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 220)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(204, 128)
        Me.GroupBox16.TabIndex = 3
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Image Info"
        '
        'txtboxImageInfo
        '
        Me.txtboxImageInfo.BackColor = System.Drawing.SystemColors.Control
        Me.txtboxImageInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtboxImageInfo.Location = New System.Drawing.Point(13, 25)
        Me.txtboxImageInfo.Multiline = True
        Me.txtboxImageInfo.Name = "txtboxImageInfo"
        Me.txtboxImageInfo.ReadOnly = True
        Me.txtboxImageInfo.Size = New System.Drawing.Size(175, 97)
        Me.txtboxImageInfo.TabIndex = 0
        Me.txtboxImageInfo.Text = "No Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Data"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label36)
        Me.GroupBox15.Controls.Add(Me.NumUpDnExpThreshold)
        Me.GroupBox15.Controls.Add(Me.ckbxDarken)
        Me.GroupBox15.Controls.Add(Me.ckbkxExposureMethod)
        Me.GroupBox15.Location = New System.Drawing.Point(225, 12)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(200, 118)
        Me.GroupBox15.TabIndex = 2
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Exposure Options"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 88)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(113, 13)
        Me.Label36.TabIndex = 97
        Me.Label36.Text = "Auto Exp Target ADU:"
        Me.ToolTip1.SetToolTip(Me.Label36, resources.GetString("Label36.ToolTip"))
        '
        'NumUpDnExpThreshold
        '
        Me.NumUpDnExpThreshold.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "exp_Thrshld", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumUpDnExpThreshold.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumUpDnExpThreshold.Location = New System.Drawing.Point(128, 85)
        Me.NumUpDnExpThreshold.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.NumUpDnExpThreshold.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumUpDnExpThreshold.Name = "NumUpDnExpThreshold"
        Me.NumUpDnExpThreshold.Size = New System.Drawing.Size(46, 20)
        Me.NumUpDnExpThreshold.TabIndex = 96
        Me.ToolTip1.SetToolTip(Me.NumUpDnExpThreshold, resources.GetString("NumUpDnExpThreshold.ToolTip"))
        Me.NumUpDnExpThreshold.Value = My.MySettings.Default.exp_Thrshld
        '
        'ckbxDarken
        '
        Me.ckbxDarken.Checked = My.MySettings.Default.ckbxDarken
        Me.ckbxDarken.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ckbxDarken", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ckbxDarken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ckbxDarken.Location = New System.Drawing.Point(13, 58)
        Me.ckbxDarken.Name = "ckbxDarken"
        Me.ckbxDarken.Size = New System.Drawing.Size(151, 17)
        Me.ckbxDarken.TabIndex = 95
        Me.ckbxDarken.Text = "Darken Sky Background"
        Me.ToolTip1.SetToolTip(Me.ckbxDarken, "This can be useful when imaging in light polluted environments" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Only effective when image stretch is" & _
    " being applied)")
        Me.ckbxDarken.UseVisualStyleBackColor = True
        '
        'ckbkxExposureMethod
        '
        Me.ckbkxExposureMethod.AutoSize = True
        Me.ckbkxExposureMethod.Location = New System.Drawing.Point(13, 28)
        Me.ckbkxExposureMethod.Name = "ckbkxExposureMethod"
        Me.ckbkxExposureMethod.Size = New System.Drawing.Size(112, 17)
        Me.ckbkxExposureMethod.TabIndex = 0
        Me.ckbkxExposureMethod.Text = "Use Internal Timer"
        Me.ToolTip1.SetToolTip(Me.ckbkxExposureMethod, resources.GetString("ckbkxExposureMethod.ToolTip"))
        Me.ckbkxExposureMethod.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.vers_label)
        Me.GroupBox14.Controls.Add(Me.LinkLabel2)
        Me.GroupBox14.Controls.Add(Me.TxtbxProgram)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 115)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(204, 100)
        Me.GroupBox14.TabIndex = 1
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Software Info"
        '
        'vers_label
        '
        Me.vers_label.BackColor = System.Drawing.SystemColors.Control
        Me.vers_label.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.vers_label.Location = New System.Drawing.Point(13, 25)
        Me.vers_label.Name = "vers_label"
        Me.vers_label.ReadOnly = True
        Me.vers_label.Size = New System.Drawing.Size(169, 42)
        Me.vers_label.TabIndex = 93
        Me.vers_label.Text = "SkyEye Capture version 1.1.0.230" & Global.Microsoft.VisualBasic.ChrW(10) & "©Example Optics Works 2016"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(11, 71)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(94, 13)
        Me.LinkLabel2.TabIndex = 92
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Check for updates"
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, "Click to check if there is a newer version of SkyEye Capture available for downlo" & _
        "ading.")
        '
        'TxtbxProgram
        '
        Me.TxtbxProgram.BackColor = System.Drawing.SystemColors.Control
        Me.TxtbxProgram.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtbxProgram.Location = New System.Drawing.Point(13, 22)
        Me.TxtbxProgram.Multiline = True
        Me.TxtbxProgram.Name = "TxtbxProgram"
        Me.TxtbxProgram.Size = New System.Drawing.Size(169, 52)
        Me.TxtbxProgram.TabIndex = 0
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.txtbxCameraInfo)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(204, 98)
        Me.GroupBox13.TabIndex = 0
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Camera Info"
        '
        'txtbxCameraInfo
        '
        Me.txtbxCameraInfo.BackColor = System.Drawing.SystemColors.Control
        Me.txtbxCameraInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtbxCameraInfo.Location = New System.Drawing.Point(13, 25)
        Me.txtbxCameraInfo.Multiline = True
        Me.txtbxCameraInfo.Name = "txtbxCameraInfo"
        Me.txtbxCameraInfo.ReadOnly = True
        Me.txtbxCameraInfo.Size = New System.Drawing.Size(169, 59)
        Me.txtbxCameraInfo.TabIndex = 1
        Me.txtbxCameraInfo.Text = "No Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Data" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No Data"
        '
        'PlaceholderDialog
        '
        Me.PlaceholderDialog.FileName = "OpenFileDialog1"
        '
        'DarknessCheckTimer
        '
        '
        'WebserverLabelTimer
        '
        '
        'UploadFinished
        '
        '
        'Error_Timer
        '
        '
        'TimerFileDelete
        '
        '
        'TimerMovieProcess
        '
        '
        'TimerUploadRetry
        '
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'DarkLabelTimer
        '
        '
        'TakeDarkLabelTimer
        '
        '
        'MovieFileDialogBox
        '
        Me.MovieFileDialogBox.FileName = "OpenFileDialog1"
        '
        'ExposureProgressTimer
        '
        '
        'ExposureTimeDelay
        '
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 15000
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 100
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Location = New System.Drawing.Point(632, 113)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(183, 150)
        Me.PictureBox3.TabIndex = 7
        Me.PictureBox3.TabStop = False
        '
        'picCapture
        '
        Me.picCapture.BackColor = System.Drawing.SystemColors.Control
        Me.picCapture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picCapture.Location = New System.Drawing.Point(632, 113)
        Me.picCapture.Name = "picCapture"
        Me.picCapture.Size = New System.Drawing.Size(183, 150)
        Me.picCapture.TabIndex = 7
        Me.picCapture.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(245, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(320, 240)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'BackgroundWorker2
        '
        '
        'TimerProgressBar
        '
        '
        'timerExp
        '
        '
        'BackgroundWorker3
        '
        '
        'BackgroundWorker4
        '
        '
        'BackgroundWorker5
        '
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(638, 406)
        Me.Controls.Add(Me.OptionTab)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.picCapture)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(654, 444)
        Me.MinimumSize = New System.Drawing.Size(654, 444)
        Me.Name = "Form1"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SkyEye Capture"
        Me.OptionTab.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.TrackbarStretch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.X10Toggle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.AutoExposureTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DelayNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExposureNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.MainPreviewWindow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.UploadNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FrameRateNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FrameCountUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.SensitivityTrackbar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        CType(Me.NumUpDnSentinel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        CType(Me.TBarContrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBarBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.NumUpDnExpThreshold, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCapture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
