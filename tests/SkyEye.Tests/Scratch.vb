''' <summary>Folders for a test's frames, scenes and FTP root, made afresh each time.</summary>
Friend Module Scratch
    Friend Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "skyeye-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Fname as the image path dialog makes it: the folder, "\", the name without ".jpg".</summary>
    Friend Function FrameName(ByVal folder As String) As String
        Return folder & "\sky"
    End Function

    ''' <summary>Points the camera stand-in (SXDOTNET_SCENE) at a scene of one even grey level, with a bright star where one is given.</summary>
    Friend Sub ShowScene(ByVal folder As String, ByVal level As Integer, Optional ByVal star As Rectangle = Nothing)
        For Each old In Directory.GetFiles(folder)
            File.Delete(old)
        Next
        Using scene As New Bitmap(1392, 1040)
            Using g = Graphics.FromImage(scene)
                g.Clear(Color.FromArgb(level, level, level))
                g.FillRectangle(Brushes.White, star)
            End Using
            scene.Save(Path.Combine(folder, "sky.png"), Imaging.ImageFormat.Png)
        End Using
        Environment.SetEnvironmentVariable("SXDOTNET_SCENE", folder)
    End Sub

    ''' <summary>A 24-bit frame as the camera code builds it, every pixel at the given grey level.</summary>
    Friend Function GreyFrame(ByVal width As Integer, ByVal height As Integer, ByVal level As Integer) As Bitmap
        Dim frame As New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb)
        Using g = Graphics.FromImage(frame)
            g.Clear(Color.FromArgb(level, level, level))
        End Using
        Return frame
    End Function

    ''' <summary>Whether two pictures have the same colour at their top left pixel.</summary>
    Friend Function SameColour(ByVal a As Image, ByVal b As Image) As Boolean
        Return CType(a, Bitmap).GetPixel(0, 0) = CType(b, Bitmap).GetPixel(0, 0)
    End Function
End Module
