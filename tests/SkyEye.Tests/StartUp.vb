''' <summary>
''' Opens Form1 the way My.Application starts the program (OnCreateMainForm, then shown), in a
''' home folder of the tests' own (test.runsettings), with a fresh error log and, unless a test
''' keeps them, the settings' defaults.
''' </summary>
Friend Class StartUp
    Inherits Global.SkyEye.My.MyApplication

    Friend Shared ReadOnly DataFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "gallavex", "skyeye_data")
    Friend Shared ReadOnly ErrorLog As String = Path.Combine(DataFolder, "errorlog.txt")

    Friend Shared Function OpenMainForm(Optional ByVal keepSettings As Boolean = False) As Global.SkyEye.Form1
        If File.Exists(ErrorLog) Then File.Delete(ErrorLog)
        If Not keepSettings Then
            Dim settings = Global.SkyEye.My.MySettings.Default
            For Each setting As Configuration.SettingsProperty In settings.Properties
                settings(setting.Name) = Convert.ChangeType(setting.DefaultValue, setting.PropertyType, Globalization.CultureInfo.InvariantCulture)
            Next
        End If
        Dim app As New StartUp()
        app.OnCreateMainForm()
        Dim form As Global.SkyEye.Form1 = app.MainForm
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Runs the body on the UI thread with Form1 opened as the program opens it, and closes it after.</summary>
    Friend Shared Sub WithMainForm(ByVal body As Action(Of Global.SkyEye.Form1))
        Ui.Run(Sub()
                   Dim form = OpenMainForm()
                   Try
                       body(form)
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>What the program logged since the form was opened.</summary>
    Friend Shared Function LoggedErrors() As String
        Return If(File.Exists(ErrorLog), File.ReadAllText(ErrorLog), "")
    End Function
End Class
