'################################################################################
'Form2: the "Path to Host" form. It lists the FTP host's folders and files (as Form1's
'Test_WebHost does) and puts the chosen file's full URL into Form1's FTP path.
'################################################################################
Public Class Form2

    Public CurrentFolder As String = ""   'folder on the host being listed, "" or ending in "/"

    Public Sub Get_Directory_List()

        Dim ftpRequest As System.Net.FtpWebRequest = System.Net.FtpWebRequest.Create("ftp://" & Form1.HostName & "/" & CurrentFolder)
        ftpRequest.Credentials = New System.Net.NetworkCredential(Form1.Username, Form1.Password)
        ' NLST returns bare names, one per line, with no file or folder flag, so the loop below
        ' has to infer the type from the name.
        ftpRequest.Method = "NLST"
        Dim Reader As System.IO.StreamReader
        Dim line As String
        Try
            ' The list is cleared before the request is sent, so a listing that fails leaves the
            ' list empty and the folder label unchanged.
            ListView1.Items.Clear()
            Reader = New System.IO.StreamReader(ftpRequest.GetResponse().GetResponseStream())
            line = Reader.ReadLine()
            Do While Not line Is Nothing
                ' The type is decided only by a dot in the name: "night" is listed as "<Folder>
                ' night" and "sky.jpg" as a plain file.
                If Not line.Contains(".") Then
                    ListView1.Items.Add("<Folder>   " & line)
                Else
                    ListView1.Items.Add(line)
                End If
                line = Reader.ReadLine()
            Loop
            Reader.Close()
            FolderLabel.Text = "/" & CurrentFolder
        Catch ex As Exception
            ' Failures are not shown in this form. The exception text, tagged with this method's
            ' name, goes to Form1's error message.
            Form1.ErrorMessage = ex.ToString & " Form2 Get_Directory_List"
            Form1.WriteErrorMessage()
        End Try
    End Sub

    Private Sub ListView1_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.ItemActivate
        Dim entry As String = ListView1.SelectedItems(0).Text
        If entry.StartsWith("<Folder>   ") Then
            ' The 11-character prefix is removed. For example, "data/" plus "<Folder>   night"
            ' gives "data/night/". Activating a file does nothing.
            CurrentFolder = CurrentFolder & entry.Substring("<Folder>   ".Length) & "/"
            Get_Directory_List()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' Only a single selected file copies its name. Selecting a folder leaves the filename box
        ' as it was.
        If ListView1.SelectedItems.Count = 1 AndAlso Not ListView1.SelectedItems(0).Text.StartsWith("<Folder>") Then
            FileNameTextBox.Text = ListView1.SelectedItems(0).Text
        End If
    End Sub

    Private Sub UpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpButton.Click
        If CurrentFolder = "" Then Exit Sub
        ' "data/night/" is trimmed to "data/night", whose last "/" is at index 4, so Remove(5)
        ' leaves "data/". For "data/" no "/" is found, so Remove(0) leaves "".
        CurrentFolder = CurrentFolder.Remove(CurrentFolder.TrimEnd("/"c).LastIndexOf("/") + 1)
        Get_Directory_List()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dim name As String = FileNameTextBox.Text.Trim()
        If name = "" Then
            MessageBox.Show("  Please enter a filename. ", "SkyEye Capture", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Frames are uploaded as JPEG files, and the movie path is made from this one's extension.
        If System.IO.Path.GetExtension(name) = "" Then name = name & ".jpg"
        Form1.ServerPathTextBox.Text = "ftp://" & Form1.HostName & "/" & CurrentFolder & name
        Me.Close()
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

End Class
