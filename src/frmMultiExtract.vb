' Collects archive paths in a list, then extracts them one after another into a chosen folder or
' into a subfolder named after each archive, showing per-file and overall progress.
' ExtractBtn_Click first sums the unpacked size of every archive. NextArchive and UnzipFiles then
' call each other in turn: NextArchive opens the next archive and lists its entries through
' FillAllItems, and UnzipFiles copies them and calls NextArchive again. The stack therefore grows
' one level per archive until DoDeactivate closes the form. The Xceed events object passed to
' every copy drives the progress bars and carries cancellation through the Abort flag. The last
' overwrite answer, the password state and the running byte count are fields shared by all
' archives of the batch.
#Region "Imports"
Imports System.IO
Imports Xceed.FileSystem
Imports Xceed.Zip
Imports Xceed.Tar
#End Region

Public Class frmMultiExtract

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Form Properties"

    Private PasswordValue As String
    Private TryPassAgain As String

    ''' <summary>
    ''' Cancelling during extraction only sets Abort and disposes the form; the copy still on the
    ''' stack sees Abort in m_events_ItemProgression and stops by throwing. Outside extraction the
    ''' form is disposed without asking.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If Extracting Then
            If MessageBox.Show(Me, "Are you sure you want to cancel ?", "Confirm", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                Abort = True
                Dispose()
            End If
        Else
            Dispose()
        End If
    End Sub

#End Region

#Region "MultiExtract Form"

    ''' <summary>
    ''' Holds the queued archive paths, the options read by NextArchive and CheckIfExists, and the
    ''' byte counters behind the overall percentage.
    ''' </summary>
    Private ExtractData As New ExtractionData
    Private Abort As Boolean = False
    Private Extracting As Boolean = False
    Private WithEvents m_events As New Xceed.Zip.ZipEvents
    ''' <summary>
    ''' Separate from FilesToExtract: FillAllItems fills it with ZipContentsItem wrappers for the
    ''' current archive's entries, and UnzipFiles walks them.
    ''' </summary>
    Private ZipContentsList As New ListView
    ''' <summary>
    ''' Set by NextArchive for the archive being processed and read by CheckIfExists,
    ''' IsInsideDestination, UnzipFiles and ControlPassword.
    ''' </summary>
    Private Archive As AbstractFolder
    Private ArchiveName As String
    Private DestinationFolder As String

    ' Class that contains all data of the multiple
    ' extraction ..
    Private Class ExtractionData
        Public Archives As New ArrayList
        Public ExtractToFileName As Boolean = False
        Public OpenFolder As Boolean = False
        Public OverwriteMode As Boolean = True
        ''' <summary>
        ''' Index into Archives; ExtractBtn_Click sets it to -1 so the first NextArchive call moves
        ''' it to 0.
        ''' </summary>
        Public CurArchive As Integer = 0
        ''' <summary>
        ''' Bytes already accounted for across all archives, whether extracted or skipped; the
        ''' overall percentage is Extracted plus the bytes of the current copy, times 100, divided
        ''' by TotalSize.
        ''' </summary>
        Public Extracted As Int64 = 0
        Public TotalSize As Int64 = 0

        ''' <summary>
        ''' Opens each queued archive and adds up the Size of every file, subfolders included, so
        ''' one percentage spans the whole batch, e.g. archives holding 300 and 700 bytes give 1000.
        ''' </summary>
        Public Sub CalcTotalSize()
            ' First calculate the total size of the archives
            Dim TotalSizeTMP As Int64 = 0
            Dim i, j As Integer

            For i = 0 To Archives.Count - 1
                Dim ArchFile As AbstractFolder
                Dim ArchFilesArray As AbstractFile()

                ArchFile = ArchiveModule.OpenArchiveFile(CStr(Archives(i)))
                ArchFilesArray = ArchFile.GetFiles(True)

                For j = 0 To ArchFilesArray.Length - 1
                    TotalSizeTMP += ArchFilesArray(j).Size
                Next
            Next
            TotalSize = TotalSizeTMP
        End Sub
    End Class

    ''' <summary>
    ''' Adds each path to both FilesToExtract and Archives so the two stay in step and
    ''' RemoveBtn_Click can remove from both; the same path given twice is queued twice.
    ''' </summary>
    Public Sub AddArchives(ByRef ArchArray() As String)
        Dim FileName, FileLoc, FileSize, FullName As String
        ' Starts at the current icon count so each item's image index points at the icon added for
        ' it in the same pass, e.g. with 3 icons the first new item uses index 3.
        Dim x As Integer = FileListIcons.Images.Count
        Dim Lvi As ListViewItem

        ' Loop trough each added archive and add it to the
        ' listview ...
        For Each FullName In ArchArray
            FileName = FullName.Substring(FullName.LastIndexOf("\") + 1)
            ' Keeps the trailing backslash, so location and name joined again give the full path,
            ' e.g. "C:\a\" and "b.zip"; with no backslash the name is the whole path and the
            ' location is empty.
            FileLoc = FullName.Substring(0, FullName.LastIndexOf("\") + 1)
            FileSize = (New FileInfo(FullName)).Length.ToString
            Lvi = New ListViewItem(New String() {FileName, FileSize, FileLoc}, x)
            FileListIcons.Images.Add(ModuleGUI.clsIcon.GetDefaultIcon(FileName, ModuleGUI.clsIcon.IconSize.SmallIcon, ""))
            FilesToExtract.Items.Add(Lvi)

            ' Add the archive name to list for extraction ..
            ExtractData.Archives.Add(FullName)
            x += 1
        Next
    End Sub

    ''' <summary>
    ''' Runs one search per pattern from General.GetFormats in the chosen folder only, not its
    ''' subfolders; a file matching two patterns is added twice.
    ''' </summary>
    Private Sub AddFoldersBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFoldersBtn.Click
        Dim Formats As String() = General.GetFormats
        Dim Result As DialogResult = FolderBrowserDialog1.ShowDialog
        Dim FilesArray As String()
        Dim i As Integer

        If Result = DialogResult.OK Then
            For i = 0 To (Formats.Length - 1)
                FilesArray = IO.Directory.GetFiles(FolderBrowserDialog1.SelectedPath.ToString, Formats.GetValue(i))
                AddArchives(FilesArray)
            Next
        End If
    End Sub

    Private Sub AddFilesBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFilesBtn.Click
        AddArchiveDialog.ShowDialog()
    End Sub

    Private Sub AddArchiveDialog_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AddArchiveDialog.FileOk
        AddArchives(AddArchiveDialog.FileNames)
    End Sub

    ''' <summary>
    ''' Picks the folder that NextArchive uses when archives are not extracted into subfolders named
    ''' after themselves.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then txtExtractDir.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub ExtractBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractBtn.Click
        ' First of all resize the form to insert the progress bars
        Me.Height = 306
        Me.Width = 426

        ' Make all invisible things visible ..
        FilesToExtract.Visible = False
        ProgressCurrentFile.Visible = True
        ProgressAll.Visible = True

        lbCurrentF.Visible = True
        lbCurrentA.Visible = True
        lblCurrentArchive.Visible = True
        lbTotal.Visible = True

        ' Disable all buttons ..
        AddFilesBtn.Enabled = False
        AddFoldersBtn.Enabled = False
        RemoveBtn.Enabled = False
        OverWriteCheck.Enabled = False
        PathNamesCheck.Enabled = False
        OpenFolderCheck.Enabled = False
        ExtractToCheck.Enabled = False
        ExtractFileNameCheck.Enabled = False

        ' Set Extracting to true to disable cancel button without
        ' confirm message ...
        Extracting = True

        ' Initialize the ProgressAll Bar, to allow the
        ' % Display of total .. The total covers every archive.
        ProgressAll.Maximum = 100

        ' Calculate total size to extract ..
        ExtractData.CalcTotalSize()
        ' Set to -1 so the increment at the start of NextArchive lands on the first archive.
        ExtractData.CurArchive = -1

        ' Resets both bars to 0 before NextArchive starts the chain that extracts every archive
        ' and ends with the form closing.
        DoActivate()
        NextArchive()

    End Sub

    ''' <summary>
    ''' NextArchive reads ExtractToFileName as each archive starts: False means txtExtractDir, True
    ''' means a folder named after the archive.
    ''' </summary>
    Private Sub ExtractToCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractToCheck.CheckedChanged
        ExtractData.ExtractToFileName = False
    End Sub

    Private Sub ExtractFileNameCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractFileNameCheck.CheckedChanged
        ExtractData.ExtractToFileName = True
    End Sub

    Private Sub RemoveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveBtn.Click
        Dim i As Integer

        ' Walks backwards because removing an item shrinks SelectedItems; the path removed from
        ' Archives is rebuilt from the location column and the name, and ArrayList.Remove drops
        ' only its first match.
        For i = FilesToExtract.SelectedItems.Count - 1 To 0 Step -1
            ExtractData.Archives.Remove(FilesToExtract.SelectedItems(i).SubItems(2).Text & FilesToExtract.SelectedItems(i).Text)
            FilesToExtract.SelectedItems(i).Remove()
        Next
    End Sub

#Region "Checkbox Handlers"

    Private Sub OpenFolderCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFolderCheck.CheckedChanged
        If OpenFolderCheck.Checked Then ExtractData.OpenFolder = True
        If Not OpenFolderCheck.Checked Then ExtractData.OpenFolder = False
    End Sub

    Private Sub OverWriteCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverWriteCheck.CheckedChanged
        If OverWriteCheck.Checked Then ExtractData.OverwriteMode = True
        If Not OverWriteCheck.Checked Then ExtractData.OverwriteMode = False
    End Sub

#End Region

#Region "NextArchive Procedure"

    Event DisposeForm()
    ''' <summary>
    ''' Advances to the next archive, or ends the batch when none are left or the user chose Cancel
    ''' at the overwrite prompt. It is called at the end of every UnzipFiles run, so each archive is
    ''' processed one call level deeper than the last.
    ''' </summary>
    Private Sub NextArchive()
        ExtractData.CurArchive += 1

        ' End reached when all archives extracted ...
        If ExtractData.CurArchive >= ExtractData.Archives.Count _
        Or OverwriteMode = frmExtractQuestion.ResultEnum.Cancel Then
            DoDeactivate()
            Exit Sub

        Else
            ' Open the archive ...
            ArchiveName = ExtractData.Archives(ExtractData.CurArchive)
            Archive = ArchiveModule.OpenArchiveFile(New DiskFile(ArchiveName))

            ' Set the destination folder ..
            If ExtractData.ExtractToFileName Then ' Extract to filename/subfolder
                ' For "C:\a\b.zip" this gives "C:\a\b\".
                DestinationFolder = Path.Combine(Path.GetDirectoryName(ArchiveName), Path.GetFileNameWithoutExtension(ArchiveName)) & "\"
            Else ' Extract to ...
                DestinationFolder = txtExtractDir.Text
            End If

            ' Create the destimation folder, if it doesn't exists ..
            If Not Directory.Exists(DestinationFolder) Then Directory.CreateDirectory(DestinationFolder)

            ' At last process the archive ...
            lbCurrentA.Text = "Current Archive: " & ArchiveName
            ' FillAllItems must run first, because UnzipFiles only walks the entries it puts in
            ' ZipContentsList.
            FillAllItems()
            UnzipFiles()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Last answer from the overwrite prompt, separate from the checkbox value
    ''' ExtractData.OverwriteMode. It keeps its value across archives, so YesForAll or NoForAll
    ''' answers for the rest of the batch, and Cancel stops NextArchive from opening another
    ''' archive.
    ''' </summary>
    Private OverwriteMode As frmExtractQuestion.ResultEnum = frmExtractQuestion.ResultEnum.Yes
    ''' <summary>
    ''' Decides whether an entry may be extracted, deleting an existing target that is to be
    ''' replaced. With overwrite checked, every existing target is deleted; otherwise the user is
    ''' asked unless a ForAll answer is cached. A skipped entry still adds its size to Extracted so
    ''' the overall bar keeps moving, e.g. 50 of 200 bytes gives 25%.
    ''' </summary>
    Private Function CheckIfExists(ByVal Item As ZipContentsItem) As Boolean
        Dim Fn As String = (GetPath(DestinationFolder) & Item.File.FullName)
        If Not ExtractData.OverwriteMode Then
            If IO.File.Exists(Fn) Then

                If OverwriteMode <> frmExtractQuestion.ResultEnum.YesForAll And OverwriteMode <> frmExtractQuestion.ResultEnum.NoForAll Then
                    Dim ExtractQuestion As New frmExtractQuestion
                    ExtractQuestion.lblFile.Text = Fn
                    ExtractQuestion.ShowDialog(Me)
                    OverwriteMode = ExtractQuestion.Result
                    ExtractQuestion.Dispose()
                End If

                If OverwriteMode = frmExtractQuestion.ResultEnum.Yes _
                Or OverwriteMode = frmExtractQuestion.ResultEnum.YesForAll Then
                    IO.File.Delete(Fn)
                    Return True
                End If

                If OverwriteMode = frmExtractQuestion.ResultEnum.No _
                Or OverwriteMode = frmExtractQuestion.ResultEnum.NoForAll _
                Or OverwriteMode = frmExtractQuestion.ResultEnum.Cancel Then
                    ExtractData.Extracted += Item.File.Size

                    System.Windows.Forms.Application.DoEvents()
                    ProgressAll.Value = ((ExtractData.Extracted * 100) / ExtractData.TotalSize)
                    lbTotal.Text = ProgressAll.Value.ToString & "% completed"
                    Me.Text = ProgressAll.Value.ToString & "%"
                    Return False
                End If
            End If
        Else
            If IO.File.Exists(Fn) Then
                IO.File.Delete(Fn)
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Resolves the entry's path under the destination and checks that the result still starts with
    ''' it. The added separator stops "C:\Out2\x" from matching "C:\Out". An entry "..\x.txt"
    ''' resolves to "C:\x.txt" and is rejected, as is any name that makes GetFullPath throw.
    ''' </summary>
    Private Function IsInsideDestination(ByVal entryName As String) As Boolean
        Try
            Dim basePath As String = Path.GetFullPath(DestinationFolder)
            If Not basePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                basePath &= Path.DirectorySeparatorChar
            End If
            Dim target As String = Path.GetFullPath(Path.Combine(basePath, entryName.TrimStart("\"c, "/"c)))
            Return target.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
        Catch ex As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies each listed entry of the current archive, then moves on through NextArchive. A wrong
    ''' password makes ControlPasswordException restart this method for the same archive, which runs
    ''' CheckIfExists again on entries already written. An existing-item error skips to the next
    ''' archive, and any other error shows a message and closes the form.
    ''' </summary>
    Public Sub UnzipFiles()
        Try
            Dim DestinationDirectory As New DiskFolder(DestinationFolder)
            For Each zcItem As ZipContentsItem In ZipContentsList.Items
                ' AndAlso keeps entries outside the destination from reaching CheckIfExists, so
                ' they are neither prompted for, deleted nor counted in Extracted.
                If IsInsideDestination(zcItem.File.FullName) AndAlso CheckIfExists(zcItem) Then
                    If OverwriteMode = frmExtractQuestion.ResultEnum.Cancel Then
                        NextArchive()
                    End If
                    'If the file is encrypted, show the password input control
                    If IsEncrypted(zcItem.File) Then
                        ' The Boolean field password becomes True once a dialog closes with OK, so
                        ' the prompt appears once per batch; after a cancelled dialog it stays
                        ' False and the prompt returns at the next encrypted entry.
                        If Not password Then password = ControlPassword(False)
                    End If

                    If zcItem.File.ParentFolder.IsRoot Then
                        zcItem.File.CopyTo(m_events, Nothing, DestinationDirectory, False)
                    Else
                        ' Mid drops the first character of the parent's full name to get a path
                        ' relative to the destination; the folder is created if missing before the
                        ' copy.
                        Dim Folder As Xceed.FileSystem.AbstractFolder = DestinationDirectory.GetFolder(Mid(zcItem.File.ParentFolder.FullName, 2))
                        If Not Folder.Exists Then Folder.Create()
                        zcItem.File.CopyTo(m_events, Nothing, Folder, False)
                    End If
                End If
                ' Cancel ends the batch here, with the entries left unread.
                If OverwriteMode = frmExtractQuestion.ResultEnum.Cancel Then
                    NextArchive()
                    Exit Sub
                End If
            Next
            NextArchive()
        Catch ex As Xceed.Zip.InvalidDecryptionPasswordException
            ControlPasswordException()
        Catch ex As Xceed.FileSystem.ItemAlreadyExistsException
            MsgBox("Error", MsgBoxStyle.OkOnly)
            ' The batch goes on with the next archive.
            NextArchive()
        Catch ex As System.Exception
            MessageBox.Show("Error occurred during this operation", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ZipContentsList from all files of Archive, subfolders included. If reading the
    ''' archive fails, the message is shown and the list stays empty, so UnzipFiles goes straight on
    ''' to the next archive.
    ''' </summary>
    Public Sub FillAllItems()
        ZipContentsList.Items.Clear()
        If Not Archive Is Nothing Then
            Dim Files As AbstractFile()
            Try
                Files = Archive.GetFiles(m_events, Nothing, True)
                ' The Finally pairs EndUpdate with this BeginUpdate even if wrapping an entry
                ' throws.
                ZipContentsList.BeginUpdate()
                Try
                    For Each zipItem As AbstractFile In Files
                        ZipContentsList.Items.Add(New ZipContentsItem(zipItem))
                    Next
                Finally
                    ZipContentsList.EndUpdate()
                End Try
            Catch ex As Exception
                MessageBox.Show("Error " & ex.Message)
            End Try
        End If
    End Sub

#Region "Open Zip File"

    ''' <summary>
    ''' Reopens Archive from ArchiveName when that file exists; errors are shown as a message, and
    ''' the result is True in every case.
    ''' </summary>
    Public Function OpenZipFile() As Boolean
        Try
            Dim testfile As New DiskFile(Me.ArchiveName)
            If testfile.Exists Then
                Archive = ArchiveModule.OpenArchiveFile(testfile)
            End If
        Catch ex As System.Exception
            MessageBox.Show("Error " & ex.Message)
        End Try
        Return True
    End Function

#End Region

    Private repeat As Boolean = True
    Private password As Boolean = False
    ''' <summary>
    ''' Shows the password dialog, passing the argument to its constructor; on OK the text becomes
    ''' the default decryption password, for Zip archives only. The local password string hides the
    ''' Boolean field of the same name, which only the caller updates from the return value.
    ''' </summary>
    Private Function ControlPassword(ByVal value As Boolean) As Boolean
        Dim d As passwordDialog = New passwordDialog(value)
        Dim password As String = ""
        If (d.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            password = d.txtPwd.Text
            If ArchiveModule.GetArchiveType(Me.Archive) = ArchiveModule.ArchiveTypeEnum.Zip Then
                Dim zipArch As Xceed.Zip.ZipArchive = Me.Archive
                zipArch.DefaultDecryptionPassword = password
            End If
        Else
            ' Once the dialog is cancelled, a later wrong-password error closes the form instead
            ' of asking again.
            repeat = False
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Called from UnzipFiles on a wrong password: it asks again and restarts UnzipFiles for the
    ''' current archive, or closes the form once a dialog has been cancelled.
    ''' </summary>
    Private Sub ControlPasswordException()
        If repeat Then
            ControlPassword(True)
            UnzipFiles()
        Else
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Reached through NextArchive when the batch ends; it fills both bars and closes the form.
    ''' </summary>
    Private Sub DoDeactivate()
        setEntireProgressValue(100)
        SetFileProgressValue(100)
        Me.Close()
    End Sub

    Private Sub DoActivate()
        setEntireProgressValue(0)
        SetFileProgressValue(0)
    End Sub
    Public Sub SetFileProgressValue(ByVal value As Integer)
        If value >= 0 And value <= 100 Then
            ProgressCurrentFile.Value = value
        End If
    End Sub
    ''' <summary>
    ''' Values outside 0 to 100 leave the bar unchanged but still go into the title and label.
    ''' </summary>
    Public Sub setEntireProgressValue(ByVal value As Integer)

        If value >= 0 And value <= 100 Then
            ProgressAll.Value = value
        End If
        Me.Text = Convert.ToString(value) & "% completed"
        lbTotal.Text = "Total: " & Convert.ToString(value) & "%  completed"
    End Sub

    ''' <summary>
    ''' Raised during each CopyTo. Since each call copies one file, AllFilesBytes describes that
    ''' file. The overall bar adds its processed bytes to Extracted, e.g. 150 processed with 400
    ''' extracted of 1000 gives 55%, and at 100% the file's total is folded into Extracted. DoEvents
    ''' keeps the form responsive, which is how a click on Close can set Abort mid-copy. The labels
    ''' show the value from before this update, and errors here are ignored.
    ''' </summary>
    Private Sub m_events_ByteProgression(ByVal sender As System.Object, ByVal e As Xceed.FileSystem.ByteProgressionEventArgs) Handles m_events.ByteProgression
        System.Windows.Forms.Application.DoEvents()
        lbCurrentF.Text = "Current File: " & e.CurrentItem.FullName

        Me.ProgressCurrentFile.Value = e.AllFilesBytes.Percent
        Try
            If ZipContentsItem.GetSize > 0 Then
                lbTotal.Text = "Total: " & ProgressAll.Value.ToString & "% completed"
                Me.Text = ProgressAll.Value.ToString & "%"

                System.Windows.Forms.Application.DoEvents()
                ProgressAll.Value = ((((e.AllFilesBytes.Processed + ExtractData.Extracted) * 100) / ExtractData.TotalSize))
                If e.AllFilesBytes.Percent = 100 Then
                    ExtractData.Extracted += e.AllFilesBytes.Total
                End If

            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' For archives split over disks: when the library is about to fail for want of a disk, OK
    ''' makes it continue, and anything else lets it fail.
    ''' </summary>
    Private Sub m_events_DiskRequired(ByVal sender As System.Object, ByVal e As Xceed.Zip.DiskRequiredEventArgs) Handles m_events.DiskRequired
        If e.Action = DiskRequiredAction.Fail Then

            If MessageBox.Show("Disk #" & e.DiskNumber.ToString & " is required.", "Disk Required", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.OK Then
                e.Action = DiskRequiredAction.Continue
            Else
                e.Action = DiskRequiredAction.Fail

            End If
        End If
    End Sub

    ''' <summary>
    ''' Every per-item error is answered with Abort instead of retrying or skipping the item.
    ''' </summary>
    Private Sub m_events_ItemException(ByVal sender As System.Object, ByVal e As Xceed.FileSystem.ItemExceptionEventArgs) Handles m_events.ItemException
        e.Action = ItemExceptionAction.Abort
    End Sub

    Private Sub m_events_ItemProgression(ByVal sender As System.Object, ByVal e As Xceed.FileSystem.ItemProgressionEventArgs) Handles m_events.ItemProgression
        If Abort Then
            ' Throwing here is what stops a copy in progress once Close has set Abort. The
            ' exception reaches the general catch in UnzipFiles, which closes the form.
            Throw New System.Exception()
        End If
    End Sub

#End Region

End Class
