''' <summary>
''' Runs the program against the local FTP host from FtpHost. One test browses the host in Form2,
''' chooses a folder and name, then captures until the frame arrives there. The other connects to a
''' port where nothing listens and checks every sign of failure.
''' </summary>
Public Class FtpTests

    ''' <summary>
    ''' Gives the text of each browser row. Folders appear as "&lt;Folder&gt;" followed by three
    ''' spaces and the name.
    ''' </summary>
    Private Shared Function Listed(ByVal browser As Global.SkyEye.Form2) As String()
        Return browser.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub PathToHostListsTheHostAndEachFrameIsUploadedToTheChosenPath()
        ' The host root is given a folder holding one file and a loose file, so the listing has to
        ' show both kinds of entry.
        Directory.CreateDirectory(Path.Combine(FtpHost.Root, "night"))
        File.WriteAllText(Path.Combine(FtpHost.Root, "night", "old.jpg"), "old")
        File.WriteAllText(Path.Combine(FtpHost.Root, "readme.txt"), "readme")
        Dim folder = Scratch.NewFolder()
        StartUp.WithMainForm(
            Sub(form)
                FtpHost.Connect(form)
                Dim browser = Global.SkyEye.My.MyProject.Forms.Form2
                ' Connecting is enough to open the browser; no other step shows it.
                Assert.True(browser.Visible)
                Assert.Contains("<Folder>   night", Listed(browser))
                Assert.Contains("readme.txt", Listed(browser))

                browser.ListView1.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "<Folder>   night").Selected = True
                ' Activating the selected folder row replaces the listing with that folder's
                ' contents only.
                Ui.Raise(browser.ListView1, "OnItemActivate", EventArgs.Empty)
                Assert.Equal(New String() {"old.jpg"}, Listed(browser))
                browser.FileNameTextBox.Text = "sky"
                browser.OKButton.PerformClick()
                Assert.Equal("ftp://" & FtpHost.Host & "/night/sky.jpg", form.TargetPath)

                form.OptionTab.SelectedTab = form.TabPage3
                form.connectBtn.PerformClick()
                form.Fname = Scratch.FrameName(folder)
                ' Auto exposure is off, so the exposure set on the form stays fixed while frames
                ' are taken.
                form.AutoExposureCheckbox.Checked = False
                form.DaynightCheckbox.Checked = True
                form.Startbtn.PerformClick()
                Ui.WaitFor(Function() File.Exists(Path.Combine(FtpHost.Root, "night", "sky.jpg")))
                form.Startbtn.PerformClick()
                Ui.WaitFor(Function() Not form.BackgroundWorker2.IsBusy)
                Using frame As New Bitmap(Path.Combine(FtpHost.Root, "night", "sky.jpg"))
                    ' The uploaded file is the full 1392 by 1040 frame, the size of the scene
                    ' Scratch writes.
                    Assert.Equal(New Size(1392, 1040), frame.Size)
                End Using
                ' The upload path logged nothing to the error log.
                Assert.Equal("", StartUp.LoggedErrors())
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectToAPortWhereNoHostAnswersSaysCheckSettings()
        ' FreePort releases its probe socket, so nothing is listening on this port.
        Dim closedPort = FtpHost.FreePort()
        StartUp.WithMainForm(
            Sub(form)
                form.OptionTab.SelectedTab = form.TabPage1
                form.InternetHostCheckbox.Checked = True
                form.HostnameTextBox.Text = "127.0.0.1:" & closedPort
                form.UsernameTextBox.Text = FtpHost.User
                form.PasswordTextBox.Text = FtpHost.Secret
                form.WebHostTestbtn.PerformClick()
                ' The browser is closed in case the click opened it, before the failure is
                ' awaited.
                Global.SkyEye.My.MyProject.Forms.Form2.Close()
                Ui.WaitFor(Function() form.WebserverResponseLabel.Text = "Check settings")
                ' A failed connect resets all of it: the status reads "Not Connected",
                ' HostConnected is False and the button reads "Connect" again.
                Assert.Equal("Not Connected", form.WebServerStatusLabel.Text)
                Assert.False(form.HostConnected)
                Assert.Equal("Connect", form.WebHostTestbtn.Text)
            End Sub)
    End Sub

End Class
