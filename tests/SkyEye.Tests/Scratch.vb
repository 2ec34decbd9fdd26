''' <summary>Folders for a test's frames, scenes and FTP root, made afresh each time.</summary>
Friend Module Scratch
    Friend Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "skyeye-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function
End Module
