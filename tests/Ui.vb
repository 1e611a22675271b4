Imports System.Reflection

''' <summary>Answers the modal dialogs a job opens, from the UI loop that waits on them.</summary>
Public Module Ui
    Private ReadOnly uiWork As New Collections.Concurrent.BlockingCollection(Of Action)
    Private uiThread As Threading.Thread

    ''' <summary>
    ''' Runs a test's body on the one thread that all the tests' windows live on, as the program's
    ''' own UI thread runs; a body that does not end within a minute fails its test.
    ''' </summary>
    Public Sub Run(ByVal body As Action)
        SyncLock uiWork
            If uiThread Is Nothing Then
                uiThread = New Threading.Thread(Sub()
                                                    For Each work As Action In uiWork.GetConsumingEnumerable()
                                                        work()
                                                    Next
                                                End Sub) With {.IsBackground = True}
                uiThread.SetApartmentState(Threading.ApartmentState.STA)
                uiThread.Start()
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New Threading.ManualResetEventSlim
        uiWork.Add(Sub()
                       Try
                           body()
                       Catch ex As Exception
                           failure = ex
                       Finally
                           done.Set()
                       End Try
                   End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(1)) Then Throw New TimeoutException("The test's window work did not end.")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Public Function RunFor(Of T)(ByVal body As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = body())
        Return result
    End Function
    ''' <summary>Runs answer once on the first visible form that fits, when the UI loop is idle.</summary>
    Public Sub OnOpen(ByVal fits As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
        Dim handler As EventHandler = Nothing
        handler = Sub(s, e)
                      For Each f As Form In Application.OpenForms
                          If f.Visible AndAlso fits(f) Then
                              RemoveHandler Application.Idle, handler
                              answer(f)
                              Exit For
                          End If
                      Next
                  End Sub
        AddHandler Application.Idle, handler
    End Sub

    Public Sub OnOpen(Of T As Form)(ByVal answer As Action(Of T))
        OnOpen(Function(f) TypeOf f Is T, Sub(f) answer(CType(f, T)))
    End Sub

    ''' <summary>
    ''' Runs answer once on the first open form of type T, from a timer: its ticks come also while
    ''' a job pumps its own messages, where the UI loop is never idle.
    ''' </summary>
    Public Sub OnTick(ByVal fits As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 1}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Visible AndAlso fits(o))
                                   If f Is Nothing Then Return
                                   timer.Dispose()
                                   answer(f)
                               End Sub
        timer.Start()
    End Sub

    Public Sub OnTick(Of T As Form)(ByVal answer As Action(Of T))
        OnTick(Function(f) TypeOf f Is T, Sub(f) answer(CType(f, T)))
    End Sub

    ''' <summary>
    ''' Closes the next message box, handing its text to the caller; one that a job opens while it
    ''' pumps its own messages is closed from a timer.
    ''' </summary>
    Public Sub OnMessage(Optional ByVal seen As Action(Of String) = Nothing, Optional ByVal result As DialogResult = DialogResult.OK, Optional ByVal whilePumped As Boolean = False)
        Dim answer As Action(Of Form) = Sub(f)
                                            Dim text As String = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                            If seen IsNot Nothing Then seen(text)
                                            f.DialogResult = result
                                            f.Close()
                                        End Sub
        If whilePumped Then OnTick(Function(f) f.GetType().Name = "MessageBoxForm", answer) Else OnOpen(Function(f) f.GetType().Name = "MessageBoxForm", answer)
    End Sub

    ''' <summary>Picks folder in the next folder browser and presses its OK.</summary>
    Public Sub OnFolderPick(ByVal folder As String)
        OnDialog(Of FolderBrowserDialog)(Sub(browser) GetType(FolderBrowserDialog).GetField("selectedPath", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(browser, folder))
    End Sub

    ''' <summary>
    ''' Names file in the next file dialog and presses its OK, once the dialog's folder listing,
    ''' which hands its result to the UI loop from another thread, is done.
    ''' </summary>
    Public Sub OnFilePick(ByVal file As String)
        ' As its own OK button does, the dialog is told that its closing is no cancel.
        OnDialog(Of FileDialog)(Sub(dialog)
                                    dialog.FileName = file
                                    GetType(FileDialog).GetField("disable_form_closed_event", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(dialog, True)
                                End Sub,
                                Function(dialog)
                                    Dim vfs As Object = GetType(FileDialog).GetField("vfs", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                                    Dim worker As Threading.Thread = CType(vfs.GetType().GetField("worker", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(vfs), Threading.Thread)
                                    Return worker Is Nothing OrElse Not worker.IsAlive
                                End Function)
    End Sub

    Private Sub OnDialog(Of T As CommonDialog)(ByVal answer As Action(Of T), Optional ByVal ready As Func(Of T, Boolean) = Nothing)
        Dim owner As Func(Of Form, Object) = Function(f) f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        OnOpen(Function(f) f.GetType().Name = "DialogForm" AndAlso TypeOf owner(f) Is T AndAlso (ready Is Nothing OrElse ready(CType(owner(f), T))),
               Sub(f)
                   answer(CType(owner(f), T))
                   f.DialogResult = DialogResult.OK
               End Sub)
    End Sub

    ''' <summary>Calls a private member of the program, such as an event handler.</summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>Lets the UI loop run the events that are waiting.</summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>Clicks a control as the user does, shown or not.</summary>
    Public Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' In an Add or compress dialog: sets a password through its dialog and then unticks it, and
    ''' picks the custom split size with its box emptied.
    ''' </summary>
    Public Sub UntickAPasswordAndEmptyTheSize(ByVal password As CheckBox, ByVal setPassword As Button, ByVal split As ComboBox, ByVal size As TextBox)
        password.Checked = True
        OnOpen(Of Archiver.frmSetPassword)(Sub(f)
                                               f.txtPassword.Text = "pw"
                                               Click(f.btnOk)
                                           End Sub)
        Click(setPassword)
        password.Checked = False
        split.SelectedIndex = 8
        size.Text = ""
    End Sub

    ''' <summary>A folder of the test's own with a.txt, b.log and docs\c.txt.</summary>
    Public Function MakeFiles() As String
        Dim work As String = Path.Combine(Path.GetTempPath(), "archiver-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(work, "src", "docs"))
        File.WriteAllText(Path.Combine(work, "src", "a.txt"), "alpha")
        File.WriteAllText(Path.Combine(work, "src", "b.log"), "bravo")
        File.WriteAllText(Path.Combine(work, "src", "docs", "c.txt"), "charlie")
        Return work
    End Function

    ''' <summary>A zip at path holding the files of MakeFiles, built as the program builds one.</summary>
    Public Function MakeZip(ByVal work As String, ByVal name As String) As String
        Dim zip As String = Path.Combine(work, name)
        Dim attributes As New Archiver.ArchiverAttributes
        Dim src As String = Path.Combine(work, "src")
        attributes.SetAttributes(6, 8, 0, zip, New ArrayList From {Path.Combine(src, "a.txt"), Path.Combine(src, "b.log"), Path.Combine(src, "docs") & "\*.*"}, True, 0, False)
        Dim progress As New Archiver.ArchiverWithProgressForm("Archiving ", attributes)
        progress.Show()
        progress.ArchivateOrUpdate()
        Return zip
    End Function

    ''' <summary>The names in an archive, sorted, as "\a.txt,\docs\c.txt".</summary>
    Public Function Entries(ByVal archive As String) As String
        Dim names As New List(Of String)
        For Each f As Xceed.FileSystem.AbstractFile In Archiver.ArchiveModule.OpenArchiveFile(archive).GetFiles(True)
            names.Add(f.FullName)
        Next
        names.Sort(StringComparer.Ordinal)
        Return String.Join(",", names)
    End Function

    ''' <summary>
    ''' Lets the UI loop run until SelectFilesToAdd's icon pass, handed to it from another thread, is
    ''' done; a folder picked before then would wait on that pass while the pass waits on the loop.
    ''' </summary>
    Public Sub Settle()
        Dim iconsDone As Threading.ManualResetEvent = CType(GetType(Archiver.SelectFilesToAdd).GetField("IconPassDone", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Threading.ManualResetEvent)
        For i As Integer = 1 To 500
            Pump()
            If iconsDone.WaitOne(10) Then Exit For
        Next
    End Sub

    ''' <summary>A main window as MainModule starts it, past the licence status dialog.</summary>
    Public Function StartMain() As Archiver.frmMain
        OnOpen(Of frmStatus)(Sub(f) f.Close())
        Dim main As New Archiver.frmMain(True)
        Archiver.MainModule.mainForm = main
        main.Show()
        Pump()
        Return main
    End Function
End Module
