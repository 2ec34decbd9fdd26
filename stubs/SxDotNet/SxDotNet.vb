'################################################################################
'Stand-in for the all-sky camera and its library SxDotNet, which are not here. It is not
'the maker's library: it holds only what SkyEye Capture calls. One camera answers, with a
'1392 x 1040 sensor. An exposure waits out its exposure time and reads out the scene: the
'image files in the folder named by the environment variable SXDOTNET_SCENE, the next file
'for each exposure (the folder is read again each time), or an even grey night sky when the
'variable is unset. The level grows with the exposure time.
'################################################################################

''' <summary>What the camera tells about itself when it is opened.</summary>
Public Structure sxInfoPack
    Public model As String
    Public imageWidth As Integer
    Public imageHeight As Integer
End Structure

''' <summary>One exposure: the camera, the area read out and the exposure time in milliseconds.</summary>
Public Structure sxExposurePack
    Public camHandle As IntPtr
    Public flags As Integer
    Public useGuider As Boolean
    Public useGated As Boolean
    Public xOffset As Integer
    Public yOffset As Integer
    Public xBin As Integer
    Public yBin As Integer
    Public imageWidth As Integer
    Public imageHeight As Integer
    Public exposureTime As UInteger
End Structure

Public Module SxSDKAccess
    Friend ReadOnly CameraHandle As New IntPtr(1)
    Friend CameraOpen As Boolean

    ''' <summary>Opens every camera found, puts their handles in handles and returns how many.</summary>
    Public Function sxOpen(ByVal cameraHandles() As IntPtr) As Integer
        cameraHandles(0) = CameraHandle
        CameraOpen = True
        Return 1
    End Function

    Public Function sxGetCameraInfo(ByVal handle As IntPtr) As sxInfoPack
        CheckHandle(handle)
        Dim info As sxInfoPack
        info.model = "SX stand-in camera"
        info.imageWidth = 1392
        info.imageHeight = 1040
        Return info
    End Function

    Public Sub sxClose(ByVal handle As IntPtr)
        CheckHandle(handle)
        CameraOpen = False
    End Sub

    Friend Sub CheckHandle(ByVal handle As IntPtr)
        If Not CameraOpen Or handle <> CameraHandle Then Throw New InvalidOperationException("No open camera at handle " & handle.ToString())
    End Sub
End Module

Public Class sxUtilities
    Private Shared exposureEnd As DateTime

    ''' <summary>Starts an exposure of the given milliseconds on the camera's own timer.</summary>
    Public Shared Sub setTimer(ByVal handle As IntPtr, ByVal milliseconds As UInteger)
        SxSDKAccess.CheckHandle(handle)
        exposureEnd = DateTime.Now.AddMilliseconds(milliseconds)
    End Sub

    ''' <summary>Milliseconds left of the exposure on the camera's timer; 0 once it has run out.</summary>
    Public Shared Function getTimer(ByVal handle As IntPtr) As UInteger
        SxSDKAccess.CheckHandle(handle)
        Return CUInt(Math.Max(0, Math.Ceiling((exposureEnd - DateTime.Now).TotalMilliseconds)))
    End Function
End Class

Public Class sxImage
    Private Shared sceneIndex As Integer

    ''' <summary>Exposes for pack.exposureTime, then reads out 16-bit levels (0 to 65535).</summary>
    Public Shared Function makeImage(ByVal pack As sxExposurePack, ByVal buffer() As UShort) As Integer
        SxSDKAccess.CheckHandle(pack.camHandle)
        Threading.Thread.Sleep(CInt(pack.exposureTime))
        Return readImage(pack, buffer)
    End Function

    ''' <summary>Exposes for pack.exposureTime, then reads out signed 15-bit levels (1 to 32767).</summary>
    Public Shared Function makeImage(ByVal pack As sxExposurePack, ByVal buffer() As Short) As Integer
        SxSDKAccess.CheckHandle(pack.camHandle)
        Threading.Thread.Sleep(CInt(pack.exposureTime))
        Dim levels() As Integer = ReadScene(pack)
        For i As Integer = 0 To levels.Length - 1
            buffer(i) = CShort(Math.Max(1, levels(i) * 128))
        Next
        Return levels.Length
    End Function

    ''' <summary>Reads out the exposure that ran on the camera's timer into 16-bit levels.</summary>
    Public Shared Function readImage(ByVal pack As sxExposurePack, ByVal buffer() As UShort) As Integer
        SxSDKAccess.CheckHandle(pack.camHandle)
        Dim levels() As Integer = ReadScene(pack)
        For i As Integer = 0 To levels.Length - 1
            buffer(i) = CUShort(levels(i) * 257)
        Next
        Return levels.Length
    End Function

    ''' <summary>
    ''' The 8-bit level of each pixel, row by row: the scene's grey level for a one-second
    ''' exposure, times the exposure in seconds, up to 255.
    ''' </summary>
    Private Shared Function ReadScene(ByVal pack As sxExposurePack) As Integer()
        Dim width As Integer = pack.imageWidth, height As Integer = pack.imageHeight
        Dim seconds As Double = pack.exposureTime / 1000.0
        Dim levels(width * height - 1) As Integer
        Dim folder As String = Environment.GetEnvironmentVariable("SXDOTNET_SCENE")
        If String.IsNullOrEmpty(folder) Then
            For i As Integer = 0 To levels.Length - 1
                levels(i) = Math.Min(255, CInt(12 * seconds))
            Next
            Return levels
        End If

        Dim files() As String = Directory.GetFiles(folder).OrderBy(Function(f) f).ToArray()
        If files.Length = 0 Then Throw New FileNotFoundException("No scene image in " & folder)
        Dim file As String = files(sceneIndex Mod files.Length)
        sceneIndex += 1
        Using scene As New Bitmap(file), frame As New Bitmap(width, height, PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(frame)
                g.DrawImage(scene, 0, 0, width, height)
            End Using
            Dim data As BitmapData = frame.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
            Dim bytes(data.Stride * height - 1) As Byte
            Marshal.Copy(data.Scan0, bytes, 0, bytes.Length)
            frame.UnlockBits(data)
            For y As Integer = 0 To height - 1
                For x As Integer = 0 To width - 1
                    levels(y * width + x) = Math.Min(255, CInt(bytes(y * data.Stride + x * 3 + 1) * seconds))
                Next
            Next
        End Using
        Return levels
    End Function
End Class
