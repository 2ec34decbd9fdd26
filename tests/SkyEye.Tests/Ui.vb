<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test's body on one UI thread that pumps messages, as the program runs on its own,
''' so that forms, timers and background workers behave as they do in the program.
''' </summary>
Friend Module Ui
    Private uiThread As Thread
    Private marshal As Control
    Private uiFailure As Exception

    Friend Sub Run(ByVal body As Action)
        If uiThread Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            uiThread = New Thread(Sub()
                                      ' An exception from an event handler fails the test rather than opening Mono's error dialog.
                                      AddHandler Application.ThreadException, Sub(sender, e) uiFailure = e.Exception
                                      marshal = New Control()
                                      marshal.CreateControl()
                                      ready.Set()
                                      Application.Run()
                                  End Sub)
            uiThread.IsBackground = True
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        uiFailure = Nothing
        marshal.Invoke(New MethodInvoker(Sub()
                                             Try
                                                 body()
                                             Catch ex As Exception
                                                 failure = ex
                                             End Try
                                         End Sub))
        If failure Is Nothing Then failure = uiFailure
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps messages until the condition holds; fails after the given seconds.</summary>
    Friend Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Throw New TimeoutException("Condition not met within " & seconds & " s")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Runs the action, answering with OK the message box it shows; returns the box's text, or
    ''' Nothing when none was shown.
    ''' </summary>
    Friend Function AnswerMessageBox(ByVal action As Action) As String
        Dim text As String = Nothing
        Dim watcher As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler watcher.Tick, Sub()
                                     For Each open As Form In Application.OpenForms
                                         If open.GetType().Name = "MessageBoxForm" Then
                                             text = CStr(open.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(open))
                                             open.DialogResult = DialogResult.OK
                                             Exit For
                                         End If
                                     Next
                                 End Sub
        watcher.Start()
        Try
            action()
        Finally
            watcher.Dispose()
        End Try
        Return text
    End Function

    ''' <summary>
    ''' Runs the action, answering the file dialog it opens with the given file, as a user types the
    ''' name into Mono's dialog and clicks its Open or Save button.
    ''' </summary>
    Friend Sub AnswerFileDialog(ByVal dialog As FileDialog, ByVal file As String, ByVal action As Action)
        Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dialog)
        Dim watcher As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler watcher.Tick, Sub()
                                     Dim shown = CType(field("form"), Form)
                                     If shown IsNot Nothing AndAlso shown.Visible Then
                                         watcher.Stop()
                                         CType(field("fileNameComboBox"), ComboBox).Text = file
                                         CType(field("openSaveButton"), Button).PerformClick()
                                     End If
                                 End Sub
        watcher.Start()
        Try
            action()
        Finally
            watcher.Dispose()
        End Try
    End Sub

    ''' <summary>Raises a control's event as a user's action does, through its protected On... method.</summary>
    Friend Sub Raise(ByVal target As Object, ByVal onMethod As String, ByVal e As EventArgs)
        target.GetType().GetMethod(onMethod, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub
End Module
