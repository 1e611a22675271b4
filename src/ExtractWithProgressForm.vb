' Extracts the entries of an archive into a destination folder while driving the inherited
' progress bars. The caller builds the form, opens the archive with OpenZipFile, and fills the
' hidden list with one of the Fill methods: all entries, a selection, or extension masks. It then
' calls UnzipFiles, which walks that list, settles overwrites through CheckIfExists, asks for a
' password on encrypted entries and copies each file through the shared m_events object. The
' handlers of m_events update progress and honour abort requests. The running byte Total, the
' overwrite choice and the password flags persist across the retries that a wrong password
' triggers.
Imports Archiver.ArchiverAttributes
Imports Archiver.ArchiveModule
Public Class ExtractWithProgressForm : Inherits ProgressForm
    ''' <summary>
    ''' Passed to every GetFiles and CopyTo call, so the handlers at the end of the class receive
    ''' the progress, disk, item-error and abort notifications.
    ''' </summary>
    Private WithEvents m_events As New Xceed.Zip.ZipEvents
    ''' <summary>
    ''' Never displayed; it only holds the ZipContentsItem entries chosen by a Fill method for
    ''' UnzipFiles to process.
    ''' </summary>
    Private ZipContentsList As New System.Windows.Forms.ListView
    ''' <summary>
    ''' Set by OpenZipFile; while it is Nothing the Fill methods leave the list empty.
    ''' </summary>
    Private Archive As Xceed.FileSystem.AbstractFolder

    Private ArchiveName, DestinationFolder As String
    ''' <summary>
    ''' Bytes of entries already copied or skipped, added to the current copy's bytes to get the
    ''' whole-operation percentage against ZipContentsItem.GetSize.
    ''' </summary>
    Private Total As Long = 0


    'questo delegato permette all'informazione di uscire dall'evento
    Public Event DisposeForm()
    'questi valori servono nel caso in cui ci sia un'eccezzione da parte eventualmente della password: le variabili repeat, password servono per poter fare un doppio ciclo su ControlPasswordException, in modo da dare la possibilità all'utente di inserire la password corretta
    Private repeat As Boolean = True
    Private password As Boolean = False
    ''' <summary>
    ''' Starts as Yes, so the first existing file still raises the question; only YesForAll or
    ''' NoForAll suppress further dialogs.
    ''' </summary>
    Friend OverwriteMode As frmExtractQuestion.ResultEnum = frmExtractQuestion.ResultEnum.Yes

    Sub New(ByVal _process As String, ByVal _archiveName As String, ByVal _destinationFolder As String)
        MyBase.New(_process)
        Me.ArchiveName = _archiveName
        Me.DestinationFolder = _destinationFolder
    End Sub
    '------------------------------------------------------------------------------
    'controllo anzitutto se la cartella destinazione ha già un file con lo stesso nome
    Private Function CheckIfExists(ByVal Item As ZipContentsItem) As Boolean
        ' Returns True when the entry should be extracted: no same-named file exists, or the user
        ' chose to overwrite and the old file is deleted first.
        Dim tmpFile As String = GetPath(Me.DestinationFolder) & "\" & Item.File.FullName
        If System.IO.File.Exists(Me.DestinationFolder & "\" + Item.File.FullName) Then
            If (Me.OverwriteMode <> frmExtractQuestion.ResultEnum.YesForAll AndAlso Me.OverwriteMode <> frmExtractQuestion.ResultEnum.NoForAll) Then
                Dim frm As New frmExtractQuestion
                frm.lblFile.Text = tmpFile
                frm.ShowDialog(Me)
                Me.OverwriteMode = frm.Result
                frm.Dispose()
            End If
            If Me.OverwriteMode = frmExtractQuestion.ResultEnum.Yes OrElse Me.OverwriteMode = frmExtractQuestion.ResultEnum.YesForAll Then
                System.IO.File.Delete(tmpFile)
                Return True
            End If
            ' Cancel returns False without counting the entry, and UnzipFiles then leaves its
            ' loop.
            If Me.OverwriteMode = frmExtractQuestion.ResultEnum.Cancel Then
                Return False
            End If
            ' A skipped entry still advances the overall bar; e.g. with GetSize 1000 and Total
            ' reaching 250 the bar reads 25%.
            Total += Item.File.Size
            System.Windows.Forms.Application.DoEvents()
            EntireProgress.Value = CInt(Math.Round(Total * 100 / ZipContentsItem.GetSize))
            txtProgress.Text = EntireProgress.Value.ToString + "% completed"
            Me.Text = EntireProgress.Value.ToString + "%"
            Return False
        Else
            Return True
        End If
    End Function
    Sub UnzipFiles()
        ' Both bars are reset, then each listed entry is checked for staying inside the
        ' destination, for overwrite and for encryption before it is copied.
        Try : Dim folder As New Xceed.FileSystem.DiskFolder(Me.DestinationFolder)
            DoActivate()
            For Each Item As ZipContentsItem In ZipContentsList.Items
                ' Entries resolving outside the destination are skipped silently and add nothing
                ' to Total.
                If Not IsInsideDestination(Item.File.FullName) Then Continue For
                If CheckIfExists(Item) Then
                    If IsEncrypted(Item.File) = True Then
                        ' The prompt appears once per form after a confirmed password, and later
                        ' encrypted entries reuse the stored one. A cancelled dialog leaves the
                        ' flag False, so the next encrypted entry asks again.
                        If password = False Then password = ControlPassword(False)
                    End If
                    If Item.File.ParentFolder.IsRoot Then
                        Item.File.CopyTo(m_events, Nothing, folder, False)
                    Else
                        ' Mid is 1-based, so starting at 2 drops the leading separator and makes
                        ' the path relative to the destination; e.g. "\docs\img" becomes
                        ' "docs\img".
                        Dim subFolder As Xceed.FileSystem.AbstractFolder = folder.GetFolder(Mid(Item.File.ParentFolder.FullName, 2))
                        If Not subFolder.Exists Then subFolder.Create()
                        Item.File.CopyTo(m_events, Nothing, subFolder, False)
                    End If
                ElseIf Me.OverwriteMode = frmExtractQuestion.ResultEnum.Cancel Then
                    ' DoDeactivate still runs after the loop, so cancelling also closes the form.
                    Exit For
                End If
            Next
            ' DoDeactivate disposes the form, so a normal run ends with the form gone.
            DoDeactivate()
        Catch ex As Xceed.Zip.InvalidDecryptionPasswordException
            'la password è errata
            ControlPasswordException()
        Catch ex3 As Xceed.FileSystem.ItemAlreadyExistsException
            MsgBox("Error")
            ' The form goes as it does after the extraction.
            DoDeactivate()
        Catch ex2 As Exception
            MessageBox.Show("Error occurred during this operation", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Dispose()
        End Try
    End Sub
    'verifica che il percorso dell'elemento ricada nella cartella destinazione
    Private Function IsInsideDestination(ByVal relativePath As String) As Boolean
        ' Both paths are made absolute and the target must start with the destination plus a
        ' separator. With destination C:\out, "a\b.txt" gives C:\out\a\b.txt and passes,
        ' "..\x.txt" gives C:\x.txt and fails, and the separator stops C:\outside matching. Any
        ' path error counts as outside.
        Try
            Dim baseFull As String = System.IO.Path.GetFullPath(If(String.IsNullOrEmpty(Me.DestinationFolder), ".", Me.DestinationFolder))
            baseFull = baseFull.TrimEnd("\"c, "/"c) & System.IO.Path.DirectorySeparatorChar
            ' Leading separators are trimmed so Combine does not treat the entry as rooted and
            ' discard the base.
            Dim target As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseFull, relativePath.TrimStart("\"c, "/"c)))
            Return target.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub FillAllItems()
        ' Each Fill call clears the list first, so it replaces any earlier selection rather than
        ' adding to it.
        ZipContentsList.Items.Clear()
        If Not Archive Is Nothing Then
            Try
                Dim contents() As Xceed.FileSystem.AbstractFile = Archive.GetFiles(m_events, Nothing, True)
                ZipContentsList.BeginUpdate()
                Try
                    For Each item As Xceed.FileSystem.AbstractFile In contents
                        ZipContentsList.Items.Add(New ZipContentsItem(item))
                    Next item
                Finally
                    ZipContentsList.EndUpdate()
                End Try
            Catch ex As Exception
                MessageBox.Show("Error " + ex.Message)
            End Try
        End If
    End Sub
    Public Sub FillSelectedItems(ByVal SelectedItems As ArrayList)
        ZipContentsList.Items.Clear()
        If Not Archive Is Nothing Then
            Try
                Dim contents() As Xceed.FileSystem.AbstractFile = Archive.GetFiles(m_events, Nothing, True)
                ZipContentsList.BeginUpdate()
                For Each item As Xceed.FileSystem.AbstractFile In contents
                    ' Names are compared exactly and case-sensitively, and the entry is added once
                    ' per matching selected element, so a duplicate in the selection lists it
                    ' twice.
                    For i As Integer = 0 To SelectedItems.Count - 1
                        If item.FullName.Equals(SelectedItems(i).FullName) Then
                            ZipContentsList.Items.Add(New ZipContentsItem(item))
                        End If
                    Next
                Next
            Catch ex As Exception
                MessageBox.Show("Error " + ex.Message)
            Finally
                ZipContentsList.EndUpdate()
            End Try
        End If
    End Sub
    Public Sub FillMask(ByVal Mask() As String)
        ZipContentsList.Items.Clear()
        If Not Archive Is Nothing Then
            Try
                Dim contents() As Xceed.FileSystem.AbstractFile = Archive.GetFiles(m_events, Nothing, True)
                ZipContentsList.BeginUpdate()
                Try
                    For Each item As Xceed.FileSystem.AbstractFile In contents
                        ' An entry is added once per matching mask. A mask "*" has an empty
                        ' extension and so matches extensionless entries, while "*.*" yields ".*"
                        ' and matches only that literal extension.
                        For i As Integer = 0 To Mask.Length - 1
                            ' The mask's extension is matched, case-sensitive and with its dot:
                            ' "*.txt" matches "a.txt" but not "a.TXT".
                            If System.IO.Path.GetExtension(item.FullName).Equals(System.IO.Path.GetExtension(Mask(i))) Then
                                ZipContentsList.Items.Add(New ZipContentsItem(item))
                            End If
                        Next
                    Next
                Finally
                    ZipContentsList.EndUpdate()
                End Try
            Catch ex As Exception
                MessageBox.Show("Error " + ex.Message)
            End Try
        End If
    End Sub
    Public Function OpenZipFile() As Boolean
        Try
            Dim fZip As New Xceed.FileSystem.DiskFile(Me.ArchiveName)
            ' A missing file leaves Archive Nothing, and the caller is told so.
            If fZip.Exists Then Me.Archive = OpenArchiveFile(fZip)
        Catch ex As Exception
            MessageBox.Show("Error " + ex.Message)
        End Try
        ' Reports success only when Archive is set; a missing file or a failed open yields False
        ' after any error message.
        Return Me.Archive IsNot Nothing
    End Function
    Private Function ControlPassword(ByVal value As Boolean) As Boolean
        Dim fPwd As New passwordDialog(value) : Dim pwd As String = ""
        If fPwd.ShowDialog() = DialogResult.OK Then
            pwd = fPwd.txtPwd.Text
            ' Only Zip archives receive the password; for other types the method still returns
            ' True without storing anything.
            If GetArchiveType(Me.Archive) = ArchiveTypeEnum.Zip Then DirectCast(Me.Archive, Xceed.Zip.ZipArchive).DefaultDecryptionPassword = pwd
        Else
            'dice all'Unzipprocess di non doverne uscire
            Me.repeat = False
            Return False
        End If
        Return True
    End Function
    Private Sub ControlPasswordException()
        ' Each wrong password re-prompts and re-enters UnzipFiles recursively until a password
        ' works or the dialog is cancelled. The return value is ignored here, so after a cancel
        ' one more extraction pass runs before a further failure closes the form.
        If Me.repeat = True Then
            'mostra la finestra di dialogo che richiede l'inserimento della password
            ControlPassword(True)
            'riprova a scompattare il formato
            UnzipFiles()
        Else
            Me.Dispose()
        End If
    End Sub
#Region "Functions"
    '------------------------------------------------------------------------------------
    Private Sub DoDeactivate()
        Me.setEntireProgressValue(100)
        Me.SetFileProgressValue(100)
        Me.Dispose()
    End Sub
    '------------------------------------------------------------------------------------
    Private Sub DoActivate()
        Me.setEntireProgressValue(0)
        Me.SetFileProgressValue(0)
    End Sub
#End Region
    Private Sub m_events_ByteProgression(ByVal sender As Object, ByVal e As Xceed.FileSystem.ByteProgressionEventArgs) Handles m_events.ByteProgression
        ' Lets pending window messages run so the form stays responsive during a long copy.
        System.Windows.Forms.Application.DoEvents()
        MyBase.setCurrentFile(ArchiverAttributes.ArchiveNameProperty)
        setInfo(e.CurrentItem.FullName)
        Me.FileProgress.Value = e.AllFilesBytes.Percent
        Try
            ' The size check guards the division; the labels are written before the bar, so they
            ' show the previous event's value.
            If ZipContentsItem.GetSize > 0 Then
                txtProgress.Text = EntireProgress.Value.ToString + "% completed"
                Me.Text = EntireProgress.Value.ToString + "%"
                System.Windows.Forms.Application.DoEvents()
                ' Overall percent is (current copy bytes + Total) * 100 / GetSize; e.g. 300
                ' processed plus 200 in Total over 1000 gives 50.
                EntireProgress.Value = CType(Math.Round((e.AllFilesBytes.Processed + Total) * 100 / ZipContentsItem.GetSize), Integer)
                ' Once the current CopyTo reports 100%, its bytes join Total so the next entry
                ' starts from there.
                If e.AllFilesBytes.Percent = 100 Then Total += e.AllFilesBytes.Total
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_events_DiskRequired(ByVal sender As Object, ByVal e As Xceed.Zip.DiskRequiredEventArgs) Handles m_events.DiskRequired
        ' The user is asked only when the pending action is Fail; OK continues and Cancel keeps
        ' the failure.
        If e.Action = Xceed.Zip.DiskRequiredAction.Fail Then
            If MessageBox.Show("Disk #" + e.DiskNumber.ToString() + " is required.", "Disk Required", MessageBoxButtons.OKCancel) = DialogResult.OK Then
                e.Action = Xceed.Zip.DiskRequiredAction.Continue
            Else
                e.Action = Xceed.Zip.DiskRequiredAction.Fail
            End If
        End If
    End Sub
    Private Sub m_events_ItemException(ByVal sender As Object, ByVal e As Xceed.FileSystem.ItemExceptionEventArgs) Handles m_events.ItemException
        ' Any per-item error aborts the whole operation instead of skipping that item.
        e.Action = Xceed.FileSystem.ItemExceptionAction.Abort
    End Sub
    Private Sub m_events_ItemProgression(ByVal sender As Object, ByVal e As Xceed.FileSystem.ItemProgressionEventArgs) Handles m_events.ItemProgression
        ' Throwing from the handler is how an abort requested through the base form stops the
        ' running copy.
        If Me.getAbort Then
            Throw New Exception
        End If
    End Sub
End Class
