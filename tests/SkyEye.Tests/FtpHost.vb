''' <summary>
''' A real FTP host for the tests: Debian's python3-pyftpdlib on 127.0.0.1, started once and
''' stopped when the tests end, serving a scratch folder to the user skyeye.
''' </summary>
Friend Module FtpHost
    Friend Const User As String = "skyeye"
    Friend Const Secret As String = "night-sky"
    Private server As Process
    Private rootFolder As String
    Private hostAndPort As String

    Friend ReadOnly Property Root As String
        Get
            Start()
            Return rootFolder
        End Get
    End Property

    Friend ReadOnly Property Host As String
        Get
            Start()
            Return hostAndPort
        End Get
    End Property

    ''' <summary>A port on 127.0.0.1 where nothing listens.</summary>
    Friend Function FreePort() As Integer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
    End Function

    Private Sub Start()
        If server IsNot Nothing Then Exit Sub
        rootFolder = Scratch.NewFolder()
        Dim port = FreePort()
        ' The server is stopped when the tests' process ends and its standard input closes.
        server = Process.Start(New ProcessStartInfo("/bin/sh", String.Format("-c ""/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p {0} -w -d {1} -u {2} -P {3} >/dev/null 2>&1 & cat >/dev/null; kill $!""", port, rootFolder, User, Secret)) With {.UseShellExecute = False, .RedirectStandardInput = True, .WorkingDirectory = rootFolder})
        hostAndPort = "127.0.0.1:" & port
        For attempt = 1 To 200
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                    Exit Sub
                End Using
            Catch ex As Net.Sockets.SocketException
                Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException("The FTP server did not start")
    End Sub

    ''' <summary>Enters the host's credentials and clicks Connect on the Settings tab, as a user does.</summary>
    Friend Sub Connect(ByVal form As Global.SkyEye.Form1)
        form.OptionTab.SelectedTab = form.TabPage1
        form.InternetHostCheckbox.Checked = True
        form.HostnameTextBox.Text = Host
        form.UsernameTextBox.Text = User
        form.PasswordTextBox.Text = Secret
        form.WebHostTestbtn.PerformClick()
        Ui.WaitFor(Function() form.WebServerStatusLabel.Text = "Connected")
    End Sub
End Module
