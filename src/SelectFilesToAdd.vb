' A dialog where the user browses folders in a shell tree, picks files and folders from a list,
' and sets compression, password and split options. It then hands them to a progress form that
' builds or updates the archive. Selecting a tree node fills lv1 with CShItem rows and starts an
' icon pass, and the shared IconPassDone event keeps a later selection from clearing rows that
' pass is still walking. On Add, the dialog saves the recent folder and builds a fresh
' ArchiverAttributes from the controls. It adds the selected paths, closes itself and runs
' ArchivateOrUpdate on the progress form. The archive name and password travel through shared
' members of ArchiverAttributes, not through the instance.
Imports ExpTreeLib
Imports System.ComponentModel
Imports Xceed.Compression

Public Class SelectFilesToAdd

    ''' <summary>
    ''' Created anew on each successful Add click and disposed once ArchivateOrUpdate returns.
    ''' </summary>
    Dim frmProgrform As ArchiverWithProgressForm
    ''' <summary>
    ''' Replaced by a new instance every time InitializeArchiveAttributes runs, so settings written
    ''' before that call are lost.
    ''' </summary>
    Public ZipAttributes As ArchiverAttributes
    Dim FileName As String
    Dim ArchiveType As ArchiveModule.ArchiveTypeEnum
    Dim storeFolder As String
    ''' <summary>
    ''' True after a tree click or node selection, and set back to False whenever the list selection
    ''' changes.
    ''' </summary>
    Dim storeFromFolder As Boolean
    ''' <summary>
    ''' Never assigned, so it holds the default DateTime value; rows whose LastWriteTime equals it
    ''' get a blank date column.
    ''' </summary>
    Private testTime As DateTime
    Private LastSelectedCSI As ExpTreeLib.CShItem
    ''' <summary>
    ''' Carries the shared ArchiverAttributes.ArchiveNameProperty, not a value owned by this dialog.
    ''' </summary>
    Public Event finishedArchiving(ByVal file As String)
    ''' <summary>
    ''' Passed on to the progress form as the target folder inside the archive.
    ''' </summary>
    Private CurFolder As String
    Private recentFolders As List(Of String)
    ''' <summary>
    ''' Starts signaled. LoadLV1Images resets it before starting the icon pass, and DoLoadLv sets it
    ''' once every item has its icon, or once it finds the dialog closed. AfterNodeSelect waits on it
    ''' before replacing the list items.
    ''' </summary>
    Private Shared IconPassDone As New System.Threading.ManualResetEvent(True)

    ''' <summary>
    ''' Adds files to archiveFileName, a new archive or an open one; they go into folderInArchive,
    ''' the folder of the archive that is shown ("" for its root).
    ''' </summary>
    Public Sub New(ByVal archiveFileName As String, ByVal isNewArchive As Boolean, ByVal folderInArchive As String)
        InitializeComponent()
        FileName = archiveFileName
        ArchiveType = ArchiveModule.GetArchiveType(archiveFileName)
        CurFolder = folderInArchive
    End Sub

    Private Sub SelectFilesToAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The two calls differ only in the second flag, so lv1 gets the system image list for both
        ' flag values.
        ExpTreeLib.SystemImageListManager.SetListViewImageList(lv1, True, False)
        ExpTreeLib.SystemImageListManager.SetListViewImageList(lv1, False, False)
        cbAction.SelectedIndex = 0
        cbCompressionMethod.SelectedIndex = 0
        cbCompression.SelectedIndex = 0
        ' Index 9 is the no-split choice in InitializeSpanning. Setting it also fires
        ' cbSplit_SelectedIndexChanged, which disables txtSize.
        cbSplit.SelectedIndex = 9
        recentFolders = LoadRecentFoldersList()
        ' The archive's own folder is added before the combo is filled, so it appears among the
        ' choices; empty entries are skipped below.
        recentFolders = AddRecentFolder(recentFolders, IO.Path.GetDirectoryName(Me.FileName))
        cboPath.Items.Clear()
        For i As Integer = 0 To recentFolders.Count - 1
            If recentFolders.Item(i) <> "" Then
                cboPath.Items.Add(recentFolders.Item(i))
            End If
        Next
        ' The Personal folder is offered only when the recent list does not already contain it.
        If ListContainsFolder(recentFolders, System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)) = False Then
            cboPath.Items.Add(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        End If
        ' Any exception is swallowed so the dialog still opens, just without a starting folder.
        Try
            ExpTree1.ExpandANode(IO.Path.GetDirectoryName(Me.FileName))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If lv1.SelectedItems.Count = 0 Then
            MsgBox("Please select files to archive", MsgBoxStyle.Information, "EasyZip")
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            ' Whatever path text is showing is saved as recent, whether it was typed or set by a
            ' tree selection.
            recentFolders = AddRecentFolder(recentFolders, cboPath.Text)
            SaveRecentFoldersList(recentFolders)
            ' Must run before InitializeHashTable, because it creates the ZipAttributes instance
            ' that the file list is written into.
            InitializeArchiveAttributes()
            InitializeHashTable()
            ' The Relative Paths box chooses between StorePathsEnum.Relative and
            ' StorePathsEnum.None.
            frmProgrform = New ArchiverWithProgressForm("Archiving ", ZipAttributes, IIf(chkRelativePaths.Checked, ArchiverWithProgressForm.StorePathsEnum.Relative, ArchiverWithProgressForm.StorePathsEnum.None))
            frmProgrform.CurFolder = CurFolder
            ' The progress form already holds ZipAttributes, so this dialog can be closed first.
            ' ArchivateOrUpdate then runs to completion before the progress form is disposed.
            ' Closing, not disposing, lets a modal dialog end under Mono while the progress
            ' form pumps messages.
            Me.Close()
            frmProgrform.Show()
            frmProgrform.ArchivateOrUpdate()
            frmProgrform.Dispose()
        End If
        ' Raised in both branches, including when nothing was selected and no archiving ran.
        RaiseEvent finishedArchiving(ArchiverAttributes.ArchiveNameProperty)
    End Sub

    ''' <summary>
    ''' Builds the path list from the selected rows, whose Tag must hold a CShItem. A folder becomes
    ''' a wildcard pattern; for example, C:\Docs becomes C:\Docs\*.*, while a file keeps its plain
    ''' path.
    ''' </summary>
    Private Sub InitializeHashTable()
        Dim lvi As ListViewItem
        Dim csi As ExpTreeLib.CShItem

        Dim FilesToArchive As New ArrayList
        For Each lvi In lv1.SelectedItems
            csi = lvi.Tag
            If csi.IsFolder Then
                FilesToArchive.Add(CType(lvi.Tag, ExpTreeLib.CShItem).Path & "\*.*")
            Else
                FilesToArchive.Add(CType(lvi.Tag, ExpTreeLib.CShItem).Path)
            End If
        Next
        ZipAttributes.FilesToCompressProperty = FilesToArchive
    End Sub

    ''' <summary>
    ''' Order matters: the new instance comes first, and every later step writes into it. Name and
    ''' password are set on shared members, so they apply regardless of instance.
    ''' </summary>
    Public Sub InitializeArchiveAttributes()
        ZipAttributes = New ArchiverAttributes
        CompressionAction()
        ' ArchiveNameProperty and PasswordProperty are shared members, not part of the
        ' ZipAttributes instance. That is why Cancel clears the password, and an unticked
        ' Password box too.
        ArchiverAttributes.ArchiveNameProperty = Me.FileName
        If Not cbxPassword.Checked Then ArchiverAttributes.PasswordProperty = ""
        CompressionMethodAndLevelAttributes()
        ZipAttributes.IncludeSubfoldersProperty = cbSubfolders.Checked
        InitializeSpanning()
    End Sub

    Private Sub InitializeSpanning()
        ' Spanning is switched on up front and only Case 9 turns it off. With no selection (-1),
        ' spanning stays on with whatever default SpanningValueProperty has.
        ZipAttributes.AllowSpanningProperty = True
        ' Cases 0 to 7 are fixed sizes in bytes; for example, index 2 gives 1,400,000.
        Select Case cbSplit.SelectedIndex
            Case 0
                ZipAttributes.SpanningValueProperty = 1000000
            Case 1
                ZipAttributes.SpanningValueProperty = 1200000
            Case 2
                ZipAttributes.SpanningValueProperty = 1400000
            Case 3
                ZipAttributes.SpanningValueProperty = 2800000
            Case 4
                ZipAttributes.SpanningValueProperty = 100000000
            Case 5
                ZipAttributes.SpanningValueProperty = 200000000
            Case 6
                ZipAttributes.SpanningValueProperty = 650000000
            Case 7
                ZipAttributes.SpanningValueProperty = 700000000
            Case 8
                ' The Custom size is in KBytes; for example, 1400 becomes 1,400,000. MaxLength 6
                ' caps it at 999,999,000. Val reads the leading digits, so an empty box gives 0,
                ' which splits nothing.
                ZipAttributes.SpanningValueProperty = Int(Val(txtSize.Text)) * 1000
            Case 9
                ZipAttributes.AllowSpanningProperty = False
                ZipAttributes.SpanningValueProperty = 0
        End Select
    End Sub

    Private Sub CompressionAction()
        ' The list index is stored directly as the action value, so the order of cbAction's items
        ' must match the values ArchiverAttributes expects.
        ZipAttributes.CompressionActionProperty() = cbAction.SelectedIndex
    End Sub

    Private Sub CompressionMethodAndLevelAttributes()
        ' Both keep their starting value when neither list has a selection.
        Dim MethodLevel As Xceed.Compression.CompressionLevel = Xceed.Compression.CompressionLevel.Highest
        Dim MethodType As Xceed.Compression.CompressionMethod = Xceed.Compression.CompressionMethod.Deflated64

        ' With no selection (-1), MethodType stays Deflated64.
        Select Case cbCompressionMethod.SelectedIndex
            Case 0
                MethodType = Xceed.Compression.CompressionMethod.Deflated
            Case 1
                MethodType = Xceed.Compression.CompressionMethod.BZip2
            Case 2
                MethodType = Xceed.Compression.CompressionMethod.BWT
            Case 3
                MethodType = Xceed.Compression.CompressionMethod.PPMd

        End Select
        ' Indices 0 and 1 both give Highest. Only index 0 switches Deflated to Deflated64.
        Select Case cbCompression.SelectedIndex
            Case 0
                MethodLevel = Xceed.Compression.CompressionLevel.Highest
                If MethodType = Xceed.Compression.CompressionMethod.Deflated Then MethodType = Xceed.Compression.CompressionMethod.Deflated64 ' use the enhanced deflate when max
            Case 1
                MethodLevel = Xceed.Compression.CompressionLevel.Highest
            Case 2
                MethodLevel = Xceed.Compression.CompressionLevel.Normal
            Case 3
                MethodLevel = Xceed.Compression.CompressionLevel.Lowest
            Case 4
                MethodLevel = Xceed.Compression.CompressionLevel.None
        End Select
        SetMethodAndLevel(MethodLevel, MethodType)
    End Sub

    ''' <summary>
    ''' The enum values arrive widened to Integer and are stored as plain numbers.
    ''' </summary>
    Private Sub SetMethodAndLevel(ByVal Level As Integer, ByVal Method As Integer)
        ZipAttributes.CompressionLevelProperty() = Level
        ZipAttributes.CompressionMethodProperty() = Method
    End Sub

    Private Sub btnPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPassword.Click
        ' Modal, and its result is not read here.
        Dim f As New frmSetPassword
        f.ShowDialog()
    End Sub

    Private Sub cbxPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxPassword.CheckedChanged
        ' The password button works only while the Password box is ticked.
        If cbxPassword.Checked = True Then
            btnPassword.Enabled = True
        Else
            btnPassword.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The shared password is cleared so a value set in frmSetPassword does not carry over to a
        ' later archive. The dialog is then disposed rather than closed.
        ArchiverAttributes.PasswordProperty = ""
        Me.Dispose()
    End Sub

    Private Sub txtSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSize.KeyPress
        ' This only shows or clears the error icon. e.Handled is left untouched, so the character
        ' still goes into the box, and Val later reads only its leading digits.
        If Char.IsDigit(e.KeyChar) = False Then
            errProvider.SetError(txtSize, "Input only numbers!")
        Else
            errProvider.SetError(txtSize, "")
        End If
    End Sub

    Private Sub cbSplit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSplit.SelectedIndexChanged
        ' Only index 8, the Custom size, reads txtSize, so the box is enabled just for that
        ' choice.
        If cbSplit.SelectedIndex = 8 Then
            txtSize.Enabled = True
        Else
            txtSize.Enabled = False
        End If
    End Sub

    Private Sub LoadLV1Images()
        Dim iconThread As System.Threading.Thread
        Dim iconPass As New Threading.ThreadStart(AddressOf DoLoadLv)
        iconThread = New System.Threading.Thread(iconPass)
        ' The worker runs as STA, though DoLoadLv immediately marshals its loop back to the UI
        ' thread.
        iconThread.SetApartmentState(Threading.ApartmentState.STA)
        ' Reset happens before Start, so AfterNodeSelect cannot see a signal left over from an
        ' earlier pass while this one is pending.
        IconPassDone.Reset()
        iconThread.Start()
    End Sub
    Private Delegate Sub delDoLoadLv()
    Private Sub DoLoadLv()
        ' ListView items may only be touched on the thread that created the control, so the worker
        ' thread hands the whole loop to the UI thread and returns when it is done. A dialog closed
        ' before then leaves no list to walk, and the pass still counts as done.
        Try
            If lv1.InvokeRequired Then
                lv1.Invoke(New delDoLoadLv(AddressOf DoLoadLv))
                Exit Sub
            End If
            Dim lvi As ListViewItem
            For Each lvi In lv1.Items
                lvi.ImageIndex = ExpTreeLib.SystemImageListManager.GetIconIndex(lvi.Tag, False)
            Next lvi
            IconPassDone.Set()
        Catch ex As InvalidOperationException
            IconPassDone.Set()
        End Try
    End Sub
    Private Sub AfterNodeSelect(ByVal pathName As String, ByVal CSI As CShItem) Handles ExpTree1.ExpTreeNodeSelected
        cboPath.Text = pathName
        storeFromFolder = True
        storeFolder = pathName & "\*.*"
        Dim SubItems As New ArrayList
        Dim Files As New ArrayList
        LastSelectedCSI = CSI
        ' The My Computer node lists only its directories. Any other node lists directories and
        ' then files, and each group is sorted separately.
        If CSI.DisplayName.Equals(CShItem.strMyComputer) Then
            SubItems = CSI.GetDirectories(False)
        Else
            SubItems = CSI.GetDirectories(False)
            Files = CSI.GetFiles
        End If
        ' Zero items takes the else branch, which clears the list without starting an icon pass.
        Dim itemCount As Integer = SubItems.Count + Files.Count
        If itemCount > 0 Then
            SubItems.Sort()
            Files.Sort()

            Me.Text = pathName
            sbr1.Panels(0).Text = pathName
            sbr1.Panels(1).Text = SubItems.Count & " Directories " & Files.Count & " Files"

            Dim lvis As New ArrayList(itemCount)
            lvis.AddRange(SubItems)
            lvis.AddRange(Files)
            ' Waits for any earlier icon pass to finish before the items it is walking are
            ' cleared. That pass runs on this thread, so the waiting lets it run.
            Do Until IconPassDone.WaitOne(10)
                Application.DoEvents()
            Loop
            lv1.BeginUpdate()
            lv1.Items.Clear()
            Dim o As Object
            Dim CSI2 As CShItem
            Dim lvi As ListViewItem
            For Each o In lvis
                CSI2 = CType(o, CShItem)
                lvi = New ListViewItem(CSI2.DisplayName)
                With lvi
                    ' Only plain file-system files get a size; disks and folders get an empty
                    ' column so the columns stay aligned.
                    If CSI2.IsDisk = False And CSI2.IsFileSystem = True And CSI2.IsFolder = False Then
                        ' Sizes above 1024 bytes are shown in KB and rounded. For example, 3000 /
                        ' 1024 = 2.93 gives "3 KB", while 1024 gives "1024 Bytes", since that
                        ' pattern has no thousands separator.
                        If CSI2.Length > 1024 Then
                            .SubItems.Add(Format(CSI2.Length / 1024, "#,### KB"))
                        Else
                            .SubItems.Add(Format(CSI2.Length, "##0 Bytes"))
                        End If
                    Else
                        .SubItems.Add("")
                    End If
                    .SubItems.Add(CSI2.TypeName)
                    If CSI2.IsDisk Then
                        .SubItems.Add("")
                    ElseIf CSI2.LastWriteTime = testTime Then
                        .SubItems.Add("")
                    Else
                        .SubItems.Add(CSI2.LastWriteTime)
                    End If
                    ' Tag holds the CShItem that InitializeHashTable, lv1_DoubleClick and DoLoadLv
                    ' all read back.
                    .Tag = CSI2
                End With
                lv1.Items.Add(lvi)
            Next
            lv1.EndUpdate()
            ' Icons are assigned after EndUpdate, by a separate pass that signals IconPassDone
            ' when done.
            LoadLV1Images()
        Else
            lv1.Items.Clear()
            ' The status bar shows its panels, so the message goes into them.
            Me.Text = pathName
            sbr1.Panels(0).Text = pathName & " Has No Items"
            sbr1.Panels(1).Text = ""
        End If
    End Sub

    Private Sub lv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv1.SelectedIndexChanged
        ' Selecting rows means the user picked items rather than relying on the whole folder.
        storeFromFolder = False
    End Sub

    Private Sub lv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv1.DoubleClick
        ' Only the first selected row is opened, and only if it is a folder; opening it goes
        ' through the tree, which refills the list.
        If lv1.SelectedItems.Count = 0 Then Exit Sub
        Dim CSI As ExpTreeLib.CShItem = CType(lv1.SelectedItems(0).Tag, ExpTreeLib.CShItem)
        If CSI.IsFolder = True Then
            ExpTree1.ExpandANode(CSI)
        End If
    End Sub

    Private Sub rbLargeIcons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLargeIcons.CheckedChanged
        ' Each radio button sets one ListView view; the Checked state is not tested, so any
        ' change, including being cleared, sets that view.
        lv1.View = View.LargeIcon
    End Sub

    Private Sub rbSmallIcons_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSmallIcons.CheckedChanged
        lv1.View = View.SmallIcon
    End Sub

    Private Sub rbList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbList.CheckedChanged
        lv1.View = View.List
    End Sub

    Private Sub rbDetails_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDetails.CheckedChanged
        lv1.View = View.Details
    End Sub

    Private Sub SelectFilesToAdd_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
    End Sub

    Private Sub lblCompression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCompression.Click

    End Sub

    Private Sub ExpTree1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpTree1.Click
        ' A tree click marks the whole folder as the source again.
        storeFromFolder = True
    End Sub

    Private Sub ExpTree1_StartUpDirectoryChanged(ByVal newVal As ExpTreeLib.ExpTree.StartDir) Handles ExpTree1.StartUpDirectoryChanged

    End Sub

    Private Sub cboPath_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPath.SelectedIndexChanged
        ' Recent entries are plain strings; folders that no longer exist are ignored instead of
        ' being expanded.
        If IO.Directory.Exists(cboPath.SelectedItem.ToString) Then
            ExpTree1.ExpandANode(cboPath.SelectedItem.ToString)
        End If
    End Sub

    Private Sub cbCompressionMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCompressionMethod.SelectedIndexChanged
        ' The level list is enabled only for Deflated. When it is disabled,
        ' CompressionMethodAndLevelAttributes still reads its index, so the level last chosen
        ' still applies to the other methods.
        If cbCompressionMethod.SelectedIndex = 0 Then cbCompression.Enabled = True Else cbCompression.Enabled = False
    End Sub


End Class
