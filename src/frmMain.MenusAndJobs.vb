Option Compare Text

Imports System.IO
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports Xceed.Compression
Imports Xceed.GZip
Imports Xceed.Tar
Imports Xceed.FTP

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Private Sub menuSortModified_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSortModified.Click
        ' priorSort must already point at a sort menu item, or every sort handler fails on
        ' priorSort.
        lwFiles.ListViewItemSorter = New ListItemSorter(1, GetSort(), 2)
        menuSortModified.Checked = True
        lwFiles.Sort()
        priorSort.Checked = False
        priorSort = menuSortModified
    End Sub

    Private Sub menuSortSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSortSize.Click
        lwFiles.ListViewItemSorter = New ListItemSorter(2, GetSort(), 1)
        lwFiles.Sort()
        menuSortSize.Checked = True
        priorSort.Checked = False
        priorSort = menuSortSize
    End Sub

    Private Sub menuSortPacked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSortPacked.Click
        lwFiles.ListViewItemSorter = New ListItemSorter(3, GetSort(), 1)
        lwFiles.Sort()
        menuSortPacked.Checked = True
        priorSort.Checked = False
        priorSort = menuSortPacked
    End Sub

    Private Sub menuSortRatio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSortRatio.Click
        lwFiles.ListViewItemSorter = New ListItemSorter(4, GetSort(), 1)
        lwFiles.Sort()
        menuSortRatio.Checked = True
        priorSort.Checked = False
        priorSort = menuSortRatio
    End Sub

    Private Sub menuSortCRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSortCRC.Click
        lwFiles.ListViewItemSorter = New ListItemSorter(5, GetSort(), 0)
        lwFiles.Sort()
        menuSortCRC.Checked = True
        priorSort.Checked = False
        priorSort = menuSortCRC
    End Sub

    Private Sub menuSortAttributes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSortAttributes.Click
        lwFiles.ListViewItemSorter = New ListItemSorter(6, GetSort(), 0)
        lwFiles.Sort()
        menuSortAttributes.Checked = True
        priorSort.Checked = False
        priorSort = menuSortAttributes
    End Sub

    Private Sub menuSortPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSortPath.Click
        lwFiles.ListViewItemSorter = New ListItemSorter(7, GetSort, 0)
        lwFiles.Sort()
        priorSort.Checked = False
        priorSort = menuSortPath
        menuSortPath.Checked = True
    End Sub

    Private Sub menuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCopy.Click
        Dim FldBrowser As New System.Windows.Forms.FolderBrowserDialog

        FldBrowser.Description = "Please select a folder " & Chr(10) & "where to copy the archive"
        If FldBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If System.IO.File.Exists(FldBrowser.SelectedPath & "\" & Me.Archive.Name) Then
                If MsgBox("A file with the name " & Me.Archive.Name & " already exists." & Chr(10) & "Overwrite?", MsgBoxStyle.YesNo, "Copy Archive") = MsgBoxResult.Yes Then
                    ' Option Compare Text makes this comparison of full paths case-insensitive.
                    ' Copying onto itself does nothing, so the source is never deleted.
                    If Path.GetFullPath(FldBrowser.SelectedPath & "\" & Me.Archive.Name) = Path.GetFullPath(ArchiveModule.GetPath(Me.Archive.HostedFullName)) Then
                    Else
                        System.IO.File.Delete(FldBrowser.SelectedPath & "\" & Me.Archive.Name)
                        ArchiveManager.CopyArchive(ArchiveModule.GetPath(Me.Archive.HostedFullName), FldBrowser.SelectedPath & "\" & Me.Archive.Name, False)
                    End If
                End If
            Else
                ArchiveManager.CopyArchive(ArchiveModule.GetPath(Me.Archive.HostedFullName), FldBrowser.SelectedPath & "\" & Me.Archive.Name, False)
            End If
        End If
    End Sub

    Private Sub menuMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuMove.Click
        Dim FldBrowser As New System.Windows.Forms.FolderBrowserDialog
        Dim DlgRes As DialogResult
        Dim destFile As String

        FldBrowser.Description = "Please select a folder to move " & Chr(10) & "the current archive to."
        DlgRes = FldBrowser.ShowDialog()
        If DlgRes = DialogResult.OK Then
            destFile = FldBrowser.SelectedPath & "\" & Path.GetFileName(ArchiveModule.GetPath(Me.Archive.HostedFullName))
            If System.IO.File.Exists(destFile) Then
                If MsgBox("A file with the name " & destFile & " already exists." & Chr(10) & "Overwrite?", MsgBoxStyle.YesNo, "Move Archive") = MsgBoxResult.Yes Then
                    ' Moving onto itself does nothing, so the archive is never deleted; the
                    ' comparison of full paths is case-insensitive.
                    If Path.GetFullPath(destFile) = Path.GetFullPath(ArchiveModule.GetPath(Me.Archive.HostedFullName)) Then
                    Else
                        System.IO.File.Delete(destFile)
                        If ArchiveManager.MoveArchive(ArchiveModule.GetPath(Me.Archive.HostedFullName), FldBrowser.SelectedPath & "\" & Path.GetFileName(ArchiveModule.GetPath(Me.Archive.HostedFullName))) Then
                            OpenArchive(destFile)
                        End If
                    End If
                End If
            Else
                If ArchiveManager.MoveArchive(ArchiveModule.GetPath(Me.Archive.HostedFullName), FldBrowser.SelectedPath & "\" & Path.GetFileName(ArchiveModule.GetPath(Me.Archive.HostedFullName))) Then
                    ' destFile holds the same path passed to MoveArchive, so the moved archive is
                    ' reopened from its new place.
                    OpenArchive(destFile)
                End If
            End If
        End If
        FldBrowser = Nothing
    End Sub

    Private Sub MenuItemAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAbout.Click
        Dim About As New frmAbout
        About.ShowDialog()
        About.Dispose()
    End Sub

    Private Sub MenuItemHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHelp.Click
        System.Diagnostics.Process.Start(Application.StartupPath & "\help.chm")
    End Sub

    Private Sub frmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed

    End Sub

    Private Sub mnuMultiExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMultiExtract.Click
        Dim frm As New frmMultiExtract
        frm.ShowDialog(Me)
    End Sub


    Private Sub frmMain_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Hides to the tray only when ShowTray is set; otherwise minimizing behaves normally.
        If Me.WindowState = FormWindowState.Minimized AndAlso Me.ShowTray Then
            Me.trayMain.Visible = True
            Me.Hide()
        End If
    End Sub

    Private Sub trayMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trayMain.MouseDown
        ' Only a left click restores the window, and the icon is hidden again once the form is
        ' shown.
        If e.Button <> MouseButtons.Left Then
            Return
        End If
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.BringToFront()
        Me.trayMain.Visible = False
    End Sub

    Private Sub mnuCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreate.Click
        If Me.dlgSaveJob.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If
        Dim f As New frmJob
        Dim JobData As JobDataStruct = New JobDataStruct(Me.dlgSaveJob.FileName)
        f.JobData = JobData
        If f.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If
        ' The next start time is saved with the job, which joins the timer list and the stored job
        ' list only once its file is written.
        Me.RescheduleJob(JobData)
        If JobData.Save = False Then
            MessageBox.Show(Me, "An error was encountered while trying to save the job file", "EasyZip Job", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Me.AddJobToSchedule(JobData)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        If Me.dlgOpenJob.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If
        Dim JobData As JobDataStruct = JobDataStruct.Open(Me.dlgOpenJob.FileName)
        If JobData Is Nothing Then
            MessageBox.Show(Me, "An error was encountered while trying to open the job file", "EasyZip Job", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim f As New frmJob
        f.EditJob = True
        f.JobData = JobData
        If f.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If
        ' The changed job gets its next start time anew, as a new job does, and the schedule is
        ' read again so that it holds the job once, as changed.
        JobData.NextStartTime = New Date(0)
        Me.RescheduleJob(JobData)
        Me.AddJobToSchedule(JobData)
        If JobData.Save = False Then
            MessageBox.Show(Me, "An error was encountered while trying to save the job file", "EasyZip Job", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.ResetJobsSchedules()
    End Sub

    Private Sub mnuRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRun.Click
        If Me.dlgOpenJob.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        Dim JobData As JobDataStruct = JobDataStruct.Open(Me.dlgOpenJob.FileName)
        If JobData Is Nothing Then
            MessageBox.Show(Me, "An error was encountered while trying to open the job file", "EasyZip Job", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Me._RunJob(JobData)
    End Sub

    Private Sub _RunJob(ByVal JobData As JobDataStruct)
        ' Any exception from RunJob ends in one generic message.
        Try
            Dim newArchive As String = Me.RunJob(JobData)
            ' Opens the result only if the file exists, which it does not after an upload that
            ' deleted it.
            If System.IO.File.Exists(newArchive) Then
                OpenArchive(newArchive, JobData.ArchiveType)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, "An error was encountered while running the job", "EasyZip Job", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the archive named by the job from the selected files that pass the filters, then
    ''' uploads it by FTP when requested. The archive path is returned even when the file was
    ''' deleted after upload or was never created, so callers check that it exists.
    ''' </summary>
    Public Function RunJob(ByVal JobData As JobDataStruct, Optional ByVal ShowMsg As Boolean = True) As String
        Dim ArchiveFile, Folder, FileAppend As String
        With JobData
            Dim RelativePath As String
            Dim arcData As ArchiverAttributes
            Dim archiveEntries() As AbstractFile
            Dim archiveEntriesNames As New System.Collections.Hashtable
            Dim SelectedFiles As System.Collections.ArrayList
            Dim ArchiveFiles As System.Collections.ArrayList
            Dim TempWorkDlg As ArchiverWithProgressForm
            Dim archiveEntryIndex As Integer
            Dim FileNameDT As System.DateTime = System.DateTime.Now
            Dim i, j, DrivePos As Integer
            Dim TargetArchive As Xceed.FileSystem.AbstractFolder
            Dim RootPath As String
            ' Every suffix except aNone starts with a space. aDateTime at 9:05:07 gives " 090507",
            ' so "backup.zip" becomes "backup 090507.zip".
            FileAppend = " "
            Select Case .FileNameAppend
                Case JobDataStruct.FileAppendType.aNone
                    FileAppend = ""
                Case JobDataStruct.FileAppendType.aDateDash
                    ' Produces yy-MM-dd with every part two digits wide.
                    If FileNameDT.Year Mod 100 < 10 Then FileAppend &= "0"
                    FileAppend &= (FileNameDT.Year Mod 100).ToString & "-"
                    If FileNameDT.Month < 10 Then FileAppend &= "0"
                    FileAppend &= FileNameDT.Month.ToString & "-"
                    If FileNameDT.Day < 10 Then FileAppend &= "0"
                    FileAppend &= FileNameDT.Day.ToString
                Case JobDataStruct.FileAppendType.aDateFull
                    FileAppend &= FileNameDT.Year.ToString & "-"
                    If FileNameDT.Month < 10 Then FileAppend &= "0"
                    FileAppend &= FileNameDT.Month.ToString & "-"
                    If FileNameDT.Day < 10 Then FileAppend &= "0"
                    FileAppend &= FileNameDT.Day.ToString
                Case JobDataStruct.FileAppendType.aDateTime
                    If FileNameDT.Hour < 10 Then FileAppend &= "0"
                    FileAppend &= FileNameDT.Hour.ToString
                    If FileNameDT.Minute < 10 Then FileAppend &= "0"
                    FileAppend &= FileNameDT.Minute.ToString
                    If FileNameDT.Second < 10 Then FileAppend &= "0"
                    FileAppend &= FileNameDT.Second.ToString
                Case JobDataStruct.FileAppendType.aDateTimeShort
                    ' Follows the current culture's short date and time formats. Colons and
                    ' slashes are replaced because file names cannot contain them.
                    FileAppend &= FileNameDT.Date.ToShortDateString & " "
                    FileAppend &= FileNameDT.ToShortTimeString
                    FileAppend = FileAppend.Replace(":", "-").Replace("/", "-")
                Case JobDataStruct.FileAppendType.aWeekDayName
                    ' Uses the enum name, not the culture's day name, so the suffix is an English
                    ' three-letter abbreviation such as "Mon".
                    FileAppend &= FileNameDT.DayOfWeek.ToString.Substring(0, 3)
            End Select
            Folder = .ArchiveFolder
            'make sure the folder name ends with a '\'
            If Folder.Length = 0 OrElse Folder(Folder.Length - 1) <> "\" Then Folder &= "\"
            ' A failure here is ignored. If the folder still does not exist, creating the archive
            ' is what fails.
            Try
                'try to create the directory in case it does not exist...
                System.IO.Directory.CreateDirectory(Folder)
            Catch
                'do nothing in case of error (maybe the folder already exists, maybe problem creating it)
            End Try
            ArchiveFile = Folder & System.IO.Path.GetFileNameWithoutExtension(.ArchiveName) & _
                            FileAppend & System.IO.Path.GetExtension(.ArchiveName)
            arcData = New ArchiverAttributes
            'initialize the list of files to compress by going through the selected folders
            'and add the files matching the file filters to the list
            ArchiveFiles = New System.Collections.ArrayList
            For i = 0 To .Files.Length - 1
                Folder = .Files(i)
                ' Strips a trailing "\*.*" so GetAttributes gets the folder path. A missing path
                ' makes GetAttributes throw, which aborts the whole job.
                If Folder.Length > 3 AndAlso Folder.Substring(Folder.Length - 4) = "\*.*" Then
                    Folder = Folder.Substring(0, Folder.Length - 4)
                End If
                'if we have a folder, get all files
                '(with the required attributes and matching the file filters)
                If (File.GetAttributes(Folder) And FileAttributes.Directory) = FileAttributes.Directory Then
                    GetFiles(Folder, ArchiveFiles, .AddAttrSet, .FiltersInclude, .FiltersExclude)
                Else 'if we have a file add it to the list (if it matches the file filters).
                    'files are not filtered by their attributes !!!
                    If ShouldIncludeFile(System.IO.Path.GetFileName(Folder), .FiltersInclude, .FiltersExclude) Then
                        ' Single files bypass the attribute filter and are checked only against
                        ' the name filters.
                        ArchiveFiles.Add(Folder)
                    End If
                End If
            Next i
            'If the archive already exists, and since we don't want newer files to be compressed,
            'we must check if files that are newer than the ones in the archive exist
            'first create a hashtable with the files existing in the archive with their date
            archiveEntries = Nothing
            ' The archive index is read only when adding newer files into an existing archive. The
            ' table maps each entry's FullName to its position in archiveEntries; files not found
            ' in it are all compressed.
            If .AddNewer AndAlso Not .ReplaceArchive AndAlso File.Exists(ArchiveFile) Then
                Try
                    TargetArchive = ArchiveModule.OpenArchiveFile(ArchiveFile, .ArchiveType)
                    archiveEntries = TargetArchive.GetFiles(True)
                    For i = 0 To archiveEntries.Length - 1
                        archiveEntriesNames.Add(archiveEntries(i).FullName, i)
                    Next i
                Catch
                    'if an error ocurred, do nothing, we will compress all files
                End Try
            End If
            'We want to compress files that are newer than the ones in the archive
            'We must obtain each file, and if the file is in the archive, compare the dates...
            RootPath = ""
            ' RootPath narrows to the folder shared by the directories of all files, and an empty
            ' result stops the search. The trailing backslash is then removed so appending "\" and
            ' the file name does not double it.
            If .FolderInfo = JobDataStruct.PathOrigin.oCommon Then
                For i = 0 To ArchiveFiles.Count - 1
                    Folder = ArchiveFiles(i)
                    If Folder.Length > 3 AndAlso Folder.Substring(Folder.Length - 4) = "\*.*" Then
                        Folder = Folder.Substring(0, Folder.Length - 4)
                    End If
                    If i = 0 Then
                        RootPath = Path.GetDirectoryName(Folder)
                    Else
                        Folder = Path.GetDirectoryName(Folder)
                        RootPath = General.GetRootFolder(Folder, RootPath)
                        If RootPath = "" Then
                            Exit For
                        End If
                    End If
                Next i
                If RootPath.Length > 0 AndAlso RootPath(RootPath.Length - 1) = "\" Then
                    RootPath = RootPath.Substring(0, RootPath.Length - 1)
                End If
            End If
            RelativePath = ""
            i = 0
            SelectedFiles = New System.Collections.ArrayList
            Do While i <= ArchiveFiles.Count - 1
                Folder = ArchiveFiles(i)
                ' Paths ending in "\" are folders; they are passed on as "folder\*.*" without any
                ' date comparison.
                If Folder.Length > 0 And Folder(Folder.Length - 1) = "\" Then
                    'we obtained a folder. Leave it in the list (to be compressed) only if the
                    'AddAttrSet and the IncludeSubfolders parameters are not set, or all
                    'the files of that folder were added (if they were new, or missing). If
                    'we are updating files, this part must be done only after all the files are updated...
                    'For the moment, let's compress each folder
                    SelectedFiles.Add(Folder & "*.*")
                Else
                    'we obtained a file
                    If .FolderInfo = JobDataStruct.PathOrigin.oCommon Then
                        RelativePath = General.GetRelativePath(RootPath, Folder)
                    ElseIf .FolderInfo = JobDataStruct.PathOrigin.oNone Then
                        RelativePath = ""
                    ElseIf .FolderInfo = JobDataStruct.PathOrigin.oSource Then
                        ' The folder that holds the file, where ArchiverWithProgressForm stores it,
                        ' named as the archive names it: "/A/B/f.txt" gives "\A\B".
                        RelativePath = Path.GetDirectoryName(ArchiveFiles(i)).Replace("/", "\")
                    End If

                    'the pattern of the resulting path is X:\A\B\C\file.ext
                    DrivePos = RelativePath.IndexOf(":\")
                    ' Drops the drive part, so "C:\A\B" becomes "A\B".
                    If DrivePos >= 0 Then
                        RelativePath = RelativePath.Substring(DrivePos + 2)
                    End If
                    ' This key must match an entry FullName exactly. If it does not, the file
                    ' counts as new and is added.
                    RelativePath &= "\" & System.IO.Path.GetFileName(Folder)
                    'now that we have the relative path, check if the file is in the archive
                    If archiveEntriesNames.Count > 0 AndAlso archiveEntriesNames.ContainsKey(RelativePath) Then
                        'the file is in the archive, compare the dates
                        archiveEntryIndex = archiveEntriesNames.Item(RelativePath)
                        'If the file is not in the archive or
                        If DateTime.Compare(archiveEntries(archiveEntryIndex).LastWriteDateTime, _
                                            (New System.IO.FileInfo(Folder)).LastWriteTime) < 0 Then
                            ' Only a file strictly newer than its archive entry is added; an equal
                            ' or older one is skipped.
                            SelectedFiles.Add(ArchiveFiles(i))
                        End If
                    Else
                        'the file is not in the archive, maybe replacing the archive,
                        'maybe adding newer files, maybe adding all files.
                        SelectedFiles.Add(ArchiveFiles(i))
                    End If
                End If
                i += 1
            Loop
            arcData.FilesToCompressProperty = SelectedFiles
            arcData.CompressionActionProperty = Archiver.NETLock.ZipActionEnum.add
            arcData.ArchiveNameProperty = ArchiveFile
            arcData.ArchiveType = .ArchiveType
            CompressionMethodAndLevelAttributes(.CompressionMethod, .CompressionLevel, arcData)
            arcData.IncludeSubfoldersProperty = True 'We need this true for Update action
            TempWorkDlg = New ArchiverWithProgressForm("Archiving ", arcData, .FolderInfo)
            TempWorkDlg.Show()
            Try
                ' Any error from deleting the old archive is ignored.
                If .ReplaceArchive Then
                    System.IO.File.Delete(ArchiveFile)
                End If
            Catch
            End Try
            TempWorkDlg.ArchivateOrUpdate()
            TempWorkDlg.Dispose()
            Try
                If .ResetArchiveAttr Then
                    ' ORs in the Archive flag and keeps the other attributes.
                    System.IO.File.SetAttributes(ArchiveFile, FileAttributes.Archive Or File.GetAttributes(ArchiveFile))
                End If
            Catch
            End Try
            If .FTP Then
                Dim FTPDlg As frmFTPTransfer
                FTPDlg = New frmFTPTransfer
                FTPDlg.fileName = ArchiveFile
                FTPDlg.JobData = JobData
                Try
                    FTPDlg.ShowDialog()
                    Select Case FTPDlg.result
                        Case frmFTPTransfer.ResultType.Success
                            ' The local archive is deleted only after a successful upload, and a
                            ' failed delete leaves it in place.
                            If .FTPDeleteFile Then
                                Try
                                    System.IO.File.Delete(ArchiveFile)
                                Catch
                                End Try
                            End If
                        Case frmFTPTransfer.ResultType.mError
                            If ShowMsg Then MessageBox.Show(Me, "An error was encountered while transfering the files to the Ftp Server", "EasyZip Job", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Case frmFTPTransfer.ResultType.Canceled
                            'do nothing, the message can be already shown in the form...
                        Case frmFTPTransfer.ResultType.NoFiles
                            'do nothing, the message can be already shown in the form...
                    End Select
                Catch ex As Exception
                    If ShowMsg Then MessageBox.Show(Me, "An error was encountered while transfering the files to the Ftp Server", "EasyZip Job", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                FTPDlg.Dispose()
            End If
        End With
        Return ArchiveFile
    End Function

    ''' <summary>
    ''' Method codes 0 to 3 pick Deflated, BZip2, BWT and PPMd, and any other code
    ''' keeps Deflated64. Level codes 0 to 4 run from highest to none, and any other code keeps
    ''' Highest.
    ''' </summary>
    Private Sub CompressionMethodAndLevelAttributes(ByVal _method As Integer, ByVal _level As Integer, ByRef arcData As ArchiverAttributes)
        Dim ZipCompressLevel As Xceed.Compression.CompressionLevel = CompressionLevel.Highest
        Dim ZipCompressMethod As Xceed.Compression.CompressionMethod = CompressionMethod.Deflated64
        Select Case _method
            Case 0
                ZipCompressMethod = CompressionMethod.Deflated
            Case 1
                ZipCompressMethod = CompressionMethod.BZip2
            Case 2
                ZipCompressMethod = CompressionMethod.BWT
            Case 3
                ZipCompressMethod = CompressionMethod.PPMd
        End Select
        Select Case _level
            Case 0
                ZipCompressLevel = CompressionLevel.Highest
                ' Level 0 differs from level 1 only by switching Deflated to Deflated64.
                If ZipCompressMethod = CompressionMethod.Deflated Then
                    ZipCompressMethod = CompressionMethod.Deflated64
                End If
            Case 1
                ZipCompressLevel = CompressionLevel.Highest
            Case 2
                ZipCompressLevel = CompressionLevel.Normal
            Case 3
                ZipCompressLevel = CompressionLevel.Lowest
            Case 4
                ZipCompressLevel = CompressionLevel.None
        End Select
        SetMethodAndLevel(ZipCompressLevel, ZipCompressMethod, arcData)
    End Sub

    ''' <summary>
    ''' The enum values are passed on as plain integers.
    ''' </summary>
    Private Sub SetMethodAndLevel(ByVal Level As Integer, ByVal Method As Integer, ByRef arcData As ArchiverAttributes)
        arcData.CompressionLevelProperty = Level
        arcData.CompressionMethodProperty = Method
    End Sub

    Private Sub GetFiles(ByVal Folder As String, ByRef files As System.Collections.ArrayList, _
                            ByVal AttrSet As Boolean, ByVal FiltersInclude As String(), _
                            ByVal FiltersExclude As String())
        'Gets all files in the current folder with the specified attributes
        '(if this is indicated) and matching the specified file filters and
        'all contained folders recursively, getting again the files matching
        'the specified attributes (if this is indicated) and the file filters.
        On Error Resume Next
        ' Recursively adds every file below Folder that passes the filters; every subfolder is
        ' walked regardless of filters. On Error Resume Next continues past any statement that
        ' fails.
        Dim i As Integer
        Dim dInfo As New System.IO.DirectoryInfo(Folder)
        Dim fInfos() As System.IO.FileInfo = dInfo.GetFiles()
        Dim subFolders() As System.IO.DirectoryInfo = dInfo.GetDirectories()

        'add all files matching the specified attributes (if needed)
        'and the file filters to the list
        For i = 0 To fInfos.Length - 1
            ' And binds tighter than OrElse here. With AttrSet, a file counts only when its Archive
            ' attribute is set. Without AttrSet, attributes are ignored.
            If Not AttrSet OrElse fInfos(i).Attributes And FileAttributes.Archive Then
                If ShouldIncludeFile(fInfos(i).Name, FiltersInclude, FiltersExclude) Then
                    files.Add(fInfos(i).FullName)
                End If
            End If
        Next i

        'For each subFolder get all the files
        For i = 0 To subFolders.Length - 1
            GetFiles(subFolders(i).FullName, files, AttrSet, FiltersInclude, FiltersExclude)
        Next
    End Sub

    ''' <summary>
    ''' Exclusions win over inclusions. A name is kept only when an inclusion pattern matches, so a
    ''' Nothing or empty include list keeps no files.
    ''' </summary>
    Private Function ShouldIncludeFile(ByVal fileName As String, ByVal FiltersInclude As String(), ByVal FiltersExclude As String()) As Boolean
        Dim i As Integer
        'first eliminate the files that match any of the existing FiltersExclude
        If Not FiltersExclude Is Nothing Then
            For i = 0 To FiltersExclude.Length - 1
                If IsFilePattern(fileName, FiltersExclude(i)) Then
                    Return False
                End If
            Next
        End If
        'then include the files matching the inclusion filters (if any)
        If Not FiltersInclude Is Nothing Then
            For i = 0 To FiltersInclude.Length - 1
                'if the file is matched by an inclusion pattern, include it
                If IsFilePattern(fileName, FiltersInclude(i)) Then
                    Return True
                End If
            Next
        End If
        'if the file only matches some exclusions or was not matched
        'by any of the inclusions, ignore it
        Return False
    End Function

    ''' <summary>
    ''' Patterns are not wildcards except a whole "*" for the name or the extension. The name part
    ''' only has to contain the pattern's name, so "rep.doc" matches "report.doc".
    ''' </summary>
    Private Function IsFilePattern(ByVal fileName As String, ByVal pattern As String) As Boolean
        'check if the fileName matches the pattern (must also have name and extension)
        Dim dPos As Integer = fileName.LastIndexOf(".")
        If dPos < 0 Then
            dPos = fileName.Length
        End If
        'if the pattern has no extension, check only the name
        Dim dPos2 As Integer = pattern.LastIndexOf(".")
        ' A pattern with no dot matches anywhere in the full name, so "log" matches "catalog.txt".
        ' IndexOf is case-sensitive even under Option Compare Text.
        If dPos2 < 0 Then
            Return (fileName.IndexOf(pattern) >= 0)
        End If
        'if the pattern has extension check that the extensions match
        ' A name with no dot has an empty extension.
        Dim fileExt As String = fileName.Substring(Math.Min(dPos + 1, fileName.Length))
        Dim patternExt As String = pattern.Substring(dPos2 + 1)
        ' The extension after the last dot must equal the pattern's extension. Option Compare Text
        ' makes this case-insensitive, so "*.txt" matches "notes.TXT".
        If patternExt = "*" OrElse fileExt = patternExt Then
            'if the extensions match (or pattern has '*' as extension), check the name...
            Dim fileName2 As String = fileName.Substring(0, dPos)
            Dim pattern2 As String = pattern.Substring(0, dPos2)
            If pattern2 = "*" OrElse fileName2.IndexOf(pattern2) >= 0 Then 'if the name matches or the pattern is '*' then true
                Return True
            End If
        End If
        'in all other cases it does not match the file pattern
        Return False
    End Function

    Private Sub timerSchedule_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerSchedule.Tick
        Dim dtNow As Date = Date.Now
        Dim RunJobs As New ArrayList
        Dim i As Integer
        i = 0
        Do While i < Me.scheduleJobs.Count
            Dim job As JobDataStruct = Me.scheduleJobs(i)
            Dim jobStart As Date = job.NextStartTime
            If jobStart.Ticks > 0 Then
                ' A job starts only when its start time lies between now and 1.5 seconds ahead. A
                ' tick later than that misses the window, and the branch below reschedules past
                ' the missed run.
                If Date.Compare(jobStart, dtNow) >= 0 AndAlso jobStart.Subtract(dtNow).TotalSeconds <= 1.5 Then
                    'job should run now
                    Me.scheduleJobs.RemoveAt(i)
                    ' A job whose file no longer exists is dropped from the schedule here and is
                    ' not re-added.
                    If System.IO.File.Exists(job.FileName) Then
                        RunJobs.Add(job)
                    End If
                    ' Steps back because RemoveAt shifted the next job into this index.
                    i -= 1
                ElseIf Date.Compare(jobStart, dtNow) < 0 Then
                    'reschedule the next job run time (it might have been the first
                    'run time after we ran the job on time). Only variable jobs!?
                    RescheduleJob(job)
                End If
            End If
            i += 1
        Loop
        For i = 0 To RunJobs.Count - 1
            Try
                ' Jobs run one after another after the scan, with ShowMsg False so an FTP error
                ' shows no message box. Rescheduling counts from the start time just used.
                Me.RunJob(RunJobs.Item(i), False)
                Me.RescheduleJob(RunJobs.Item(i), True)
                ' If RunJob or RescheduleJob throws, the job is not re-added and stays off the
                ' schedule until ResetJobsSchedules loads it again.
                Me.scheduleJobs.Add(RunJobs.Item(i))
            Catch
                'ignore the job if it shows an error
            End Try
        Next i
    End Sub

    Private Sub RescheduleJob(ByVal Job As JobDataStruct, Optional ByVal justRun As Boolean = False)
        Dim NextRunTime As Date = New Date(0), BaseTime As Date
        ' A zero start time means the job was never scheduled, so the next run is counted from
        ' now. A start time that is due or past, or that a job has just been run for, becomes the
        ' base for the next run. Any other start time still in the future is left unchanged.
        If Job.NextStartTime.Ticks = 0 Then
            BaseTime = Date.Now
        ElseIf justRun OrElse Date.Compare(Date.Now, Job.NextStartTime) >= 0 Then
            BaseTime = Job.NextStartTime
        Else
            Return
        End If
        With Job
            If .Scheduled = False Then
                'If the job is not scheduled, set the next start time equal to zero
                '(path already done when creating the data structure
            Else 'Get the next start time for each kind of schedule
                Dim StartHour, MonthIndex, DOW, DOM, MinutesOffset, WeekDay As Integer
                Dim _nextRun As Date
                Dim ts As TimeSpan 'This is used to do additions/subtractions of time
                'Calculate the hour/min the job must run daily/weekly/monthly
                'Is done here only to make a little more simple the code...!
                StartHour = .ScheduleTime \ 2 'Calculate the hour the job must start
                ' ScheduleTime counts half-hours from midnight. The hour is ScheduleTime \ 2, and
                ' odd values add 30 minutes, so 19 means 9:30.
                MinutesOffset = 30 * (.ScheduleTime Mod 2) 'Calculate the min the job must start
                Select Case .ScheduleType
                    Case JobDataStruct.ScheduleTypeEnum.sDaily
                        'Reset to start of day
                        'add days
                        ts = New TimeSpan(.ScheduleDays, -BaseTime.Hour, -BaseTime.Minute, -BaseTime.Second)
                        _nextRun = BaseTime.Add(ts)
                        'add the hour/min the task must start
                        ts = New TimeSpan(StartHour, MinutesOffset, 0)
                        _nextRun = _nextRun.Add(ts)
                        ' Adds whole days until the run is not before the base time, so a start
                        ' hour that has already passed falls on a later day.
                        Do While Date.Compare(_nextRun, BaseTime) < 0 'Synchronize with the current time if the time is already passed for the current day
                            _nextRun = _nextRun.AddDays(1)
                        Loop
                        NextRunTime = _nextRun
                    Case JobDataStruct.ScheduleTypeEnum.sWeekly
                        ' When today's start time has been reached, the search begins tomorrow so
                        ' the run just made is not picked again.
                        If BaseTime.Hour * 60 + BaseTime.Minute >= StartHour * 60 + MinutesOffset Then
                            'First add one day in case that  the current day has  a begin time for
                            'the scheduled operation, but the current time is already  greater than
                            'the begin time
                            ts = New TimeSpan(1, 0, 0, 0)
                            BaseTime = BaseTime.Add(ts)
                        End If
                        'reset start of week
                        ts = New TimeSpan(StartHour - BaseTime.Hour, MinutesOffset - BaseTime.Minute, -BaseTime.Second)
                        BaseTime = BaseTime.Add(ts)
                        DOW = 0
                        Do 'Must be synchronized with the time "begin"
                            ' Maps DayOfWeek so Monday is 0 and Sunday is 6. ScheduleWeekDays uses
                            ' bit 2^WeekDay, so Wednesday is bit value 4.
                            WeekDay = (CType(BaseTime.DayOfWeek, Integer) + 6) Mod 7
                            If (Int(2 ^ (WeekDay)) And .ScheduleWeekDays) = Int(2 ^ (WeekDay)) Then
                                NextRunTime = BaseTime
                                Exit Do
                            Else
                                ts = New TimeSpan(1, 0, 0, 0) 'Add one day
                                BaseTime = BaseTime.Add(ts)
                            End If
                            DOW += 1
                        Loop While DOW <= 13
                    Case JobDataStruct.ScheduleTypeEnum.sMonthly
                        DOM = 0
                        Do
                            ' On later passes the base becomes midnight on the first of the next
                            ' month. The first pass keeps the real base time, so a run already
                            ' past in the current month is rejected below.
                            If DOM > 0 Then 'Go to the next month
                                BaseTime = BaseTime.AddMonths(1)
                                ts = New TimeSpan(BaseTime.Day - 1, BaseTime.Hour, BaseTime.Minute, BaseTime.Second)
                                BaseTime = BaseTime.Subtract(ts)
                            End If
                            'The date must only be on the next month because the loop is at most two
                            'iterations, if the next month does not match the requisite then it is
                            'not a valid time
                            ts = New TimeSpan(BaseTime.Day - 1, BaseTime.Hour, BaseTime.Minute, BaseTime.Second)
                            _nextRun = BaseTime.Subtract(ts)
                            ts = New TimeSpan(StartHour, MinutesOffset, 0)
                            _nextRun = _nextRun.Add(ts)
                            MonthIndex = BaseTime.Month - 1
                            ' Month bits follow 2^(Month - 1), so March is bit value 4.
                            If (Int(2 ^ MonthIndex) And .ScheduleMonthlyMonths) = Int(2 ^ MonthIndex) Then
                                If .ScheduleMonthlyOnDay Then
                                    ' ScheduleMonthlyDay is one-based from the first of the month.
                                    ' A day that spills past the month end fails the month check
                                    ' below and that month is skipped, so day 31 never runs in
                                    ' April.
                                    _nextRun = _nextRun.AddDays(.ScheduleMonthlyDay - 1)
                                    If Date.Compare(_nextRun, BaseTime) > 0 AndAlso _nextRun.Month = BaseTime.Month Then
                                        NextRunTime = _nextRun
                                        Exit Do
                                    End If
                                Else
                                    WeekDay = (CType(_nextRun.DayOfWeek, Integer) + 6) Mod 7
                                    ' Moves forward from the first of the month to the first
                                    ' ScheduleMonthlyWeekDay (0 is Monday).
                                    ' ScheduleMonthlyDayOrder then adds whole weeks, so order 0 is
                                    ' the first such weekday and 2 is the third; a result past the
                                    ' month end skips the month.
                                    WeekDay = (.ScheduleMonthlyWeekDay + 7 - WeekDay) Mod 7
                                    _nextRun = _nextRun.AddDays(WeekDay)
                                    For DOW = 1 To .ScheduleMonthlyDayOrder
                                        _nextRun = _nextRun.AddDays(7)
                                    Next
                                    If Date.Compare(_nextRun, BaseTime) > 0 AndAlso _
                                            _nextRun.Month = BaseTime.Month Then
                                        NextRunTime = _nextRun
                                        Exit Do
                                    End If
                                End If
                            End If
                            ' Up to 24 months are tried. With no matching month or day,
                            ' NextRunTime stays at tick 0 and the timer no longer runs the job.
                            DOM += 1
                        Loop While DOM <= 23
                End Select
                'update the scheduled item next time to run.
                .NextStartTime = NextRunTime
            End If
        End With
    End Sub

    Private Sub AddJobToSchedule(ByVal Job As JobDataStruct)
        Dim Jobs As ArrayList = Me.GetScheduledJobs()
        ' The stored list holds each file name once, but the job object is appended to
        ' scheduleJobs every time, so adding the same file twice schedules it twice.
        If Not Jobs.Contains(Job.FileName) Then
            Jobs.Add(Job.FileName)
        End If
        Me.SaveScheduledJobs(Jobs)
        Me.scheduleJobs.Add(Job)
    End Sub

    Private Sub ResetJobsSchedules()
        Dim jobsFileNames As ArrayList = Me.GetScheduledJobs()
        Dim i As Integer
        'first clear all jobs in the scheduleJobs ArrayList
        Me.scheduleJobs.Clear()
        'next load the scheduled jobs
        'and reschedule them
        Dim job As JobDataStruct
        For i = 0 To jobsFileNames.Count - 1
            Try
                ' If opening fails or yields Nothing, the exception from opening or rescheduling
                ' is caught and only that job is skipped.
                job = JobDataStruct.Open(CStr(jobsFileNames(i)))
                Me.RescheduleJob(job)
                Me.scheduleJobs.Add(job)
            Catch
                'an error was ocurred while opening the job file
            End Try
        Next i
    End Sub


End Class
