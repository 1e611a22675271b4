' Lets the main form browse and edit an opened archive and keep its menus, toolbar and history in
' step with it. Opening sets Archive, resets archiveOffset to the root, rebuilds the list through
' UpdateFileList, then refreshes menus and toolbar and records the path in history. archiveOffset,
' the folders collection and fileIndex are shared by the listing, navigation and delete methods,
' and each rebuild resets all three. RefreshMenuStatus must run before RefreshToolBar because the
' toolbar copies menuClose.Enabled. Files launched from the archive are tracked in launchedFiles
' by process; their temporary copies are deleted when the process exits or the form is disposed.
Option Compare Text

#Region "Import directives"

Imports Xceed.Zip
Imports Archiver.ModuleGUI
Imports Microsoft.Win32
Imports Microsoft.VisualBasic

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "PROPRETY METHODS"

    ''' <summary>
    ''' Each button's visibility comes from its key in the ToolBar section of the INI file. Buttons
    ''' that act on an archive also need menuClose.Enabled, and Make Exe and Comment further need a
    ''' Zip archive.
    ''' </summary>
    Private Sub RefreshToolBar()
        Try
            Dim iniToolFile As New IniFile(iniFilePath, False)
            If Not (iniToolFile Is Nothing) Then

                ' AndAlso stops at a missing archive, so GetArchiveType is only called with a
                ' loaded archive.
                Dim isArchOpened As Boolean = Not Archive Is Nothing AndAlso GetArchiveType(Archive) = ArchiveModule.ArchiveTypeEnum.Zip
                btnNew.Visible = CBool(iniToolFile.GetKeyValue("New", "ToolBar"))
                btnOpen.Visible = CBool(iniToolFile.GetKeyValue("Open", "ToolBar"))
                btnHistory.Visible = CBool(iniToolFile.GetKeyValue("History", "ToolBar"))
                btnExit.Visible = CBool(iniToolFile.GetKeyValue("Exit", "ToolBar"))
                btnHelp.Visible = CBool(iniToolFile.GetKeyValue("Help", "ToolBar"))
                btnConfig.Visible = CBool(iniToolFile.GetKeyValue("Config", "ToolBar"))
                btnFavorites.Visible = CBool(iniToolFile.GetKeyValue("Favorites", "ToolBar"))

                btnExe.Visible = CBool(iniToolFile.GetKeyValue("Make Exe", "ToolBar")) AndAlso menuClose.Enabled AndAlso isArchOpened
                ' And evaluates both operands, but on two Booleans it gives the same result as
                ' AndAlso: the button shows only when the INI enables it and an archive is open.
                btnClose.Visible = CBool(iniToolFile.GetKeyValue("Close", "ToolBar")) And menuClose.Enabled
                btnAdd.Visible = CBool(iniToolFile.GetKeyValue("Add", "ToolBar")) And menuClose.Enabled
                btnExtract.Visible = CBool(iniToolFile.GetKeyValue("Extract", "ToolBar")) And menuClose.Enabled
                btnDelete.Visible = CBool(iniToolFile.GetKeyValue("Delete", "ToolBar")) And menuClose.Enabled
                btnPrint.Visible = CBool(iniToolFile.GetKeyValue("Print", "ToolBar")) And menuClose.Enabled
                btnMail.Visible = CBool(iniToolFile.GetKeyValue("Mail", "ToolBar")) And menuClose.Enabled
                btnComment.Visible = CBool(iniToolFile.GetKeyValue("Comment", "ToolBar")) And menuClose.Enabled AndAlso isArchOpened
                btnProperties.Visible = CBool(iniToolFile.GetKeyValue("Info", "ToolBar")) And menuClose.Enabled

                iniToolFile = Nothing
            End If
        Catch ex As Exception
            ' When reading or converting an INI value throws, the defaults are loaded and the
            ' whole refresh runs again from the start.
            LoadDefaultIniFile()
            Me.RefreshToolBar()
        End Try
    End Sub

    ''' <summary>
    ''' Indexes 1 to 7 of EnableArchColumns are Modified, Size, Packed, Ratio, CRC, Attributes and
    ''' Path. UpdateFileList adds subitems in that same order, so a hidden column also hides its
    ''' sort entry.
    ''' </summary>
    Private Sub RefreshSortMenus()
        menuSortModified.Visible = CBool(EnableArchColumns.GetValue(1))
        menuSortSize.Visible = CBool(EnableArchColumns.GetValue(2))
        menuSortPacked.Visible = CBool(EnableArchColumns.GetValue(3))
        menuSortRatio.Visible = CBool(EnableArchColumns.GetValue(4))
        menuSortCRC.Visible = CBool(EnableArchColumns.GetValue(5))
        menuSortAttributes.Visible = CBool(EnableArchColumns.GetValue(6))
        menuSortPath.Visible = CBool(EnableArchColumns.GetValue(7))
    End Sub

    ''' <summary>
    ''' menuClose.Enabled is the single "archive open" flag here. The other archive menus copy it,
    ''' and RefreshToolBar reads it afterwards. Comment and Exe need a Zip archive instead.
    ''' </summary>
    Private Sub RefreshMenuStatus()
        Dim isArchOpened As Boolean = Not Archive Is Nothing AndAlso GetArchiveType(Archive) = ArchiveModule.ArchiveTypeEnum.Zip

        menuClose.Enabled = Not Archive Is Nothing
        menuMail.Enabled = menuClose.Enabled
        menuMove.Enabled = menuClose.Enabled
        menuCopy.Enabled = menuClose.Enabled
        menuDelete.Enabled = menuClose.Enabled
        menuRename.Enabled = menuClose.Enabled
        menuManage.Enabled = menuClose.Enabled
        menuProperties.Enabled = menuClose.Enabled
        menuDelar.Enabled = menuClose.Enabled
        menuPrint.Enabled = menuClose.Enabled
        menuShortcut.Enabled = menuClose.Enabled

        menuComment.Enabled = isArchOpened
        menuExe.Enabled = isArchOpened

        menuAdd.Enabled = menuClose.Enabled
        menuSelectAll.Enabled = menuClose.Enabled
        MenuInvert.Enabled = menuClose.Enabled
        menuExtract.Enabled = menuClose.Enabled
        menuDeselect.Enabled = menuClose.Enabled
        ' Runs after all the menu flags are set, because the toolbar visibility is derived from
        ' menuClose.Enabled.
        RefreshToolBar()
        EnableSecStatPanel()
    End Sub

#End Region

#Region "WORK METHODS"

#Region "WORK WITH ARCHIVES"

    Private Sub NewArchive()
        ' With On Error Resume Next, a failing dialog, delete or folder update skips to the next
        ' statement without any message.
        On Error Resume Next

        With SaveNewArchiveDialog
            .FileName = ""
            .InitialDirectory = newArchiveFolder
            If .ShowDialog = DialogResult.OK Then
                If IO.File.Exists(.FileName) Then
                    If MessageBox.Show(Me, "File """ & IO.Path.GetFileName(.FileName) & """ already exists. Overwrite it ?", "EasyZip", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        ' The existing file is removed here, before the add dialog opens, so
                        ' cancelling that dialog does not restore it.
                        IO.File.Delete(.FileName)
                    Else
                        Exit Sub
                    End If
                End If
                ' This passes True and an empty offset, where AddFiles passes False and the
                ' current archiveOffset. The new archive's folder is remembered only when this
                ' dialog returns OK.
                frmNewArchive = New SelectFilesToAdd(.FileName, True, "")
                If frmNewArchive.ShowDialog() = DialogResult.OK Then
                    On Error Resume Next
                    SetNewArchiveFolderPath(IO.Path.GetDirectoryName(.FileName))
                End If
            End If
        End With
    End Sub

    Private Sub AddFiles()
        ' New files go into the folder currently shown, via archiveOffset. The list is rebuilt
        ' whatever the dialog returned.
        Dim addForm As New SelectFilesToAdd(GetPath(Archive.HostedFullName), False, archiveOffset)
        addForm.ShowDialog()
        Call UpdateFileList()
        addForm = Nothing
    End Sub

    Private Overloads Sub OpenArchive()
        With OpenArchiveDialog
            .FileName = ""
            If IO.Directory.Exists(startUpFolder) Then .InitialDirectory = startUpFolder
            If .ShowDialog = DialogResult.OK Then
                ' The overload below catches its own exceptions, so the folder settings that
                ' follow are updated even when opening failed.
                Call OpenArchive(.FileName)

                ' Each folder setting takes the archive's directory only in its own mode: start
                ' folder type 2, extract type 1, add type 1.
                If startFolderType = 2 Then
                    SetStartFolderPath(IO.Path.GetDirectoryName(.FileName))
                End If

                If extractFolderType = 1 Then
                    SetExploreFolderPath(IO.Path.GetDirectoryName(.FileName))
                End If

                If addFolderType = 1 Then
                    SetAddFolderPath(IO.Path.GetDirectoryName(.FileName))
                End If
            End If
        End With
    End Sub

    Private Sub ExtractArchive()
        Dim hasSelectedFile As Boolean = False
        Dim extrForm As ExtractForm

        ' Tells the extract form whether a selection exists, alongside the selected paths from
        ' GetSelectedFilesAsArrayList.
        If lwFiles.SelectedItems.Count > 0 Then
            hasSelectedFile = True
        End If

        extrForm = New ExtractForm(GetPath(Archive.HostedFullName), GetSelectedFilesAsArrayList, hasSelectedFile)
        extrForm.ShowDialog(Me)
        extrForm.Dispose()
    End Sub

    Public Overloads Sub OpenArchive(ByVal archiveName As String)
        ' The type is detected from the file name and passed on as an Integer to the two-argument
        ' overload.
        Call OpenArchive(archiveName, CInt(GetArchiveType(archiveName)))
    End Sub

    Public Overloads Sub OpenArchive(ByVal archiveName As String, ByVal archiveType As Integer)
        Try
            Dim tempFile As New Xceed.FileSystem.DiskFile(archiveName)
            ' Nothing happens, and no message is shown, for a path that does not exist. If
            ' OpenArchiveFile throws, Archive keeps its previous value.
            If tempFile.Exists Then
                Archive = OpenArchiveFile(archiveName, archiveType)
                ' Resetting to the root before listing keeps a subfolder path from the previous
                ' archive from being looked up in the new one.
                archiveOffset = ""
                Call UpdateFileList()
                RefreshMenuStatus()
                ' Runs after Archive is set, because history is keyed on the path of
                ' Archive.HostedFullName.
                addToHistory()

                ArchiverAttributes.ArchiveNameProperty = archiveName
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub addToHistory()
        ' history is a Stack mirrored by two menus, with the newest path at index 0 and at most 9
        ' entries. Contains compares with String.Equals, so Option Compare Text does not apply
        ' here and paths differing only in case count as different.
        If Not history.Contains(GetPath(Archive.HostedFullName)) Then
            If menuHistory.MenuItems.Count = 9 Then
                menuHistory.MenuItems.RemoveAt(8)
                btnHistory.DropDownMenu.MenuItems.RemoveAt(8)
                ' The oldest path, at the bottom of the stack, is the one dropped.
                Dim newestFirst() As Object = history.ToArray()
                Array.Resize(newestFirst, 8)
                ' Stack.ToArray returns the top first, and the Stack constructor pushes items in
                ' order, leaving the last one on top. So [p9..p2] is reversed to [p2..p9], which
                ' leaves p9, the newest, on top again.
                Array.Reverse(newestFirst)
                history = New System.Collections.Stack(newestFirst)
            End If

            history.Push(GetPath(Archive.HostedFullName))

            Dim menitem As New MenuItem(GetPath(Archive.HostedFullName), New System.EventHandler(AddressOf Me.MenuHistory_Click))
            ' Insertion at index 0 keeps both menus newest-first, in step with the stack.
            menuHistory.MenuItems.Add(0, menitem)
            btnHistory.DropDownMenu.MenuItems.Add(0, New MenuItem(GetPath(Archive.HostedFullName), New System.EventHandler(AddressOf Me.MenuHistory_Click)))
        End If
    End Sub

    Public Sub CloseArchive()
        Try
            ' Clearing Archive first makes RefreshMenuStatus disable every archive-dependent menu
            ' and button.
            Archive = Nothing
            lwFiles.Items.Clear()
            Call RefreshMenuStatus()

            ' In extract mode 1 the extract folder follows the open archive, so closing it clears
            ' that path.
            If extractFolderType = 1 Then
                SetExploreFolderPath("")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub LaunchFile()
        If lwFiles.FocusedItem Is Nothing Then Exit Sub

        ' Option Compare Text makes these name comparisons case-insensitive. Moving up turns
        ' "\docs\img" into "\docs", and "\docs" into "\", which is mapped to "" for the root.
        If lwFiles.FocusedItem.Text = "..." Then
            archiveOffset = IO.Path.GetDirectoryName(archiveOffset)
            If archiveOffset = "\" Then archiveOffset = ""
            Call UpdateFileList()
        ElseIf Me.IsNameFolder(lwFiles.FocusedItem.Text) Then
            ' Entering a folder appends to the offset: "" and "docs" give "\docs", then "img"
            ' gives "\docs\img".
            archiveOffset = archiveOffset & "\" & lwFiles.FocusedItem.Text
            Call UpdateFileList()
        Else
            Call ExecuteFile()
        End If
    End Sub


    ''' <summary>
    ''' Linear search of the names collected by the last UpdateFileList, so only folders in the
    ''' current view count. The match ignores case, and a file named like a folder is treated as
    ''' that folder.
    ''' </summary>
    Private Function IsNameFolder(ByVal name As String) As Boolean
        Dim fold As String
        IsNameFolder = False

        For Each fold In folders
            If fold = name Then
                IsNameFolder = True
                Exit For
            End If
        Next
    End Function

    Private Function GetArchiveOffset() As String
        If archiveOffset = "" Or archiveOffset = "\" Then
            ' "?" marks the root. UpdateFileList then lists Archive itself and adds no "..."
            ' entry.
            Return "?"
        Else
            Return archiveOffset
        End If
    End Function

#End Region

#Region "SET ICONS IN LISTVIEW AND CALL ICON CLASS METHODS"

    ''' <summary>
    ''' Rebuilds the list and both image lists from scratch. Every item adds exactly one small and
    ''' one large image, so fileIndex equals both the item's position and its image index. Folders
    ''' come first, then files. A subfolder view starts with a "..." entry.
    ''' </summary>
    Private Sub UpdateFileList()
        Archive.Refresh()

        Dim shownFolder As Xceed.FileSystem.AbstractFolder
        Dim listItem As ListViewItem
        Dim offset As String = GetArchiveOffset()

        Cursor = Cursors.WaitCursor
        lwFiles.Items.Clear()
        imglFilesSmallIcons.Images.Clear()
        imglFilesLargeIcons.Images.Clear()
        ' fileIndex restarts at 0 because the image lists were just cleared and item k must use
        ' image k.
        fileIndex = 0
        ' folders is rebuilt so IsNameFolder matches only the names in this view.
        folders = New Collection
        shownFolder = Nothing
        Try
            shownFolder = GetArchivedFolder(New Xceed.FileSystem.DiskFile(GetPath(Archive.HostedFullName)), offset)
        Catch ex As Exception
            MsgBox("The archive seems to be corupted", MsgBoxStyle.Critical, Nothing)
            ' CloseArchive sets Archive to Nothing and clears the list, so the listing block below
            ' is skipped.
            CloseArchive()
        End Try

        If Not Archive Is Nothing Then
            Dim items() As Xceed.FileSystem.FileSystemItem
            Dim tempFile As Xceed.FileSystem.AbstractFile
            Dim subFolder As Xceed.FileSystem.AbstractFolder
            Try
                If offset <> "?" Then
                    items = shownFolder.GetFolders(False, New Xceed.FileSystem.NameFilter("*", Xceed.FileSystem.FilterScope.Folder))

                    ' The "..." entry uses the folder icon pair, images 0 and 1 of tempImages, and
                    ' NewEmptyListItem gives it seven blank subitems.
                    imglFilesSmallIcons.Images.Add(tempImages.Images(0))
                    imglFilesLargeIcons.Images.Add(tempImages.Images(1))
                    listItem = NewEmptyListItem("...", fileIndex)
                    lwFiles.Items.Add(listItem)
                    fileIndex += 1
                Else
                    items = Archive.GetFolders(False, New Xceed.FileSystem.NameFilter("*", Xceed.FileSystem.FilterScope.Folder))
                End If

                lwFiles.BeginUpdate()
                Try
                    For Each subFolder In items
                        Me.folders.Add(subFolder.Name)
                        imglFilesSmallIcons.Images.Add(tempImages.Images(0))
                        imglFilesLargeIcons.Images.Add(tempImages.Images(1))
                        listItem = New ListViewItem(subFolder.Name, fileIndex)

                        ' A subitem is added only for an enabled column, so values stay under the
                        ' right headers. Folders get blanks for size, packed size, ratio and CRC.
                        If EnableArchColumns(1) Then
                            listItem.SubItems.Add(subFolder.LastWriteDateTime.ToString)
                        End If

                        If EnableArchColumns(2) Then
                            listItem.SubItems.Add("  ")
                        End If

                        If EnableArchColumns(3) Then
                            listItem.SubItems.Add("  ")
                        End If

                        If EnableArchColumns(4) Then
                            listItem.SubItems.Add("  ")
                        End If

                        If EnableArchColumns(5) Then
                            listItem.SubItems.Add("  ")
                        End If

                        If EnableArchColumns(6) Then
                            listItem.SubItems.Add(subFolder.Attributes.ToString())
                        End If

                        If EnableArchColumns(7) Then
                            listItem.SubItems.Add(IO.Path.GetDirectoryName(subFolder.ParentFolder.FullName))
                        End If
                        lwFiles.Items.Add(listItem)

                        fileIndex += 1
                    Next

                    If offset <> "?" Then
                        items = shownFolder.GetFiles(archiveEvents, Nothing, False)
                    Else
                        items = Archive.GetFiles(archiveEvents, Nothing, False)
                    End If

                    For Each tempFile In items
                        ' Icons are looked up by file extension, so all files with the same
                        ' extension get the same icon.
                        imglFilesSmallIcons.Images.Add(clsIcon.GetDefaultIcon(IO.Path.GetExtension(tempFile.Name), clsIcon.IconSize.SmallIcon, ""))

                        imglFilesLargeIcons.Images.Add(clsIcon.GetDefaultIcon(IO.Path.GetExtension(tempFile.Name), clsIcon.IconSize.LargeIcon, ""))

                        listItem = New ListViewItem(tempFile.Name, fileIndex)

                        ' Encrypted entries are drawn in red.
                        If ArchiveModule.IsEncrypted(tempFile) Then
                            listItem.ForeColor = System.Drawing.Color.Red
                        End If

                        If EnableArchColumns(1) Then
                            listItem.SubItems.Add(tempFile.LastWriteDateTime.ToString)
                        End If

                        If EnableArchColumns(2) Then
                            listItem.SubItems.Add(tempFile.Size.ToString)
                        End If

                        If EnableArchColumns(3) Then
                            listItem.SubItems.Add((ArchiveModule.GetCompressedSizeStr(tempFile)).ToString)
                        End If

                        If EnableArchColumns(4) Then
                            listItem.SubItems.Add(ArchiveModule.GetCompressedPercents(tempFile))
                        End If

                        If EnableArchColumns(5) Then
                            listItem.SubItems.Add(ArchiveModule.GetCrc(tempFile))
                        End If

                        If EnableArchColumns(6) Then
                            listItem.SubItems.Add(tempFile.Attributes.ToString())
                        End If

                        If EnableArchColumns(7) Then
                            listItem.SubItems.Add(IO.Path.GetDirectoryName(tempFile.FullName))
                        End If
                        lwFiles.Items.Add(listItem)

                        fileIndex += 1
                    Next
                Finally
                    lwFiles.EndUpdate()
                End Try
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' The count leaves out "..." but includes folders. For example, "..." with 2 folders and 3
        ' files is 6 items and reads "Total 5 files". An empty list leaves the previous text in
        ' place.
        If lwFiles.Items.Count <> 0 Then
            If lwFiles.Items(0).Text = "..." Then
                statSec.Text = "Total " & (lwFiles.Items.Count - 1).ToString & " files"
            Else
                statSec.Text = "Total " & lwFiles.Items.Count.ToString & " files"
            End If
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Always adds seven blank subitems, one per data column in EnableArchColumns 1 to 7, whichever
    ''' columns are enabled.
    ''' </summary>
    Private Function NewEmptyListItem(ByVal name As String, ByVal imgIndex As Integer) As ListViewItem
        Dim listItem As New ListViewItem(name, imgIndex)
        listItem.SubItems.Add(" ")
        listItem.SubItems.Add(" ")
        listItem.SubItems.Add(" ")
        listItem.SubItems.Add(" ")
        listItem.SubItems.Add(" ")
        listItem.SubItems.Add(" ")
        listItem.SubItems.Add(" ")
        NewEmptyListItem = listItem
        listItem = Nothing
    End Function

    ''' <summary>
    ''' Each path is deleted as a folder when its last part names a folder in the current view,
    ''' otherwise as a file. The work runs between ArchiveBeginUpdate and ArchiveEndUpdate. An error
    ''' on one item is shown and the loop goes on to the next.
    ''' </summary>
    Private Sub DeleteSelectedFiles(ByVal files As Collection)
        Dim tempFile As Xceed.FileSystem.FileSystemItem
        Dim file As String
        Dim filePath As String = GetPath(Archive.HostedFullName)

        ArchiveBeginUpdate(Archive)
        Try
            For Each file In files
                Try
                    If Me.IsNameFolder(IO.Path.GetFileName(file)) Then
                        tempFile = GetArchivedFolder(New Xceed.FileSystem.DiskFile(filePath), file)
                    Else
                        tempFile = GetArchivedFile(New Xceed.FileSystem.DiskFile(filePath), file)
                    End If

                    If tempFile.Exists Then
                        tempFile.Delete(archiveEvents, "deleted")
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after the loop even when an item failed, and the list is rebuilt afterwards to show
        ' what remains.
        ArchiveEndUpdate(Archive)
        Call UpdateFileList()

        filePath = Nothing
        file = Nothing
    End Sub

    ''' <summary>
    ''' Deletes every entry in the current view, building each path as archiveOffset &amp; "\" &amp;
    ''' name. At the root that gives "\name".
    ''' </summary>
    Private Sub DeleteAllFiles()
        Dim tempFile As Xceed.FileSystem.FileSystemItem
        Dim item As ListViewItem
        Dim filePath As String = GetPath(Archive.HostedFullName)

        ArchiveBeginUpdate(Archive)
        Try
            For Each item In lwFiles.Items
                Try
                    If Me.IsNameFolder(item.Text) Then
                        tempFile = GetArchivedFolder(New Xceed.FileSystem.DiskFile(filePath), archiveOffset & "\" & item.Text)
                    Else
                        tempFile = GetArchivedFile(New Xceed.FileSystem.DiskFile(filePath), archiveOffset & "\" & item.Text)
                    End If

                    If tempFile.Exists Then
                        tempFile.Delete(archiveEvents, "deleted")
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ArchiveEndUpdate(Archive)
        Call UpdateFileList()

        filePath = Nothing
    End Sub

    Private Sub SelectAllFiles()
        Dim i As Integer = 0
        For i = 0 To lwFiles.Items.Count - 1
            lwFiles.Items(i).Selected = True
            ' The parent entry is deselected straight after, so "..." never ends up in a
            ' selection.
            If lwFiles.Items(i).Text = "..." Then
                lwFiles.Items(i).Selected = False
            End If
        Next
    End Sub

    Private Sub DeselectFiles()
        Dim i As Integer = 0
        For i = 0 To lwFiles.Items.Count - 1
            lwFiles.Items(i).Selected = False
        Next
    End Sub

    Private Sub InvertSelection()
        Dim i As Integer
        Dim total As Integer = lwFiles.Items.Count
        For i = 0 To total - 1
            lwFiles.Items(i).Selected = Not lwFiles.Items(i).Selected
            ' After flipping, "..." is forced back to unselected, as in SelectAllFiles.
            If lwFiles.Items(i).Text = "..." Then
                lwFiles.Items(i).Selected = False
            End If
        Next
    End Sub

    Private Sub ConvertToExe()
        ' The cast needs a Zip archive. menuExe and btnExe are enabled only when isArchOpened is
        ' True, which requires Zip.
        Dim sfxOpt As New SFXOptions(CType(Archive, Xceed.Zip.ZipArchive))
        If sfxOpt.ShowDialog() = DialogResult.OK Then
        End If
    End Sub

    Private Sub DeleteFiles()
        ' The delete form is told whether any item is selected, and it is disposed once its modal
        ' dialog closes.
        deleteForm = New DeleteOptionsForm(lwFiles.SelectedItems.Count <> 0)
        Call deleteForm.ShowDialog()
        Call deleteForm.Dispose()
    End Sub

#End Region

#Region "WORK WITH MULTIFILE ARCHIVES"

    Private Sub rd_RenameArchive(ByVal newName As String) Handles rd.RenameArchive
        Dim newPath As String = IO.Path.GetDirectoryName(GetPath(Archive.HostedFullName))
        Dim extension As String = IO.Path.GetExtension(GetPath(Archive.HostedFullName))
        ' A directory that already ends in "\", such as a drive root, gets no second separator.
        ' The archive keeps its extension: "C:\data\a.tar" and "backup" give "C:\data\backup.tar".
        If newPath.Chars(newPath.Length - 1) <> "\" Then
            newPath = newPath & "\" & newName & extension
        Else
            newPath = newPath & newName & extension
        End If
        ' Closing and reopening under the new path updates Archive, the list, the menus and the
        ' history to the renamed file.
        ArchiveManager.RenameArchive(GetPath(Archive.HostedFullName), newPath)
        Me.CloseArchive()
        Me.OpenArchive(newPath)
        newPath = Nothing
    End Sub

#End Region

#Region "OTHER"

    ''' <summary>
    ''' This maps a visible column position to its column index by adding one for each disabled
    ''' column up to the index reached. With only column 2 disabled, pos 3 gives 4; with columns 3
    ''' and 4 disabled, 5.
    ''' </summary>
    Private Function GetColumnCount(ByVal pos As Integer) As Integer
        Dim i As Integer
        GetColumnCount = pos
        Do While i <= GetColumnCount
            If Me.EnableArchColumns.GetValue(i) = False Then
                GetColumnCount += 1
            End If
            i += 1
        Loop
    End Function


#End Region

#End Region

#Region "HANDLER METHODS"

    Private Sub comDial_SetArchiveComment(ByVal comment As String) Handles comDial.SetArchiveComment
        ' A missing comment is stored as "", so the archive comment is never set to Nothing. The
        ' cast relies on comments being enabled only for Zip archives.
        If comment Is Nothing Then
            CType(Archive, Xceed.Zip.ZipArchive).Comment = ""
        Else
            CType(Archive, Xceed.Zip.ZipArchive).Comment = comment
        End If
    End Sub

#End Region

#Region "ExtExec"

#Region "Events"
    Private Sub frmConf_PerformChanges(ByVal changes As Archiver.ConfigExe.CommandList) Handles frmConf.PerformChanges
        Dim cmds As ArrayList = changes.getCmds
        Dim i As Integer

        ' Layout is suspended while the commands run, so buttons shown or hidden by them are laid
        ' out once, at ResumeLayout.
        Me.toolbar.SuspendLayout()
        For i = 0 To cmds.Count - 1
            CType(cmds.Item(i), ConfigExe.Command).execute(Me)
        Next

        ' A command can set updateArchiveList. The list is then rebuilt with the new columns, the
        ' flag is cleared, and the sort menus follow the column flags.
        If updateArchiveList Then
            If Archive IsNot Nothing Then Me.UpdateFileList()
            updateArchiveList = False
            Me.RefreshSortMenus()
        End If

        ' Runs after the commands, so the toolbar reflects any INI values they changed.
        Me.RefreshToolBar()
        Me.toolbar.ResumeLayout()
    End Sub

#End Region

#End Region

#Region "Launched Files"
    Private WithEvents process As Process

    ''' <summary>
    ''' Called from Dispose with the form as sender, and from the timer with an exited Process as
    ''' sender. For a process, its temporary path is looked up in launchedFiles and deleted, and any
    ''' error is swallowed.
    ''' </summary>
    Private Sub launchedFiles_Exited(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' When the window goes, every file still tracked is cleaned up.
        If sender Is Me Then
            ' Loops over a copy of the keys, so each recursive call runs while nothing enumerates
            ' the dictionary itself.
            For Each launched As Object In New ArrayList(launchedFiles.Keys)
                launchedFiles_Exited(launched, e)
            Next
            Return
        End If
        Try
            Dim tmpPath As String = CType(launchedFiles.Item(sender), String)
            ArchiveManager.DeleteF(tmpPath)
        Catch ex As Exception
            'just ignore...
        End Try
    End Sub

    Private Sub launchedFilesTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles launchedFilesTimer.Tick
        ' On Error Resume Next lets one failing process check or cleanup skip ahead without
        ' stopping the tick.
        On Error Resume Next

        Dim elEnum As IDictionaryEnumerator
        Dim elLst As System.Collections.ArrayList
        Dim i As Integer
        ' This local shadows the form's process field inside this method.
        Dim process As Process

        elEnum = launchedFiles.GetEnumerator
        ' The keys are copied into a list first because the loop below removes entries from
        ' launchedFiles.
        elLst = New System.Collections.ArrayList
        'Build a list with launched items
        While elEnum.MoveNext
            elLst.Add(CType(elEnum.Key, Process))
        End While

        'Check which of them had exited and call to cleanup procedures
        For i = 0 To elLst.Count - 1
            process = CType(elLst.Item(i), Process)
            If process.HasExited Then
                launchedFiles_Exited(process, Nothing)
                ' Cleaned up, the process is no longer tracked.
                launchedFiles.Remove(process)
            End If
        Next

        ' The timer stops once nothing is tracked.
        If launchedFiles.Count = 0 Then
            launchedFilesTimer.Enabled = False
        End If
    End Sub

#End Region

End Class
