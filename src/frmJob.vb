''' <summary>
''' Wizard form that edits a job record in three steps (files, job type, archive options). It copies
''' `JobData` into the controls on load and writes them back only when Finish is pressed. `CurStep`
''' selects which of the three panels is shown, and `ShowStep` keeps the title and buttons in line
''' with it. Picking a job type presets the four step-2 checkboxes, and clicking any of those
''' checkboxes moves the type to index 5. Filters, FTP and schedule are edited in child dialogs that
''' receive `JobData` directly.
''' </summary>
Public Class frmJob

    Public EditJob As Boolean = False

    Public JobData As frmMain.JobDataStruct
    Dim CurStep As Integer
    Dim pnlSteps() As Panel
    Dim StepsText As String() = New String() {"Select Files/Folders", "Select Job Type", "Job Options"}

    Private Sub frmJob_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The panel order here must match `StepsText`, because `ShowStep` indexes both arrays
            ' with `CurStep`.
            pnlSteps = New Panel() {pnlStep1, pnlStep2, pnlStep3}

            With JobData

                If Not (.Files Is Nothing) Then
                    Dim i As Integer
                    For i = 0 To .Files.Length - 1
                        lstFiles.Items.Add(.Files(i))
                    Next
                End If

                ' Setting `SelectedIndex` raises `SelectedIndexChanged`, which applies a preset to
                ' the checkboxes, so the next four lines must come after it to restore the stored
                ' flags.
                cboJobType.SelectedIndex = .JobType
                chkStep2Replace.Checked = .ReplaceArchive
                chkStep2ResetAttrs.Checked = .ResetArchiveAttr
                chkStep2HaveAttr.Checked = .AddAttrSet
                chkStep2Newer.Checked = .AddNewer

                ' This raises the archive-type handler, which rewrites the file name's extension
                ' and can force `FolderInfo` to 0, so the name and folder-info lines below it
                ' reload the stored values.
                cboStep3ArchiveType.SelectedIndex = .ArchiveType
                txtStep3ArchiveFileName.Text = .ArchiveName
                cboStep3FileNameAppend.SelectedIndex = .FileNameAppend
                txtStep3Folder.Text = .ArchiveFolder
                cboStep3FolderInfo.SelectedIndex = .FolderInfo
                cboStep3CompressionMethod.SelectedIndex = .CompressionMethod
                cboStep3Compression.SelectedIndex = .CompressionLevel

                If .Scheduled Then lblStep3Schedule.Text = "Scheduled" Else lblStep3Schedule.Text = "Not Scheduled"
                If .FTP Then lblStep3FTP.Text = "Enabled" Else lblStep3FTP.Text = "Disabled"

            End With

            CurStep = 0
            ShowStep()
        Catch ex As Exception

            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()

        End Try
    End Sub
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click

        DialogResult = Windows.Forms.DialogResult.OK

        Dim i As Integer

        With JobData
            ' An empty list gives `ReDim .Files(-1)`, which is a zero-length array rather than
            ' `Nothing`.
            ReDim .Files(lstFiles.Items.Count - 1)
            For i = 0 To .Files.Length - 1
                .Files(i) = CStr(lstFiles.Items(i))
            Next
            .JobType = cboJobType.SelectedIndex
            .ReplaceArchive = chkStep2Replace.Checked
            .ResetArchiveAttr = chkStep2ResetAttrs.Checked
            .AddAttrSet = chkStep2HaveAttr.Checked
            .AddNewer = chkStep2Newer.Checked

            .ArchiveType = cboStep3ArchiveType.SelectedIndex
            .ArchiveName = txtStep3ArchiveFileName.Text
            .FileNameAppend = cboStep3FileNameAppend.SelectedIndex
            .ArchiveFolder = txtStep3Folder.Text
            .FolderInfo = cboStep3FolderInfo.SelectedIndex
            .CompressionMethod = cboStep3CompressionMethod.SelectedIndex
            .CompressionLevel = cboStep3Compression.SelectedIndex

        End With
        Close()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' This opens the help file next to the executable through the shell's association for
        ' `.chm` files.
        Process.Start(Application.StartupPath & "\help.chm")
    End Sub

    Private Sub ShowStep()
        ' For example, with `EditJob` False and `CurStep` 1, the title reads "New Job (Step 2 of
        ' 3) - Select Job Type (name)".
        Dim s As String = If(EditJob, "Edit Job", "New Job") & " (Step " & (CurStep + 1).ToString & " of " & pnlSteps.Length.ToString & ") - "
        Text = s & StepsText(CurStep) & " (" & JobData.Name & ")"

        ' Disabling Back on the first step and Next on the last keeps `CurStep` within 0 to 2,
        ' which `StepsText(CurStep)` relies on.
        btnBack.Enabled = CurStep > 0
        btnNext.Enabled = CurStep < pnlSteps.Length - 1
        ' When editing, Finish is available on every step; for a new job it is available only on
        ' the last step.
        btnFinish.Enabled = EditJob Or (CurStep = pnlSteps.Length - 1)

        Dim i As Integer
        For i = 0 To pnlSteps.Length - 1
            pnlSteps(i).Visible = (CurStep = i)
        Next

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        CurStep += 1
        ShowStep()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        CurStep -= 1
        ShowStep()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If MessageBox.Show(Me, "Are you sure you want to close the window without saving the job ?", "EasyZip Job", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        Else
            ' btnExit carries no DialogResult, so answering No keeps the dialog open.
            DialogResult = Windows.Forms.DialogResult.None
        End If
    End Sub

    ''' <summary>
    ''' Selected items are appended as they come, so a file already in the list can be added again.
    ''' </summary>
    Private Sub btnFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frm As New frmSelectFiles
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            With frm.SelectedFiles
                Dim i As Integer
                For i = 0 To .Count - 1
                    lstFiles.Items.Add(.Item(i))
                Next
            End With
        End If
    End Sub

    Private Sub lstFiles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFiles.DoubleClick
        ' `SelectedIndex` is -1 when nothing is selected; that case is skipped so `RemoveAt` gets
        ' no invalid index.
        If lstFiles.SelectedIndex >= 0 Then
            lstFiles.Items.RemoveAt(lstFiles.SelectedIndex)
        End If
    End Sub

    Private Sub btnFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilters.Click
        Dim frm As New frmJobFilesFilters
        Dim i As Integer
        For i = 0 To JobData.FiltersInclude.Length - 1
            frm.lstInclude.Items.Add(JobData.FiltersInclude(i))
        Next
        If Not (JobData.FiltersExclude Is Nothing) Then
            For i = 0 To JobData.FiltersExclude.Length - 1
                frm.lstExclude.Items.Add(JobData.FiltersExclude(i))
            Next
        End If
        If (frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            ' The list boxes are copied back only on OK; cancelling leaves both filter arrays as
            ' they were.
            ReDim JobData.FiltersInclude(frm.lstInclude.Items.Count - 1)
            For i = 0 To frm.lstInclude.Items.Count - 1
                JobData.FiltersInclude(i) = CStr(frm.lstInclude.Items(i))
            Next

            ' An empty exclude list clears the job's, as the include list's copy does.
            ReDim JobData.FiltersExclude(frm.lstExclude.Items.Count - 1)
            For i = 0 To frm.lstExclude.Items.Count - 1
                JobData.FiltersExclude(i) = CStr(frm.lstExclude.Items(i))
            Next

        End If
    End Sub

    Private Sub cboJobType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJobType.SelectedIndexChanged
        ' Each case first clears all four checkboxes and then sets that preset's flags. An index
        ' with no case, such as 5, leaves them as they are.
        Select Case cboJobType.SelectedIndex
            Case 0
                Step2Unchecks()
                chkStep2Replace.Checked = True
            Case 1
                Step2Unchecks()
                chkStep2Newer.Checked = True
            Case 2
                Step2Unchecks()
                chkStep2Replace.Checked = True
                chkStep2ResetAttrs.Checked = True
            Case 3
                Step2Unchecks()
                chkStep2HaveAttr.Checked = True
            Case 4
                Step2Unchecks()
                chkStep2ResetAttrs.Checked = True
                chkStep2HaveAttr.Checked = True
        End Select
    End Sub

    Private Sub Step2Unchecks()
        chkStep2Replace.Checked = False
        chkStep2ResetAttrs.Checked = False
        chkStep2HaveAttr.Checked = False
        chkStep2Newer.Checked = False
    End Sub

    ''' <summary>
    ''' Setting `Checked` in code does not raise `Click`, so the presets above don't trigger this
    ''' handler. Only a user's click moves the type to index 5.
    ''' </summary>
    Private Sub chkStep2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStep2HaveAttr.Click, chkStep2Newer.Click, chkStep2Replace.Click, chkStep2ResetAttrs.Click
        cboJobType.SelectedIndex = 5
    End Sub

    Private Sub cboStep3ArchiveType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStep3ArchiveType.SelectedIndexChanged
        ' The compression controls are enabled only for archive type 0. Within that type, the
        ' level box also needs method 0.
        If cboStep3ArchiveType.SelectedIndex = 0 Then
            lblStep3Compression.Enabled = True
            cboStep3CompressionMethod.Enabled = True
            If cboStep3CompressionMethod.SelectedIndex = 0 Then
                cboStep3Compression.Enabled = True
            Else
                cboStep3Compression.Enabled = False
            End If
        Else
            lblStep3Compression.Enabled = False
            cboStep3CompressionMethod.Enabled = False
            cboStep3Compression.Enabled = False
        End If

        ' For type 2, folder info is disabled and forced to index 0 further down.
        If cboStep3ArchiveType.SelectedIndex = 2 Then
            lblStep3FolderInfo.Enabled = False
            cboStep3FolderInfo.Enabled = False
        Else
            lblStep3FolderInfo.Enabled = True
            cboStep3FolderInfo.Enabled = True
        End If

        Dim extension As String = ""
        Select Case cboStep3ArchiveType.SelectedIndex
            Case 0
                extension = ".zip"
            Case 1
                extension = ".tar"
            Case 2
                extension = ".gz"
                cboStep3FolderInfo.SelectedIndex = 0
        End Select
        Dim fileName As String = txtStep3ArchiveFileName.Text
        ' `GetFileNameWithoutExtension` drops the old extension and any directory part. For
        ' example, "backup.zip" switched to type 1 becomes "backup.tar". With no type selected,
        ' the extension stays empty and the name is left bare.
        fileName = System.IO.Path.GetFileNameWithoutExtension(fileName)
        fileName += extension
        txtStep3ArchiveFileName.Text = fileName

    End Sub

    Private Sub btnFTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTP.Click

        Dim frm As New frmJobFTP()
        frm.JobData = JobData
        If (frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then

            ' The label is refreshed from `JobData.FTP` only when the FTP dialog returns OK.
            If JobData.FTP Then
                lblStep3FTP.Text = "Enabled"
            Else
                lblStep3FTP.Text = "Disabled"
            End If

        End If
    End Sub

    Private Sub btnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedule.Click
        Dim frm As New frmJobSchedule
        frm.JobData = JobData
        If (frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            ' The same pattern applies here: on OK, the label is updated from `JobData.Scheduled`.
            If (JobData.Scheduled) Then
                lblStep3Schedule.Text = "Scheduled"
            Else
                lblStep3Schedule.Text = "Not Scheduled"
            End If
        End If
    End Sub

    Private Sub btnStep3Folder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStep3Folder.Click
        If (dlgFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            ' A trailing backslash is appended so the stored folder always ends in a separator.
            txtStep3Folder.Text = dlgFolders.SelectedPath & "\"
        End If
    End Sub

    Private Sub cboStep3CompressionMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStep3CompressionMethod.SelectedIndexChanged
        ' This early exit stops a method change from re-enabling the level box while the archive
        ' type has compression turned off.
        If Not cboStep3CompressionMethod.Enabled Then Exit Sub
        If cboStep3CompressionMethod.SelectedIndex = 0 Then
            cboStep3Compression.Enabled = True
        Else
            cboStep3Compression.Enabled = False
        End If
    End Sub

End Class
