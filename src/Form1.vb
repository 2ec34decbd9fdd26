Imports System.IO
Imports System.Threading
Imports System.Object
Imports System.Drawing
Imports System.Text
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports ActiveHomeScriptLib
Imports SxDotNet
Imports System.Security.Permissions
Imports System.Data.SqlClient
Imports System.Net.Sockets

'################################################################################
'Namespace Contains Main Form and all auxillary forms.
'################################################################################

'Class is the main function library, containing all magic.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field below is declared WithEvents, so handlers elsewhere in the partial class
    ''' can attach to it with a Handles clause. Assigning a new object to such a field detaches
    ''' those handlers from the old object and attaches them to the new one. Friend makes the field
    ''' visible throughout the assembly.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    ''' <summary>
    ''' A PictureBox paints whatever Bitmap is assigned to its Image property, so that Bitmap must
    ''' stay undisposed while it is still assigned there.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents picCapture As System.Windows.Forms.PictureBox
    Friend WithEvents sfdImage As System.Windows.Forms.SaveFileDialog

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' ComboBox.SelectedIndex is -1 and SelectedItem is Nothing while no entry is chosen, so
    ''' readers of this control have to allow for that case.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents OptionTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents MainPreviewWindow As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A CheckBox raises CheckedChanged both when the user clicks it and when code sets Checked, so
    ''' setting it from code also runs any attached handler.
    ''' </summary>
    Friend WithEvents AutoStartCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents Startbtn As System.Windows.Forms.Button
    Friend WithEvents Placeholdertextbox As System.Windows.Forms.TextBox
    Friend WithEvents Placeholdebtn As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents IncrementFilesCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and must lie between Minimum and Maximum; setting it
    ''' outside that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents ExposureNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents PlaceholderDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents AduValueLabel As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread through the message loop, so its
    ''' handler may touch controls directly. A long Tick handler also blocks the form while it runs.
    ''' </summary>
    Friend WithEvents DarknessCheckTimer As System.Windows.Forms.Timer
    Friend WithEvents CameraStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents WebserverResponseLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HostnameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents UploadNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents WebHostTestbtn As System.Windows.Forms.Button
    Friend WithEvents WebserverLabelTimer As System.Windows.Forms.Timer
    Friend WithEvents connectBtn As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents WebServerStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DaynightCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents ImagePathButton As System.Windows.Forms.Button
    Friend WithEvents ImagePathTextbox As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents InternetHostCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FrameCountUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FrameRateNumericUpDown As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' ProgressBar.Value must lie between Minimum and Maximum. A value outside that range throws
    ''' ArgumentOutOfRangeException, so clamp a computed percentage before assigning it.
    ''' </summary>
    Friend WithEvents UpdateProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents UploadFinished As System.Windows.Forms.Timer
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents FtpBrowserButton As System.Windows.Forms.Button
    Friend WithEvents ServerPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FullScreenButton As System.Windows.Forms.Button
    Friend WithEvents Error_Timer As System.Windows.Forms.Timer
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents DelayNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TimerFileDelete As System.Windows.Forms.Timer
    Friend WithEvents TimerMovieProcess As System.Windows.Forms.Timer
    Friend WithEvents MovieStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents MovieCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    ''' <summary>
    ''' This bar follows the same Minimum-to-Maximum rule for Value as UpdateProgressBar.
    ''' </summary>
    Friend WithEvents MovieProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents MovieFormatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TimerUploadRetry As System.Windows.Forms.Timer
    Friend WithEvents DarkFrameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a thread-pool thread, which must not touch controls. When
    ''' the worker is created on the UI thread, ProgressChanged and RunWorkerCompleted are raised
    ''' back on that thread. RunWorkerAsync throws InvalidOperationException if the worker is
    ''' already busy.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DarkLabelTimer As System.Windows.Forms.Timer
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents DarkRoutineButton As System.Windows.Forms.Button
    Friend WithEvents DarkAcquisitionLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents TakeDarkLabelTimer As System.Windows.Forms.Timer
    Friend WithEvents MovieFileDialogBox As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ExposureProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ExposureProgressTimer As System.Windows.Forms.Timer
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ExposureTimeDelay As System.Windows.Forms.Timer
    Friend WithEvents xLocation As System.Windows.Forms.Label
    Friend WithEvents yLocation As System.Windows.Forms.Label
    Friend WithEvents MagLabel As System.Windows.Forms.Label
    Friend WithEvents DetectAnomalyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    ''' <summary>
    ''' TrackBar.Value is an Integer bounded by Minimum and Maximum. Setting it outside that range
    ''' throws ArgumentOutOfRangeException, and every change raises ValueChanged.
    ''' </summary>
    Friend WithEvents SensitivityTrackbar As System.Windows.Forms.TrackBar
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Detection_Button As System.Windows.Forms.Button
    Friend WithEvents DetectionStatusLabel As System.Windows.Forms.Label
    Friend WithEvents DetectionFrameNumber As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents DetectionLocationLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents MainDetectionLocLabel As System.Windows.Forms.Label
    Friend WithEvents DetectionDateLabel As System.Windows.Forms.Label
    Friend WithEvents MainObjectLabel As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DetectionMovieCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents DetectionTimeLabel As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DetectionADULabel As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents MagDetectionLabel As System.Windows.Forms.Label
    Friend WithEvents xDetectionLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    ''' <summary>
    ''' X10Toggle is a PictureBox, not a button, so it reacts to clicks through its Click or
    ''' MouseClick events rather than a button's behaviour.
    ''' </summary>
    Friend WithEvents X10Toggle As System.Windows.Forms.PictureBox
    Friend WithEvents AnomalySensitivityValueLabel As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents AutoExposureCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents AutoExposureTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents DateStampCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents ckbxAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' TimerProgressBar is a Timer despite its name. It ticks on the UI thread like the other
    ''' Windows Forms timers.
    ''' </summary>
    Friend WithEvents TimerProgressBar As System.Windows.Forms.Timer
    Friend WithEvents timerExp As System.Windows.Forms.Timer
    Friend WithEvents DarkProcessLabel As System.Windows.Forms.Label
    Friend WithEvents TrackbarStretch As System.Windows.Forms.TrackBar
    Friend WithEvents Tracklbl As System.Windows.Forms.Label
    Friend WithEvents AutoExposureTrackbarLbl As System.Windows.Forms.Label
    ''' <summary>
    ''' BackgroundWorker3 follows the same threading rules as BackgroundWorker1: only its
    ''' ProgressChanged and RunWorkerCompleted handlers may safely update controls.
    ''' </summary>
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents pixValLbl As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents txtbxCameraInfo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtbxProgram As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents ckbkxExposureMethod As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' vers_label is a RichTextBox, not a Label, so its text can be formatted and, unless ReadOnly
    ''' is set, edited by the user.
    ''' </summary>
    Friend WithEvents vers_label As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents txtboxImageInfo As System.Windows.Forms.TextBox
    Friend WithEvents ckbxDarken As System.Windows.Forms.CheckBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents NumUpDnExpThreshold As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents TBarContrast As System.Windows.Forms.TrackBar
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents TBarBrightness As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents lblContrast As System.Windows.Forms.Label
    Friend WithEvents lblBrightness As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents NumUpDnSentinel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker5 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel4 As System.Windows.Forms.Panel

    'Global Variables Start--------------------------------------------------------------------------------------------------------------- 
    Public bmap As System.Drawing.Bitmap
    Public CameraConnected As Boolean
    Public Fname As String
    Public Filecounter As Integer 'This global counter is used to assign a filename to the image based upon the current count of files in the main image directory. This can be reset by the bang button in the event that someone removes or deletes the files.
    Public PlaceholderImage As String
    Public ADU_Average As Integer
    Public ExposureCount As Integer
    Public DarkEnough As Boolean
    Public HostName As String
    Public Username As String
    Public Password As String
    Public HostConnected As Boolean
    Public q As Integer
    Public r As Integer
    ''' <summary>
    ''' StopExposure is an Integer, while ExposureStop further down is a separate Boolean and
    ''' abortExposure is a third field. Setting one does not change the others.
    ''' </summary>
    Public StopExposure As Integer
    Public WebHostToggle As Integer
    Public u As Integer
    Public FilenameOnly As String
    Public SentinelOn As Integer
    Public Overwrite_On As Integer
    Public ftp_filename As String
    Public TargetPath As String
    Public Dark_Subtract_On As Boolean    'boolean value for determining whether dark subtraction is activated
    Public ADU_Gross As Integer
    Public ImageFileCounter As Integer
    Public TakeDarkRoutine As Boolean
    Public BrightnessValue As Single
    Public DarkCounter As Integer
    Public ImageReady As Boolean
    ''' <summary>
    ''' Assigning one Bitmap field to another, as between DarkBitmap, bmap or TempBmap, copies the
    ''' reference only. Both names then share the same pixels, and disposing through one invalidates
    ''' the other.
    ''' </summary>
    Public DarkBitmap As Bitmap
    Public PlaceHolderReady As Boolean
    Public DaylightStop As Boolean
    Public ZoomToggle As Integer
    Public Noise_Reduction_On As Integer
    Public Bin As Integer
    Public LogoBmap As Bitmap
    Public templabel As String
    Public labelcounter As Integer
    Public TempExposureInterval As Integer
    Public BinningOn As Integer
    ''' <summary>
    ''' UInteger holds 0 to 4294967295. Converting a negative or larger value into it throws
    ''' OverflowException, because Visual Basic checks integer overflow by default.
    ''' </summary>
    Public CameraShutterTime As UInteger
    Public TempBmap As Bitmap
    ''' <summary>
    ''' Filling this field from a NumericUpDown needs a Decimal-to-UInteger conversion. CUInt rounds
    ''' halves to the nearest even number (2.5 becomes 2) and throws for negative values.
    ''' </summary>
    Public ExposureUpDown As UInteger
    Public brightnessFlag As Boolean
    ''' <summary>
    ''' Point is a structure, so assigning PictureLocation copies X and Y. Changing the copy leaves
    ''' the original untouched.
    ''' </summary>
    Public PictureLocation As Point
    Public Magnitude As Double
    Public Result As Integer
    Public camindex As Integer
    Public imageflag As Boolean
    Public imagememflag As Boolean
    Public abortExposure As Boolean
    Public Savedpath As String
    Public FileCount As Integer
    Public CodecType As String
    Public FormatType As String
    Public LibraryType As String
    Public fps As Integer
    Public ProcessInterval As Integer
    Public Movieready As Boolean
    Public MovieTargetPath As String
    Public MovieName As String
    Public MovieNamePath As String
    Public Countdown As Integer
    Public CountdownReady As Boolean
    Public SecondsLeft As String
    Public binMultiplier As Integer
    ''' <summary>
    ''' current_bmap and prev_bmap are separate references. Writing prev_bmap = current_bmap makes
    ''' both name the same image rather than keeping an earlier frame.
    ''' </summary>
    Public current_bmap As Bitmap
    Public prev_bmap As Bitmap
    Public PathString As String
    Public Filenumber As Integer
    Public MaxFileNumber As Integer
    Public sensitivity As Integer
    Public AnomalyFileNumber As Integer
    Public pixeldetected As Boolean
    Public pixel_x As Integer
    Public pixel_y As Integer
    Public newbmap As Bitmap
    Public subcounter As Integer
    Public TempString As String
    Public scanPause As Integer
    Public startButtontoggle As Integer
    Public MyNewPath As String
    Public GlobalDirectoryName As String
    Public DetectionRunning As Boolean
    Public oldSavedPath As String
    Public oldselectedmoviefilename As String
    Public tempFtpPath As String
    Public ManualDetectionOn As Boolean
    Public BrightnessCheck As Integer
    Public TempDateString As String
    Public dark_file_counter As Integer
    ''' <summary>
    ''' UInt32 is the same type as UInteger, so exposureTime and CameraShutterTime share the 0 to
    ''' 4294967295 range and the overflow rule.
    ''' </summary>
    Public exposureTime As UInt32
    Public CurrentCameraStatusText As String
    Public ExposureStop As Boolean
    Public StandardMovieReady As Boolean
    Public Tickmark As Integer
    Public TickMarkDot As String
    Public DetectionDirectory As String
    Public TempTime As String
    Public AnomalyMovieMade As Boolean
    ''' <summary>
    ''' FirstRun starts False until some code sets it, so any first-run branch depends on it being
    ''' assigned explicitly.
    ''' </summary>
    Public FirstRun As Boolean
    ''' <summary>
    ''' Long is a signed 64-bit integer, wider than the Integer fields around it. Narrowing it back
    ''' to Integer throws OverflowException for values outside the Integer range.
    ''' </summary>
    Public lngreturn As Long
    Public TempCode As String
    Public X10Click As Integer          'Click counter for the AH X10 toggle. 
    ''' <summary>
    ''' With no As clause this field is typed Object, so calls made through it are late bound and
    ''' resolved only at run time. Dim at class level makes it, and the next two fields, Private to
    ''' Form1.
    ''' </summary>
    Dim ActiveHomeTraffic
    Dim AHEvents As String
    Dim ReturnedCode As String
    Public GammaValueChanged As Boolean
    Public ImageAdjustCount As Integer
    Public ImageCountMax As Integer
    Public Dummy As Integer
    Public SentinelADU As Integer
    Public ADU_Check As Boolean
    Public ADU_CheckLogic As Integer
    Public UpperLimit As Integer
    Public LowerLimit As Integer
    ''' <summary>
    ''' Image_Start_Time and Image_Start_Date are stored as text rather than DateTime. Comparing or
    ''' sorting them compares characters unless they are parsed first.
    ''' </summary>
    Public Image_Start_Time As String
    Public Start_Exposure_Value As Integer
    Public AutoExposureDelta As Integer
    ''' <summary>
    ''' One As clause covers both names here, so ADUIncreasing and ADUDecreasing are each a separate
    ''' Boolean that starts False.
    ''' </summary>
    Public ADUIncreasing, ADUDecreasing As Boolean
    Public Image_Start_Date As String
    Public FrameNumberString As String
    Public FramePadding As String
    ''' <summary>
    ''' System.Drawing.Bitmap is the same type as the bare Bitmap used by other fields, because
    ''' System.Drawing is imported at the top.
    ''' </summary>
    Public AnomalyDisplayBitmap As System.Drawing.Bitmap
    Public ErrorMessage As String
    Public DateStampOn As Boolean
    Public DetectAnomalyOn As Boolean
    Public IncrementFilesOn As Boolean
    Public MovieOn As Boolean
    Public AnomalyMovieOn As Boolean
    ''' <summary>
    ''' Shared fields have one copy for the whole application domain, shared by every Form1
    ''' instance. They can be reached as Form1.UploadFile without an instance and keep their values
    ''' if a new Form1 is created.
    ''' </summary>
    Public Shared UploadFile As String
    ''' <summary>
    ''' ftpPath is Shared like UploadFile. Code on a background thread and on the UI thread
    ''' therefore sees the same single value.
    ''' </summary>
    Public Shared ftpPath As String
    Public exposureCompleted As Boolean 'please view these two variables in imagesequence. 
    Public BrightnessMouseDown As Boolean
    Public retrycounter As Integer
    ''' <summary>
    ''' This initializer runs in each Form1 constructor before the rest of the constructor body, so
    ''' the field reads True before any upload has been attempted.
    ''' </summary>
    Public UploadSuccess As Boolean = True 'set False by a failed upload, back to True once its status is shown
    ''' <summary>
    ''' Being Shared and uninitialized, this flag starts False once per application domain, not once
    ''' per form.
    ''' </summary>
    Public Shared anomalyMovieCompleted As Boolean 'prevent the movie from being incremented twice. 

    ' Global variables End ----------------------------------------------------------------------------------------------------------- 


    'Required for communication with AH.


End Class
