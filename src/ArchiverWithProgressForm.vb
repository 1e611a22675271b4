' Adds a list of files and folders to an archive while showing progress, then closes the form.
' StartProcess shows the form and runs ArchivateOrUpdate on the calling thread. That method opens
' or creates the archive, applies the zip settings, measures the total size of the sources and
' passes the list to SelectActionToDo. SelectActionToDo maps each source to a folder inside the
' archive according to StorePaths and CurFolder, then copies or moves it between
' ArchiveBeginUpdate and ArchiveEndUpdate. The m_events object carries the library's progress,
' disk and error events to the handlers, which update the bars and stop the work on abort.
Imports ArchivePartsLib
Imports System.IO
Imports Xceed.Zip.Generic
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports System.Security
Imports Xceed.Compression
Imports System.Threading
Imports Microsoft.Win32
#Region " Archiving process (still under construction ... don't ask for details ;) )"
Partial Public Class ArchiverWithProgressForm
    ''' <summary>
    ''' How source paths appear inside the archive. None puts every file at the target folder
    ''' without its path. Relative keeps the path below the sources' common root. Full keeps the
    ''' whole path minus its drive.
    ''' </summary>
    Public Enum StorePathsEnum
        None
        Relative
        Full
    End Enum

    ''' <summary>
    ''' The attributes supply the archive name, the sources, the action and the compression settings
    ''' that ArchivateOrUpdate reads later; paths default to Relative.
    ''' </summary>
    Public Sub New(ByVal process As String, ByVal _archiveAttributes As ArchiverAttributes, _
       Optional ByVal _StorePaths As StorePathsEnum = StorePathsEnum.Relative)

        MyBase.New(process)

        StorePaths = _StorePaths
        archiveAttributes = _archiveAttributes
        MainModule.SkinEngine1.AddForm(Me)
        MainModule.SkinEngine1.SkinAllForm = True
    End Sub

    Public Sub StartProcess(ByVal parentForm As Form)

        ' Shown without blocking, so the work runs with its progress in view.
        Me.Show(parentForm)
        Me.ArchivateOrUpdate()
    End Sub

#Region "Local decalarations"
    ''' <summary>
    ''' Total byte size of the sources, scanned before any copy; it is the denominator of the
    ''' overall percentage in m_events_ByteProgression.
    ''' </summary>
    Dim FilesToCompressSize As DirectorySize
    Private FolderThread As Thread
    ''' <summary>
    ''' Bytes of the copy operations already finished. Each CopyFilesTo or MoveFilesTo call counts
    ''' its bytes from zero, so this carries the earlier calls forward.
    ''' </summary>
    Dim Total As Long = 0
    'Used in archiving
    Private StorePaths As StorePathsEnum = StorePathsEnum.Relative
    '*************************************
    'Xceed.Zip.ZipEvents instance and event hook-up
    Private WithEvents m_events As New Xceed.Zip.ZipEvents()
    '************************************************
    'Extending
    Dim archiveAttributes As ArchiverAttributes
    ''' <summary>
    ''' Folder inside the archive that new entries go below; empty or "\" means the archive root.
    ''' </summary>
    Public CurFolder As String = ""
#End Region

#Region "Entry - Archiving process declarations "

    ''' <summary>
    ''' Any error from opening, scanning or updating ends in a message box, and the form is disposed
    ''' either way, by DoDeactivate on success.
    ''' </summary>
    Sub ArchivateOrUpdate()
        Try

            '*************************************
            'Name the archive 
            Dim archiveName As String = archiveAttributes.ArchiveNameProperty
            ' A missing archive file is created empty first, so OpenArchiveFile always has a host
            ' file to open.
            Dim file_ As New Xceed.FileSystem.DiskFile(archiveName)
            'We check of the file exists
            CheckIfTheFileExists(file_)
            Dim zip As AbstractFolder
            'We get the archive depending on its extension
            '-1 default 
            '0 for zip
            ' With -1 the type comes from the name, so only a .zip name loads a zip.
            If (archiveAttributes.ArchiveType = -1 AndAlso ArchiveModule.GetArchiveType(archiveName) = ArchiveModule.ArchiveTypeEnum.Zip) Or archiveAttributes.ArchiveType = ArchiveModule.ArchiveTypeEnum.Zip Then ' zip loaded
                zip = ArchiveModule.OpenArchiveFile(archiveName, archiveAttributes.ArchiveType)
                Dim ZipArchive As ZipArchive = CType(zip, ZipArchive)
                ZipArchive.TempFolder = New DiskFolder(tempFolder)
                ' Compression level and method arrive as numbers and are cast to the library's
                ' enumerations; they apply to entries added after this point.
                ZipArchive.DefaultCompressionLevel = CType(archiveAttributes.CompressionLevelProperty, CompressionLevel)
                ZipArchive.DefaultCompressionMethod = CType(archiveAttributes.CompressionMethodProperty, CompressionMethod)

                ZipArchive.DefaultEncryptionPassword = ArchiverAttributes.PasswordProperty

                SetSpanning(ZipArchive)
            Else  'other format than zip loaded --- 7z , bz2 , rar , ...
                zip = ArchiveModule.OpenArchiveFile(archiveName, archiveAttributes.ArchiveType)
            End If
            ' The password is a shared property, read through the class rather than the instance.
            ' It is cleared once handed to the zip, so a later run does not reuse it; non-zip
            ' formats never receive it.
            ArchiverAttributes.PasswordProperty = ""
            '*************************************
            TotalFolderSizeActivate()
            ' The size scan must finish before the copies start, because m_events_ByteProgression
            ' divides by its result.
            DoActivate()
            SelectActionToDo(zip, archiveAttributes.FilesToCompressProperty)
            DoDeactivate()
            ' A failure to open, scan or update the archive is told, and the form goes as it does
            ' after the work.
        Catch ex As Exception
            MessageBox.Show(Me, "An error occured - " & ex.Message, "Archiving")
            Me.Dispose()
        End Try

    End Sub

#Region "Progress activation"
    Private Sub TotalFolderSizeActivate()
        FilesToCompressSize = New DirectorySize(archiveAttributes.FilesToCompressProperty)
        FilesToCompressSize.ScanDirectory()
    End Sub
    ''' <summary>
    ''' Aborts the folder thread if one was set, fills both bars and disposes the form, which also
    ''' closes it; nothing on the form may be used after this.
    ''' </summary>
    Private Sub DoDeactivate()

        If Me.FolderThread IsNot Nothing Then
            Me.FolderThread.Abort()
        End If

        Me.setEntireProgressValue(100)
        Me.SetFileProgressValue(100)
        Me.Dispose()
    End Sub

    Private Sub DoActivate()
        Me.setEntireProgressValue(0)
        Me.SetFileProgressValue(0)

    End Sub
#End Region

    Private Sub CheckIfTheFileExists(ByVal zipFile As DiskFile)
        If zipFile.Exists = False Then
            zipFile.Create()
        End If
    End Sub

    ''' <summary>
    ''' Adds every file below Folder to files, depth first: a folder's own files come before those
    ''' of its subfolders. Errors, such as an unreadable folder, are swallowed, so a failing folder
    ''' contributes only what was added before the failure.
    ''' </summary>
    Private Sub GetFiles(ByVal Folder As String, ByRef files As ArrayList)

        Try
            Dim i As Integer

            'Get the DirectoryInfo object of the passed folder.
            Dim folderInfo As System.IO.DirectoryInfo
            folderInfo = New System.IO.DirectoryInfo(Folder)
            Dim filesInfo As System.IO.FileInfo()
            Dim folders As System.IO.DirectoryInfo()

            'Retrieve an array of files and an array of folders.
            filesInfo = folderInfo.GetFiles()
            folders = folderInfo.GetDirectories()

            For i = 0 To filesInfo.Length - 1
                files.Add(filesInfo(i).FullName)
            Next
            For i = 0 To folders.Length - 1
                GetFiles(folders(i).FullName, files)
            Next

        Catch
            'We do nothing here;
        End Try
    End Sub


    'The 2nd parameter will store all the information for the files
    'to archive: name, folder
    Private Sub SelectActionToDo(ByVal Archive As AbstractFolder, ByVal hash As ArrayList) 'Xceed.FileSystem.DiskFile
        ' Entries ending in "\*.*" stand for a folder's contents and are trimmed to the folder
        ' path wherever a path is tested or mapped. The Finally ends the update begun here even
        ' after an error or abort.
        Try
            Dim i As Integer
            Dim ArchivedFolder As AbstractFolder
            Dim Name As String
            Dim count As Integer = hash.Count
            ' With None, folders are expanded into their files so each file is added singly
            ' without its path. For example, "C:\a\*.*" holding x.txt and sub\y.txt gives
            ' "C:\a\x.txt" and "C:\a\sub\y.txt".
            If StorePaths = StorePathsEnum.None Then
                'calculate path all the files, store only filename
                Dim hash2 As ArrayList = New ArrayList()
                Dim item As String
                For i = 0 To count - 1
                    item = CType(hash.Item(i), String)
                    If item.Length > 3 AndAlso item.Substring(item.Length - 4) = "\*.*" Then
                        item = item.Substring(0, item.Length - 4)
                    End If
                    If (System.IO.File.GetAttributes(item) And IO.FileAttributes.Directory) = IO.FileAttributes.Directory Then
                        GetFiles(item, hash2)
                    Else
                        hash2.Add(item)
                    End If
                Next
                ' count keeps the original list length. Only the Relative branch uses it, and that
                ' branch never runs after this replacement.
                hash = hash2
            End If
            Dim RootFolder As String = ""
            Dim Item1 As String

            ' The root starts as the parent of the first item. Each later item's parent is
            ' combined with it by General.GetRootFolder, and an empty result stops the search with
            ' no root.
            If StorePaths = StorePathsEnum.Relative Then
                'Get the root folder for the folders that should be stored
                'This can be done using the GetRootFolder function
                For i = 0 To count - 1
                    Item1 = CType(hash.Item(i), String)
                    If Item1.Length > 3 AndAlso Item1.Substring(Item1.Length - 4) = "\*.*" Then
                        Item1 = Item1.Substring(0, Item1.Length - 4)
                    End If
                    If i = 0 Then
                        ' get the root of the first item
                        RootFolder = Path.GetDirectoryName(Item1)
                    Else
                        'get the root for the second and further items
                        Item1 = Path.GetDirectoryName(Item1)
                        RootFolder = General.GetRootFolder(Item1, RootFolder)
                        If RootFolder = "" Then
                            'there is no common root folder, so do not use relative paths
                            Exit For
                        End If
                    End If
                Next

                ' A trailing backslash is removed, so a root of "C:\" becomes "C:".
                If RootFolder.Length > 0 AndAlso RootFolder(RootFolder.Length - 1) = "\" Then
                    RootFolder = RootFolder.Substring(0, RootFolder.Length - 1)
                End If

            End If

            ' One update is opened for the whole list, and every copy below runs inside it.
            ArchiveModule.ArchiveBeginUpdate(Archive, m_events, Nothing)

            For i = 0 To hash.Count - 1
                Name = CType(hash.Item(i), String)
                Dim Recursive As Boolean
                If StorePaths <> StorePathsEnum.None Then
                    ' Directories are always recursive, and single files are recursive only when
                    ' subfolders are included. With None every item is a file and never recursive.
                    Recursive = SelectRecursive(Name)
                Else
                    Recursive = False
                End If

                If CurFolder = "\" Then
                    CurFolder = ""
                End If


                ' The copy source is the item's parent folder. The item's own name, or "*.*", is
                ' later used as the filter within it.
                Dim Entry As New DiskFolder(Path.GetDirectoryName(Name))
                Dim RelativePath As String = ""
                If StorePaths = StorePathsEnum.Relative Then
                    RelativePath = General.GetRelativePath(RootFolder, Name)
                ElseIf StorePaths = StorePathsEnum.None Then
                    RelativePath = ""
                ElseIf StorePaths = StorePathsEnum.Full Then
                    ' For example, "C:\data\b\*.*" gives "C:\data\b" and "C:\data\a\x.txt" gives
                    ' "C:\data\a"; stripping the drive below turns these into "data\b" and
                    ' "data\a".
                    RelativePath = Name
                    If RelativePath.Length >= 4 AndAlso RelativePath.Substring(RelativePath.Length - 4) = "\*.*" Then
                        RelativePath = RelativePath.Substring(0, RelativePath.Length - 4)
                    ElseIf Not IsDirectory(Name) Then
                        ' A file goes into the folder that holds it.
                        RelativePath = Path.GetDirectoryName(Name)
                    End If
                End If
                Dim j As Integer
                ' Everything up to and including the first ":\" is dropped, so no drive letter
                ' enters an entry path.
                j = RelativePath.IndexOf(":\")

                If j >= 0 Then
                    RelativePath = RelativePath.Substring(j + 2)

                End If
                ' Files added to an open archive go below the folder it shows.
                If CurFolder <> "" Then RelativePath = (CurFolder & "\" & RelativePath.TrimStart("\"c)).TrimEnd("\"c)

                ' A folder item gets its own entry created first, then its archive folder is
                ' looked up by path. With CurFolder "docs" and a path "data\a", the target is
                ' "docs\data\a".
                If IsDirectory(Name) Then

                    If RelativePath <> "" Then
                        Archive.CreateFolder(RelativePath)
                    End If
                    ArchivedFolder = ArchiveModule.GetArchivedFolder(CType(Archive.HostFile, DiskFile), RelativePath)
                Else
                    ' A file with no path goes straight to the archive root.
                    If RelativePath = "" Then
                        ArchivedFolder = Archive.RootFolder

                    Else
                        ArchivedFolder = ArchiveModule.GetArchivedFolder(CType(Archive.HostFile, DiskFile), RelativePath)
                    End If
                End If
                Dim Recursive2 As Boolean
                Recursive2 = False
                ' Recursion is kept only for real directories. If the attributes cannot be read,
                ' as may happen for a "\*.*" entry, the flag from SelectRecursive is kept.
                If Recursive = False Then
                    Recursive2 = False
                Else
                    Try
                        Recursive2 = (Recursive AndAlso (System.IO.File.GetAttributes(Name) And IO.FileAttributes.Directory) = IO.FileAttributes.Directory)
                    Catch
                        Recursive2 = Recursive
                    End Try

                End If
                ' add copies the files and move moves them, removing the sources. Any other value
                ' adds nothing.
                Select Case archiveAttributes.CompressionActionProperty
                    Case NETLock.ZipActionEnum.add

                        ' The last argument filters Entry's children by the item's file name,
                        ' which is "*.*" for a folder-contents entry. Progress and item errors are
                        ' reported through m_events.
                        Entry.CopyFilesTo(m_events, _
                        "Zipping", _
                        ArchivedFolder, _
                        Recursive2, _
                        True, System.IO.Path.GetFileName(Name))

                    Case NETLock.ZipActionEnum.move
                        Entry.MoveFilesTo(m_events, _
                         "Zipping", _
                         ArchivedFolder, _
                        Recursive2, _
                         True, System.IO.Path.GetFileName(Name))
                End Select

            Next


        Catch ex As OperationCanceledException
            ' The user's abort, no error.
        Catch ex As Exception
            ' Errors here are shown but not rethrown, so ArchivateOrUpdate still goes on to
            ' DoDeactivate.
            MessageBox.Show(Me, "An error occured - " & ex.Message, "Archiving")
        Finally
            ArchiveModule.ArchiveEndUpdate(Archive, m_events, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns true for a directory, and for a file only when subfolders are included.
    ''' </summary>
    Private Function SelectRecursive(ByVal hash As String) As Boolean

        If IsDirectory(hash) = True Then
            Return True
        Else
            If archiveAttributes.IncludeSubfoldersProperty Then
                Return True
            Else
                Return False
            End If

        End If

    End Function

    ''' <summary>
    ''' With spanning on, the archive is split into auto-numbered parts of the size given by
    ''' SpanningValueProperty; with it off, the library's defaults stay.
    ''' </summary>
    Private Sub SetSpanning(ByVal zip As ZipArchive)
        ' Get the spanning settings from the dialog.
        If archiveAttributes.AllowSpanningProperty Then
            zip.SplitNameFormat = Xceed.Zip.SplitNameFormat.AutoNumber
            zip.SplitSize = archiveAttributes.SpanningValueProperty
        End If
    End Sub

#End Region


#Region "Archiving"
    ''' <summary>
    ''' Raised for each item during every copy or move. DoEvents lets the abort button and repaints
    ''' run while the work holds the UI thread. The file bar gets the percent of items done in the
    ''' current call.
    ''' </summary>
    Public Sub m_events_ItemProgression(ByVal sender As Object, ByVal e As Xceed.FileSystem.ItemProgressionEventArgs) Handles m_events.ItemProgression
        ' On abort the form is closed and disposed, and the throw stops the copy before any
        ' control is touched; the archive keeps what was added before.
        If getAbort() = True Then
            'In case the operation is aborted
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Me.Dispose()
            ' SelectActionToDo catches this exception type without showing a message.
            Throw New OperationCanceledException()
        End If
        If Not e.CurrentItem Is Nothing And e.AllItems.Percent <= 100 Then

            Application.DoEvents()
            '*************************************
            Me.setCurrentFile(archiveAttributes.ArchiveNameProperty)
            '*************************
            Me.setInfo(e.CurrentItem.FullName)
            '*************************************
            '*************************************
            Me.FileProgress.Value = e.AllItems.Percent
            '*************************************
        End If
    End Sub

    ''' <summary>
    ''' Only a request the library would fail is put to the user: OK continues with the disk, and
    ''' Cancel keeps the failure.
    ''' </summary>
    Private Sub m_events_DiskRequired(ByVal sender As Object, ByVal e As Xceed.Zip.DiskRequiredEventArgs) Handles m_events.DiskRequired
        If (e.Action = DiskRequiredAction.Fail) Then
            If MessageBox.Show("Disk #" + e.DiskNumber.ToString() + " is required.", "Disk Required", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
                e.Action = DiskRequiredAction.Continue
            Else
                e.Action = DiskRequiredAction.Fail
            End If
        End If
    End Sub

    ''' <summary>
    ''' Overall percent is (bytes done in this call + Total) × 100 / scanned size. For example, 400
    ''' bytes scanned, 100 finished earlier and 100 done now gives 50%. Errors while setting the
    ''' bar, such as a value past its maximum, are ignored, and a scanned size of zero leaves the
    ''' bar untouched.
    ''' </summary>
    Private Sub m_events_ByteProgression(ByVal sender As Object, ByVal e As Xceed.FileSystem.ByteProgressionEventArgs) Handles m_events.ByteProgression
        '*************************************
        Try
            If FilesToCompressSize.Getsize > 0 Then
                Me.EntireProgress.Value = CType(Math.Round(CDbl(((e.AllFilesBytes.Processed + Total) * 100)) / _
                CDbl(FilesToCompressSize.Getsize())), Integer)
                Application.DoEvents()
                Me.txtProgress.Text = Me.EntireProgress.Value.ToString + "% completed"

                Me.Text = Me.EntireProgress.Value.ToString + "%"
            End If
        Catch ex As Exception
        End Try
        ' When a call reports 100 percent, its total joins Total, so the next call's bytes count
        ' on top of it; this runs even if the bar update failed.
        If e.AllFilesBytes.Percent = 100 Then
            Total += e.AllFilesBytes.Total
        End If
        '*************************************

    End Sub

    ''' <summary>
    ''' Every item error aborts the whole operation. On Error Resume Next lets Action still be set
    ''' when FolderThread is Nothing.
    ''' </summary>
    Private Sub m_events_ItemException(ByVal sender As Object, ByVal e As Xceed.FileSystem.ItemExceptionEventArgs) Handles m_events.ItemException

        'In case the operation is aborted
        On Error Resume Next
        Me.FolderThread.Abort()
        e.Action = Xceed.FileSystem.ItemExceptionAction.Abort

    End Sub
#End Region

End Class
#End Region
