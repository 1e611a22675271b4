' Handles the main window's user actions: menus, toolbar, file-list events, drag and drop, and the
' INI-backed settings and history. Menu items and toolbar buttons lead to the same private
' helpers, and menu Extract and Add replay a toolbar click so both routes run one code path. The
' handlers share form state: the open Archive, archiveOffset (the folder shown inside it),
' lwFiles, the history stack and the launchedFiles table that tracks programs started from temp
' copies. Settings come from iniFilePath, which is rebuilt with defaults when reading fails;
' history is written back on closing and before each reload. Option Compare Text makes every
' string = and Select Case here case-insensitive.
Option Compare Text

Imports Xceed.Compression.Formats
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports System.IO
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Private variables... "

#End Region

#Region " Private methods... "

    ''' <summary>
    ''' Starts the selected archive entry as a program. An unencrypted entry is unzipped to
    ''' tempFolder and started from there. An encrypted one is extracted with the password the user
    ''' types. Both branches record the process in launchedFiles and switch on launchedFilesTimer,
    ''' so the temp copy can be dealt with once the program ends.
    ''' </summary>
    Private Sub ExecuteFile()
        Dim arcFile As AbstractFile
        Dim pwd As String
        Dim pwdBox As passwordDialog


        ' Unzip the chosen file in a temp folder and then execute it.
        Try
            ' The entry's path inside the archive is archiveOffset, a backslash and the row text.
            ' If no row is selected, SelectedItems(0) throws, and the outer Catch reports it.
            arcFile = GetArchivedFile(New DiskFile(GetPath(Archive.HostedFullName)), _
                archiveOffset & "\" & lwFiles.SelectedItems(0).text)
            If Not IsEncrypted(arcFile) Then
                pwd = ""
                UnzipFile(arcFile, tempFolder)
                Dim fileToExecute As String = tempFolder & "\" & arcFile.Name

                ' process is a form field, so each launch replaces the reference. launchedFiles
                ' keeps every launched process with its temp path.
                process = New System.Diagnostics.Process
                ' The handler is attached and EnableRaisingEvents is set before Start, so Exited
                ' can be raised for this process.
                AddHandler process.Exited, AddressOf launchedFiles_Exited
                launchedFiles.Add(process, fileToExecute)
                process.EnableRaisingEvents = True
                process.StartInfo.FileName = fileToExecute
                process.Start()
                ' The timer is switched on when the first launch is recorded; later launches in
                ' this branch leave it as it is.
                If launchedFiles.Count = 1 Then
                    launchedFilesTimer.Enabled = True
                End If
            Else
                pwdBox = New passwordDialog(False)
                If pwdBox.ShowDialog() = DialogResult.OK Then
                    pwd = pwdBox.txtPwd.Text
                    Try
                        ' The last argument limits extraction to the single entry matching the
                        ' selected row, decrypted with pwd.
                        QuickZip.Unzip(GetPath(Archive.HostedFullName), tempFolder, pwd, _
                            True, False, False, archiveOffset & "\" & lwFiles.SelectedItems(0).text)
                        ' The decrypted copy is tracked as the other branch's is, so it is deleted
                        ' once its program has ended.
                        process = New System.Diagnostics.Process
                        process.StartInfo.FileName = tempFolder & "\" & arcFile.Name
                        launchedFiles.Add(process, process.StartInfo.FileName)
                        launchedFilesTimer.Enabled = True
                        process.Start()
                    Catch ex As Exception
                        ' Any exception in this branch ends here, whether it comes from extraction
                        ' or from starting the program, and is shown as an invalid password.
                        MsgBox("Invalid password", MsgBoxStyle.Exclamation, "EasyZip")
                    End Try
                End If
                ' The dialog is disposed whether the user pressed OK or cancelled.
                pwdBox.Dispose()
                arcFile = Nothing
            End If
        Catch exe As Exception
            MsgBox("Unable to execute the file", MsgBoxStyle.Critical, "EasyZip")
        End Try
    End Sub

    ''' <summary>
    ''' Collects the archive paths of the selected rows, each as archiveOffset plus a backslash and
    ''' the row text, and hands them to DeleteSelectedFiles. The "..." parent row is skipped even if
    ''' it is selected.
    ''' </summary>
    Private Sub deleteForm_DeleteSelected() Handles deleteForm.DeleteSelected
        'Dispatches to a more specialised procedure so as to tidy this code here.
        Dim selectedFiles As New Collection
        Dim l As Int32

        For l = 0 To lwFiles.Items.Count - 1
            If lwFiles.Items(l).Selected And lwFiles.Items(l).SubItems(clnName.Index).Text <> "..." Then _
            selectedFiles.Add(archiveOffset & "\" & lwFiles.Items(l).Text)
        Next

        Me.DeleteSelectedFiles(selectedFiles)

        selectedFiles = Nothing
    End Sub

    ''' <summary>
    ''' The status bar is set to "0 files" directly, without recounting the list.
    ''' </summary>
    Private Sub deleteForm_DeleteAllFiles() Handles deleteForm.DeleteAllFiles
        DeleteAllFiles()

        statSec.Text = "0 files"
    End Sub

    ''' <summary>
    ''' filters maps keys to extension strings; only its values are checked. The deletes are
    ''' bracketed by ArchiveBeginUpdate and ArchiveEndUpdate so they are applied as one batch. The
    ''' archive is then refreshed and the list redrawn.
    ''' </summary>
    Private Sub deleteForm_DeleteByFilter(ByVal filters As Collections.HashTable) Handles deleteForm.DeleteByFilter

        'Delete all files that have the specified extension(s)
        Dim arcPath As String
        Dim archFiles() As AbstractFile
        Dim current As AbstractFile

        arcPath = GetPath(Archive.HostedFullName)
        ArchiveBeginUpdate(Archive)

        ' Passing True makes the Xceed GetFiles call also return files in subfolders, so the
        ' filter reaches every level of the archive.
        archFiles = Archive.GetFiles(True)

        For Each current In archFiles

            ' GetExtension keeps the leading dot, so "C:\a\b.txt" gives ".txt" and filter values
            ' must include it. ContainsValue uses Equals, which is case-sensitive. As in Extract's
            ' filter, "*.*" (the value ".*") stands for every file.
            If filters.ContainsValue(System.IO.Path.GetExtension(current.FullName)) OrElse filters.ContainsValue(".*") Then

                ' An error on one file is shown and the loop goes on with the next file, so a
                ' single failure does not stop the batch.
                Try
                    If current.Exists Then
                        current.Delete(archiveEvents, "deleted")
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            End If

        Next

        ' The changes are committed first, then Refresh and UpdateFileList make the list show the
        ' archive's new contents.
        ArchiveEndUpdate(Archive)
        Archive.Refresh()
        UpdateFileList()
        arcPath = Nothing
        current = Nothing

    End Sub

    Private Sub PrintArchive()

        ' The archive's disk path is the only input PrintFile receives, and nothing further is
        ' done with the object here.
        Dim printing As New PrintFile(GetPath(Archive.HostedFullName))

    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a form instance. It logs on to the mail client, attaches
    ''' the archive file, sends through the client's own compose window and logs off. Parent may be
    ''' Nothing, in which case no owner window handle is passed.
    ''' </summary>
    Public Shared Sub MailArchive(ByVal file As String, ByVal Parent As Form)
        Try

            Dim mail As New Mapi
            Dim code As Integer
            Dim ownerHandle As IntPtr

            With mail
                If Parent Is Nothing Then
                    ownerHandle = IntPtr.Zero
                Else
                    ownerHandle = Parent.Handle
                End If

                ' If logon fails, the method shows the error and returns before any attachment is
                ' made.
                If Not .Logon(ownerHandle) Then
                    MessageBox.Show(Parent, "Can't connect to your email-client program, either no email-client " & _
                        "program was found on your system", "Email Archive", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                .Reset()
                .Attach(file)

                code = .Send("EasyZip", "", True)
                .Logoff()

                ' Send results of 0 and 1 are not reported; any other code shows the error box.
                ' Exceptions anywhere above reach the Catch and show the same message.
                If (code <> 0 AndAlso code <> 1) Then
                    MessageBox.Show(Parent, "Error encountered while trying to e-mail the " & _
                        "archive", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(Parent, "Error encountered while trying to e-mail the archive", _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub GoToFavorites()
        Dim favourites As New frmFavourites
        favourites.ShowDialog()
        favourites.Dispose()
    End Sub

    Private Sub GoToProperties()
        Dim properties As New frmInfo(Archive)
        properties.ShowDialog()
        properties.Dispose()
        properties = Nothing
    End Sub

    Private Sub GoToComment()
        ' With On Error Resume Next, a failing line, such as the cast when no zip archive is open,
        ' is skipped and the method never raises.
        On Error Resume Next

        comDial = New CommentDialog(CType(Archive, Xceed.Zip.ZipArchive).Comment)
        comDial.ShowDialog()
        comDial = Nothing
    End Sub

#End Region

#Region " Public methods... "

    Public Sub GoToConfigs()
        ' The configuration dialog is modal, so the history rebuild below runs only after it
        ' closes.
        frmConf = New frmProperties
        frmConf.ShowDialog()
        frmConf.Dispose()

        'This needs to be done for two reasons:
        '1) If the user modified the history length, then the number of history items
        '   in the stack is likely to be inconsistent with the configuration.
        '2) The code avoids inserting duplicates already in the history.
        ' This session's archives are saved first, so the reload keeps them.
        Me.SaveHistory()
        ' Both menus and the stack are emptied because LoadHistory pushes and inserts at index 0;
        ' reloading on top of the old items would duplicate every entry.
        Me.btnHistory.DropDownMenu.MenuItems.Clear()
        Me.menuHistory.MenuItems.Clear()
        Me.history.Clear()

        Me.LoadHistory()
    End Sub

#End Region

#Region " Menu handlers... "

    Private Sub menuProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuProperties.Click
        GoToProperties()
    End Sub

    Private Sub menuPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuPrint.Click
        PrintArchive()
    End Sub

    Private Sub menuShortcut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuShortcut.Click

        Dim directorySearch As New FolderBrowserDialog
        With directorySearch
            .Description = "Please select a folder where the shortcut will be created. "
            If .ShowDialog() = DialogResult.OK Then
                ' The shortcut is named "ShortCut to " followed by the archive name, placed in the
                ' chosen folder, and points to the archive's disk path.
                Call ArchiveManager.CreateShortCut(directorySearch.SelectedPath & _
                        "\ShortCut to " & Archive.Name, GetPath(Archive.HostedFullName))
            End If
        End With

    End Sub

    ''' <summary>
    ''' Not wired with Handles; LoadHistory attaches it to every history menu item, whose text is
    ''' the archive path. If the file no longer exists, the current archive stays open and only the
    ''' message is shown.
    ''' </summary>
    Private Sub MenuHistory_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim current As System.Windows.Forms.MenuItem
        current = CType(sender, System.Windows.Forms.MenuItem)

        If System.IO.File.Exists(current.Text) Then
            CloseArchive()
            OpenArchive(current.Text)
        Else
            MsgBox("The required file was not found", MsgBoxStyle.Critical, "EasyZip")
        End If

        current = Nothing

    End Sub

    Private Sub menuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuExit.Click, mnuTrayExit.Click

        ' Errors while tearing down are ignored, so Close and Dispose are still reached.
        On Error Resume Next

        ' The tray icon is hidden and disposed before the form closes. Close raises Closing, which
        ' saves the history.
        If Not trayMain Is Nothing Then
            trayMain.Visible = False
            trayMain.Dispose()
        End If

        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub menuMail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuMail.Click
        MailArchive(GetPath(Archive.HostedFullName), Me)
    End Sub

    Private Sub menuOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuOpen.Click
        OpenArchive()
    End Sub

    Private Sub MenuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuDelete.Click
        Me.DeleteFiles()
    End Sub

    Private Sub menuExtract_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuExtract.Click
        ' The toolbar handler dispatches on the button's Text, so this only works while
        ' btnExtract's text is "Extract" (and btnAdd's is "Add" below).
        Me.toolbar_ButtonClick(toolbar, New ToolBarButtonClickEventArgs(btnExtract))
    End Sub

    Private Sub menuAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuAdd.Click
        Me.toolbar_ButtonClick(toolbar, New ToolBarButtonClickEventArgs(btnAdd))
    End Sub

    Private Sub menuClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuClose.Click
        Me.CloseArchive()
    End Sub

    Private Sub menuSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSelectAll.Click
        Me.SelectAllFiles()
    End Sub

    Private Sub menuDeselect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuDeselect.Click
        Me.DeselectFiles()
    End Sub

    Private Sub MenuInvert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuInvert.Click
        Me.InvertSelection()
    End Sub

    Private Sub menuComment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuComment.Click
        Me.GoToComment()
    End Sub

    Private Sub menuDelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuDelar.Click

        Dim res As DialogResult

        res = MsgBox("Are you sure you want to delete:" & ControlChars.Lf & _
                   GetPath(Archive.HostedFullName), MsgBoxStyle.OKCancel, "Deleting archive...")

        ' The path is read before CloseArchive, and the archive is closed before
        ' ArchiveManager.DeleteArchive is given the file.
        If res = DialogResult.OK Then
            Dim path As String
            path = GetPath(Archive.HostedFullName)
            CloseArchive()
            ArchiveManager.DeleteArchive(path, False)
        End If

    End Sub

    Private Sub menuRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuRename.Click
        ' rd is a form field; the dialog opens with the archive name minus its extension.
        rd = New RenameDialog()
        rd.txtName.Text = IO.Path.GetFileNameWithoutExtension(Archive.Name)
        rd.ShowDialog()
    End Sub

    Private Sub menuExe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuExe.Click
        ConvertToExe()
    End Sub

    Private Sub menuFavourites_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuFavourites.Click
        GoToFavorites()
    End Sub

    Private Sub menuConfiguration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuConfiguration.Click
        GoToConfigs()
    End Sub

    Private Sub menuNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuNew.Click
        NewArchive()
    End Sub

#End Region

#Region " File List events... "

    ''' <summary>
    ''' Clicking the sorted column again flips the direction; clicking another column sorts it
    ''' ascending and makes it the sort column. Example: first click on column 2 sorts ascending, a
    ''' second click descending, a third ascending again. sortByAscending records the direction now
    ''' shown.
    ''' </summary>
    Private Sub lwFiles_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lwFiles.ColumnClick
        Dim set_Numeric As Int32 = 0

        ' GetColumnCount's result picks the comparison mode: 2, 3 and 4 give mode 1, 1 gives mode
        ' 2, and anything else stays 0.
        Select Case GetColumnCount(e.Column)
            Case 2, 3, 4 'Useful to have size, ratio, packed in one group: size comparer
                set_Numeric = 1

            Case 1
                set_Numeric = 2
        End Select

        If e.Column = sortColumn Then
            If sortByAscending Then
                lwFiles.ListViewItemSorter = New ModuleGUI.ListItemSorter(e.Column, SortOrder.Descending, set_Numeric)
            Else
                lwFiles.ListViewItemSorter = New ModuleGUI.ListItemSorter(e.Column, SortOrder.Ascending, set_Numeric)
            End If
            sortByAscending = Not sortByAscending
        Else
            sortByAscending = True
            lwFiles.ListViewItemSorter = New ModuleGUI.ListItemSorter(e.Column, SortOrder.Ascending, set_Numeric)
            sortColumn = e.Column
        End If

        ' Setting ListViewItemSorter already sorts the list; Sort is called again to apply the new
        ' comparer explicitly.
        lwFiles.Sort()

    End Sub

    Private Sub lwFiles_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lwFiles.DoubleClick
        LaunchFile()
    End Sub

    Private Sub lwFiles_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lwFiles.KeyDown
        ' Keys do nothing while no archive is open.
        If Archive IsNot Nothing Then
            Select Case e.KeyCode
                Case Keys.Enter
                    LaunchFile()

                Case Keys.Delete
                    DeleteFiles()

                Case Keys.Back
                    ' An empty listing at the root has no row to go up from.
                    If lwFiles.Items.Count > 0 AndAlso lwFiles.Items(0).Text = "..." Then
                        ' Clearing the selection and focusing the "..." row makes LaunchFile act
                        ' with only that row focused; the list is then redrawn.
                        DeselectFiles()
                        lwFiles.Items(0).Focused = True
                        LaunchFile()
                        UpdateFileList()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Items(0) is read without a count check. The "..." row is always deselected, so it never
    ''' counts in the status text.
    ''' </summary>
    Private Sub lwFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lwFiles.SelectedIndexChanged
        If lwFiles.Items(0).Text = "..." Then
            lwFiles.Items(0).Selected = False
        End If

        ' Builds "Selected 1 file" for one row and "Selected N files" otherwise, including
        ' "Selected 0 files".
        statMain.Text = "Selected " & Convert.ToString(lwFiles.SelectedItems.Count)
        If lwFiles.SelectedItems.Count = 1 Then
            statMain.Text = statMain.Text & " file"
        Else
            statMain.Text = statMain.Text & " files"
        End If
    End Sub

#End Region

#Region " Drag and drop... "

    Private Sub frmMain_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        ' Check if files have been dragged in
        ' If so, show an icon else show the bad data icon.
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) = True Then
            ' When the data holds no file list, Effect is left at its incoming value, so the
            ' cursor shows the drop as refused.
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' A single dropped file ending in ".zip" (in any case, because of ToLower) is opened as the
    ''' archive. Anything else, including several files that contain a zip or a dropped folder, is
    ''' offered for adding to the open archive. Adding needs an open archive and a Yes from the
    ''' user. Errors are shown in a message box.
    ''' </summary>
    Private Sub frmMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim filename As String
        Dim filelist() As String
        Dim askToOpen As Boolean = False
        Dim askToAdd As Boolean = False

        ' A single dropped zip file is opened; other files are added to the open archive.
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) = True Then
            Try
                filelist = CType(e.Data.GetData(DataFormats.FileDrop, False),  _
                                                                    String())
                If filelist.Length = 1 Then
                    filename = filelist(0)
                    If System.IO.Path.GetExtension(filename).ToLower = ".zip" Then
                        askToOpen = True
                    Else
                        askToAdd = True
                    End If
                Else
                    askToAdd = True
                End If

                If askToOpen Then
                    ' filename is assigned only in the single-file branch, which is the only way
                    ' askToOpen becomes True.
                    Me.OpenArchive(filename)
                ElseIf askToAdd Then
                    If Archive IsNot Nothing Then
                        ' Activate brings the window forward so the confirmation appears over it
                        ' after a drop from another application.
                        Me.Activate()
                        If MessageBox.Show(Me, "Add the file(s) to the archive?", _
                        "Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                        DialogResult.Yes Then
                            Me.ZipFiles(filelist)
                        End If
                    Else
                        MessageBox.Show(Me, "Please open an archive first", _
                                                "EasyZip", MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information)
                        Me.statMain.Text = "No opened zip file"
                    End If

                End If
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "EasyZip", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds the dropped paths to the open archive with highest Deflate64 compression, through the
    ''' progress form, and then redraws the list.
    ''' </summary>
    Private Sub ZipFiles(ByVal droppedFiles() As String)
        Dim hash As New ArrayList
        Dim properties As New ArchiverAttributes

        Me.InitializeHash(hash, droppedFiles)

        properties.SetAttributes(Xceed.Compression.CompressionLevel.Highest, Xceed.Compression.CompressionMethod.Deflated64, NETLock.ZipActionEnum.add, GetPath(Archive.HostedFullName), _
                                  hash, False, 0, False)

        ' archiveOffset is passed as the current folder, so the new entries go into the folder
        ' being viewed.
        InitializeProgressForm(properties, archiveOffset)

        Me.UpdateFileList()
    End Sub

    Private Sub InitializeProgressForm(ByVal Properties As ArchiverAttributes, ByVal CurFolder As String)
        Dim archivingForm As ArchiverWithProgressForm

        ' Paths are stored relative. The form is disposed as soon as StartProcess returns.
        archivingForm = New ArchiverWithProgressForm("Archiving ", Properties, ArchiverWithProgressForm.StorePathsEnum.Relative)
        archivingForm.CurFolder = CurFolder
        archivingForm.StartProcess(Me)

        archivingForm.Dispose()
    End Sub

    ''' <summary>
    ''' Existing files are added as they are; any other path, such as a folder, gets "\*.*"
    ''' appended. For example, "C:\docs" becomes "C:\docs\*.*", while "C:\docs\a.txt" stays as it
    ''' is.
    ''' </summary>
    Private Sub InitializeHash(ByRef hash As ArrayList, ByVal droppedFiles() As String)
        Dim i As Int32

        For i = 0 To droppedFiles.Length - 1
            If File.Exists(droppedFiles(i)) Then
                hash.Add(droppedFiles(i))
            Else
                hash.Add(droppedFiles(i) & "\*.*")
            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Dispatches on the button's Text, case-insensitively under Option Compare Text. A text with
    ''' no matching case does nothing.
    ''' </summary>
    Private Sub toolbar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbar.ButtonClick
        Select Case e.Button.Text
            Case "Config"
                GoToConfigs()

            Case "Make Exe"
                ConvertToExe()

            Case "Comment"
                GoToComment()

            Case "Delete"
                DeleteFiles()

            Case "New"
                NewArchive()

            Case "Open"
                OpenArchive()

            Case "Favorites"
                GoToFavorites()

            Case "Add"
                AddFiles()

            Case "Extract"
                ExtractArchive()

            Case "Info"
                GoToProperties()

            Case "Print"
                PrintArchive()

            Case "Close"
                CloseArchive()

            Case "Exit"
                ' Passing Nothing for both arguments is accepted because menuExit_Click reads
                ' neither.
                menuExit_Click(Nothing, Nothing)

            Case "Mail"
                MailArchive(GetPath(Archive.HostedFullName), Me)

            Case "Help"
                ' help.chm is looked for in the executable's folder and opened by the shell.
                System.Diagnostics.Process.Start(Application.StartupPath & "\help.chm")

        End Select
    End Sub

#Region " Form events... "

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Trialware runs before the tray check, so it runs even when the window starts hidden.
        Me.Trialware()

        ' A visible tray icon at load time means the window starts hidden.
        If trayMain.Visible = True Then
            'If the app is supposed to be minimized in the tray at startup then .visible is set to false
            Me.Visible = False
            Me.Hide()
        End If

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Me.SaveHistory()
        ' The launched-files timer handler is called directly once more, so the tracked processes
        ' and their temp copies are checked one last time before the form goes.
        Me.launchedFilesTimer_Tick(launchedFilesTimer, Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' Asks the user for the disk numbered diskNumber. It returns True when they press OK and False
    ''' when they cancel.
    ''' </summary>
    Private Function QuickDiskRequired(ByVal zipFile As String, ByVal diskNumber As Integer, ByVal userData As Object) As Boolean
        If MessageBox.Show(Me, "Disk #" & diskNumber.ToString & " is required.", "Disk Required", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' A newly built archive replaces the open one, so the list shows the result.
    ''' </summary>
    Private Sub frmNewArchive_FinishedArchiving(ByVal file As String) Handles frmNewArchive.finishedArchiving
        Me.CloseArchive()
        Me.OpenArchive(file)
    End Sub

#Region " Settings... "

    ''' <summary>
    ''' If any setting fails to read or convert, the INI file is rebuilt with defaults and loading
    ''' starts again from the top, once.
    ''' </summary>
    Private Sub LoadSettings(Optional ByVal retried As Boolean = False)
        Try
            Dim iniClass As New IniFile(iniFilePath, False)
            Dim config As ConfigExe.Command

            'Managing the rows and grid
            config = New ConfigExe.FullRowCmd(CType(iniClass.GetKeyValue("FullRow", "General"), Boolean))
            config.execute(Me)

            config = New ConfigExe.ShowGridCmd(CType(iniClass.GetKeyValue("Grid", "General"), Boolean))
            config.execute(Me)

            config = New ConfigExe.ShowTrayCmd(CType(iniClass.GetKeyValue("ShowTray", "General"), Boolean))
            config.execute(Me)

            ' History and columns load inside the same Try. A failure there also rebuilds the INI
            ' file, which replaces the saved history with "?" placeholders.
            Me.LoadHistory()
            Me.LoadColumns()

        Catch ex As Exception
            LoadDefaultIniFile()
            ' retried stops the recursion: if the rebuilt defaults fail too, the file is rebuilt
            ' once more but not read again.
            If Not retried Then LoadSettings(True)
        End Try

    End Sub

    ''' <summary>
    ''' Column indexes 1 to 7 map to Modified, Size, Packed, Ratio, CRC, Attributes and Path. A
    ''' column is hidden only when its value is "False" (any case); any other value leaves it as it
    ''' is.
    ''' </summary>
    Private Sub LoadColumns()
        Dim iniClass As New IniFile(iniFilePath, False)
        Dim config As ConfigExe.Command

        If iniClass.GetKeyValue("Modified", "Columns") = "False" Then
            config = New ConfigExe.ArchiveFilesColumnCmd(1, False)
            config.execute(Me)
        End If

        If iniClass.GetKeyValue("Size", "Columns") = "False" Then
            config = New ConfigExe.ArchiveFilesColumnCmd(2, False)
            config.execute(Me)
        End If

        If iniClass.GetKeyValue("Packed", "Columns") = "False" Then
            config = New ConfigExe.ArchiveFilesColumnCmd(3, False)
            config.execute(Me)
        End If

        If iniClass.GetKeyValue("Ratio", "Columns") = "False" Then
            config = New ConfigExe.ArchiveFilesColumnCmd(4, False)
            config.execute(Me)
        End If

        If iniClass.GetKeyValue("CRC", "Columns") = "False" Then
            config = New ConfigExe.ArchiveFilesColumnCmd(5, False)
            config.execute(Me)
        End If

        If iniClass.GetKeyValue("Attributes", "Columns") = "False" Then
            config = New ConfigExe.ArchiveFilesColumnCmd(6, False)
            config.execute(Me)
        End If

        If iniClass.GetKeyValue("Path", "Columns") = "False" Then
            config = New ConfigExe.ArchiveFilesColumnCmd(7, False)
            config.execute(Me)
        End If

    End Sub

    Private Sub LoadDefaultIniFile()
        Dim iniClass As IniFile
        ' The old file is deleted first, so the defaults are written into a fresh file instead of
        ' being merged with stale keys.
        If System.IO.File.Exists(iniFilePath) Then
            System.IO.File.Delete(iniFilePath)
        End If

        iniClass = New IniFile(iniFilePath, True)

        ' Columns
        iniClass.AddSection("Columns", False)
        iniClass.AddKey("Modified", "True", "Columns", False, Nothing)
        iniClass.AddKey("Size", "True", "Columns", False, Nothing)
        iniClass.AddKey("Ratio", "True", "Columns", False, Nothing)
        iniClass.AddKey("Packed", "True", "Columns", False, Nothing)
        iniClass.AddKey("CRC", "False", "Columns", False, Nothing)
        iniClass.AddKey("Path", "True", "Columns", False, Nothing)
        iniClass.AddKey("Attributes", "False", "Columns", False, Nothing)

        'Setttings for General
        iniClass.AddSection("General", False)
        iniClass.AddKey("FullRow", "True", "General", False, Nothing)
        iniClass.AddKey("Grid", "True", "General", False, Nothing)
        iniClass.AddKey("ShowTray", "False", "General", False, Nothing)
        iniClass.AddKey("StartupRun", "True", "General", False, Nothing)

        'Settings for the Toolbar buttons
        iniClass.AddSection("ToolBar", False)
        iniClass.AddKey("ToolTip", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("New", "false", "ToolBar", False, Nothing)
        iniClass.AddKey("Open", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Add", "False", "ToolBar", False, Nothing)
        iniClass.AddKey("history", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Extract", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Delete", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Print", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Mail", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Comment", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Info", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Exit", "False", "ToolBar", False, Nothing)
        iniClass.AddKey("Close", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Help", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Make Exe", "False", "ToolBar", False, Nothing)
        iniClass.AddKey("Favorites", "True", "ToolBar", False, Nothing)
        iniClass.AddKey("Config", "True", "ToolBar", False, Nothing)

        'Settings for the Folders
        iniClass.AddSection("StartFolder", False)
        iniClass.AddKey("Type", "3", "StartFolder", False, Nothing) 'last location is default
        iniClass.AddKey("Path", Application.StartupPath, "StartFolder", False, Nothing)

        iniClass.AddSection("ExtractFolder", False)
        iniClass.AddKey("Type", "3", "ExtractFolder", False, Nothing)
        iniClass.AddKey("Path", Application.StartupPath, "ExtractFolder", False, Nothing)

        iniClass.AddSection("AddFolder", False)
        iniClass.AddKey("Type", "3", "AddFolder", False, Nothing)
        iniClass.AddKey("Path", Application.StartupPath, "AddFolder", False, Nothing)

        'TempFolder
        iniClass.AddSection("TempFolder", False)
        iniClass.AddKey("Path", Application.StartupPath, "TempFolder", False, Nothing)

        'NewArchive History
        iniClass.AddSection("NewArchiveFolder", False)
        iniClass.AddKey("Path", System.Environment.GetFolderPath( _
                        System.Environment.SpecialFolder.Personal), _
                        "NewArchiveFolder", False, Nothing)

        'History
        iniClass.AddSection("History", False)
        ' History has nine slots, "0" to "8". "?" marks an empty slot, and LoadHistory skips those
        ' slots.
        iniClass.AddKey("0", "?", "History", False, Nothing)
        iniClass.AddKey("1", "?", "History", False, Nothing)
        iniClass.AddKey("2", "?", "History", False, Nothing)
        iniClass.AddKey("3", "?", "History", False, Nothing)
        iniClass.AddKey("4", "?", "History", False, Nothing)
        iniClass.AddKey("5", "?", "History", False, Nothing)
        iniClass.AddKey("6", "?", "History", False, Nothing)
        iniClass.AddKey("7", "?", "History", False, Nothing)
        iniClass.AddKey("8", "?", "History", False, Nothing)

        'ArchiveHistory
        iniClass.AddSection("RecentFolders", False)
        ' RecentFolders gets 25 slots, "0" to "24", all starting empty as "?".
        For i As Int32 = 0 To 24
            iniClass.AddKey(i.ToString, "?", "RecentFolders", False, Nothing)
        Next

        ' Nothing reaches disk until this Save, so a failure above leaves the old file deleted and
        ' none in its place.
        iniClass.Save(iniFilePath)
    End Sub

    ''' <summary>
    ''' Reads slots 8 down to 0. Each value is pushed onto history and inserted at the top of both
    ''' menus. As a result, slot 0 ends up first in the menus and on top of the stack. Example:
    ''' slots 0="a.zip" and 1="b.zip" give menus a, b, and Pop returns "a.zip" first.
    ''' </summary>
    Private Sub LoadHistory()
        Dim iniClass As IniFile
        Dim i As Int32

        iniClass = New IniFile(iniFilePath, False)

        For i = 0 To 8

            If iniClass.GetKeyValue((8 - i).ToString(), "History").ToString <> "?" Then

                history.Push(iniClass.GetKeyValue((8 - i).ToString(), "History"))
                menuHistory.MenuItems.Add(0, _
                New MenuItem(iniClass.GetKeyValue((8 - i).ToString(), "History"), _
                New EventHandler(AddressOf MenuHistory_Click)))

                With Me.btnHistory.DropDownMenu.MenuItems
                    .Add(0, New MenuItem(iniClass.GetKeyValue((8 - i).ToString(), _
                        "History"), New EventHandler(AddressOf MenuHistory_Click)))
                End With
            End If

        Next

        iniClass = Nothing
    End Sub

    ''' <summary>
    ''' Pops entries into slots 0 to 8 in order, so the top of the stack lands in slot 0, matching
    ''' the order LoadHistory reads. This empties the stack. If it holds fewer than nine entries,
    ''' the remaining slots keep what the file already held; if it holds more, only the top nine are
    ''' written.
    ''' </summary>
    Private Sub SaveHistory()
        Dim i As Int32
        Dim iniClass As New IniFile(iniFilePath, False)

        For i = 0 To 8
            If history.Count > 0 Then
                iniClass.ChangeValue(i.ToString(), "History", CType(history.Pop(), String))
            End If
        Next

        iniClass.Save(iniFilePath)
    End Sub

#End Region

    ''' <summary>
    ''' Returns AbstractFile objects for the selection. A file row adds its own entry. A folder row
    ''' adds every file beneath it, searched recursively, but not the folder itself. Paths are
    ''' resolved under archiveOffset inside Archive.HostFile.
    ''' </summary>
    Public Function GetSelectedFilesAsArrayList() As ArrayList
        Dim hash As New ArrayList
        Dim i As Int32

        For i = 0 To Me.lwFiles.SelectedItems.Count - 1

            If Not IsNameFolder(lwFiles.SelectedItems(i).Text) Then
                hash.Add(GetArchivedFile(Archive.HostFile, _
                    Me.archiveOffset & "\" & Me.lwFiles.SelectedItems(i).Text))
            Else
                Dim currentFile As AbstractFolder
                Dim subFiles() As AbstractFile
                Dim file As AbstractFile

                currentFile = GetArchivedFolder(Archive.HostFile, _
                    archiveOffset & "\" & Me.lwFiles.SelectedItems(i).Text)
                subFiles = currentFile.GetFiles(archiveEvents, Nothing, True)

                For Each file In subFiles
                    hash.Add(file)
                Next
            End If
        Next

        Return hash

    End Function

    ''' <summary>
    ''' Returns the direction now recorded and then flips sortByAscending, so each call alternates.
    ''' Example: with True it returns Ascending, and the next call returns Descending. Column-header
    ''' clicks share the same flag.
    ''' </summary>
    Private Function GetSort() As SortOrder

        Dim sort As SortOrder

        If Me.sortByAscending Then
            sort = SortOrder.Ascending
        Else
            sort = SortOrder.Descending
        End If

        sortByAscending = Not sortByAscending

        Return sort
    End Function

    Private Sub menuSortName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuSortName.Click
        ' The sort is by column 0 in comparison mode 0. sortColumn is not changed here.
        Me.lwFiles.ListViewItemSorter = New ModuleGUI.ListItemSorter(0, Me.GetSort, 0)
        Me.lwFiles.Sort()

        menuSortName.Checked = True
        ' priorSort remembers the last checked sort item, so only one sort menu item stays
        ' checked.
        priorSort.Checked = False
        priorSort = menuSortName

    End Sub

End Class
