' Lets the user pick a destination folder and extracts an archive into it. A combo box of recent
' folders and a folder tree both set the destination path. The constructor fills the combo box
' from the loaded recent-folder list, the archive's own folder and the Personal folder. On
' Extract, the path is checked or created and saved to the list. A progress form then gets the
' archive, the destination, the overwrite choice and the items to extract. When that progress form
' raises DisposeForm, this dialog is disposed too. One rename dialog is reused to name new folders
' under the current path.
Imports ExpTreeLib
Imports System.IO


Public Class ExtractForm
    Private SelectedItems As ArrayList
    Private WithEvents frmExtract As ExtractWithProgressForm
    Private WithEvents newFold As New RenameDialog()
    Private archivePath As String
    Private recentFolders As New List(Of String)

    ''' <summary>
    ''' Selected decides whether the selected-files option can be chosen. _SelectedItems is kept for
    ''' FillSelectedItems in case that option is used.
    ''' </summary>
    Sub New(ByVal _archivePath As String, ByVal _SelectedItems As ArrayList, ByVal Selected As Boolean)
        MyBase.New()

        archivePath = _archivePath
        SelectedItems = _SelectedItems

        InitializeComponent()

        'If was selected only one folder, then nothing to choose - so disable selectedItems option
        rbSelectedFiles.Enabled = Selected

        ' load recent folder list
        recentFolders = LoadRecentFoldersList()
        ' Adds the archive's folder to the list, so extracting next to the archive is always
        ' offered.
        recentFolders = AddRecentFolder(recentFolders, Path.GetDirectoryName(archivePath))

        ' fill in combobox with last recent items
        cboPath.Items.Clear()
        For i As Integer = 0 To recentFolders.Count - 1
            ' Empty entries in the list are skipped, so no blank choice appears.
            If recentFolders.Item(i) <> "" Then
                cboPath.Items.Add(recentFolders.Item(i))
            End If
        Next
        ' The Personal folder is added only when the list lacks it, which keeps the combo box free
        ' of duplicates.
        If Not ListContainsFolder(recentFolders, Environment.GetFolderPath(Environment.SpecialFolder.Personal)) Then
            cboPath.Items.Add(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        End If

        ' expand current folder
        FolderTree.ExpandANode(Path.GetDirectoryName(archivePath))
    End Sub

#Region " Methods "
    
    Private Sub bExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bExtract.Click
        Try
            If Not Directory.Exists(cboPath.Text) Then
                ' The path may be typed freely. Declining to create it returns without extracting
                ' and leaves this dialog open.
                If MessageBox.Show(Me, "Selected folder does not exist. Do you want to create it ?", "Extract Archive", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    If Directory.CreateDirectory(cboPath.Text) Is Nothing Then
                        MessageBox.Show(Me, "Directory could not be created", "Extract Archive", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else : Exit Sub
                End If
            End If
            ' add new extract path to recent folder list
            recentFolders = AddRecentFolder(recentFolders, cboPath.Text)
            ' The list is saved before extraction starts, so the path is remembered even if
            ' extraction then fails.
            SaveRecentFoldersList(recentFolders)

            Try
                frmExtract = New ExtractWithProgressForm("Extracting", archivePath, cboPath.Text)
                ' Ticked, existing files are replaced without the question.
                If cbOverwrite.Checked Then frmExtract.OverwriteMode = frmExtractQuestion.ResultEnum.YesForAll

                ' The steps run only when the archive opens. The form is shown, the items to
                ' extract are chosen, and only then does UnzipFiles run.
                If frmExtract.OpenZipFile() Then
                    frmExtract.Show()
                    SelectOperation(frmExtract)
                    frmExtract.UnzipFiles()
                End If

                'Clear size cache
                ZipContentsItem.GetSize = 0
            Catch Ex As Exception
                ' After an extraction error, the code still goes on to the open-folder step and
                ' closes this dialog.
                MessageBox.Show(Ex.Message)
            End Try

            'Opening after extraction
            If cbOpenFolder.Checked = True Then
                ' Starting a process with a folder path opens that folder in the shell.
                System.Diagnostics.Process.Start(cboPath.Text)
                cbOpenFolder.Checked = False
            End If
            Close()
        Catch
            ' Any other failure, including one while creating the folder, lands here.
            MessageBox.Show(Me, "An unexpected error encountered", "Extract Archive", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    'Add file masks to the list of selected files
    Private Sub SelectedMask(ByRef frmExtract As ExtractWithProgressForm)
        Dim FilterString As String
        FilterString = txtFilter.Text
        Dim Filters() As String
        ' The text is split on single spaces, so "*.txt *.doc" gives two masks. Two spaces in a
        ' row give an empty mask.
        Filters = FilterString.Split(New Char() {" "c})
        ' If "*.*" appears anywhere, everything is extracted and any other masks are ignored.
        If txtFilter.Text.IndexOf("*.*") >= 0 Then
            frmExtract.FillAllItems()
        Else
            frmExtract.FillMask(Filters)
        End If
    End Sub

    'Add selected item in the TreeView to the list
    Private Sub SelectOperation(ByRef frmExtract As ExtractWithProgressForm)
        ' The three options are checked one by one. If none is checked, no items are filled.
        If rbAllFiles.Checked = True Then frmExtract.FillAllItems()
        If rbSelectedFiles.Checked Then frmExtract.FillSelectedItems(SelectedItems)
        If rbByFilter.Checked Then SelectedMask(frmExtract)
    End Sub

    ''' <summary>
    ''' Closing the progress form also disposes this dialog.
    ''' </summary>
    Private Sub frmExtract_DisposeForm() Handles frmExtract.DisposeForm
        Me.Dispose()
    End Sub

#End Region
#Region " Event "

#Region " TreeView "

    Private Sub FolderTree_ExpTreeNodeSelected(ByVal SelPath As String, ByVal Item As ExpTreeLib.CShItem) _
    Handles FolderTree.ExpTreeNodeSelected
        'Fill in combobox when selecting an item in the TreeView
        cboPath.Text = SelPath
        ' New folder is enabled only once a tree node has set the path, so the new folder has a
        ' base.
        btnNew.Enabled = True
    End Sub
#End Region
    Private Sub ExtractForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

#Region " Buttons "

#Region " Extract & Cancel "
    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        Dispose()
    End Sub

#End Region
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If FolderTree Is Nothing Then
            Exit Sub
        Else
            newFold.Text = "New folder..."
            newFold.txtName.Text = "New Folder"
            newFold.ShowDialog()
        End If
    End Sub

    Private Sub newFold_RenameArchive(ByVal newName As String) Handles newFold.RenameArchive
        Try
            ' The name is joined to the current path with a backslash. For example, "C:\Out" and
            ' "Data" give "C:\Out\Data".
            Dim newFolder As String = cboPath.Text & "\" & newName
            Directory.CreateDirectory(newFolder)
            ' The tree is refreshed first, so the new folder can be found when it is expanded.
            FolderTree.RefreshTree(Nothing)
            FolderTree.ExpandANode(newFolder)
            cboPath.Text = newFolder
        Catch ex As Exception
            MsgBox("Could not create folder.", MsgBoxStyle.Critical, "Creating folder...")
        End Try
    End Sub

#End Region

#End Region

    Private Sub cboPath_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPath.SelectedIndexChanged
        ' Only folders that exist are expanded, so out-of-date recent entries are ignored.
        If Directory.Exists(cboPath.SelectedItem.ToString()) Then FolderTree.ExpandANode(cboPath.SelectedItem.ToString())
    End Sub
End Class
