Partial Class frmMultiExtract
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ColumnName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents AddArchiveDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtExtractDir As System.Windows.Forms.TextBox
    Friend WithEvents lbCurrentF As System.Windows.Forms.Label
    Friend WithEvents lbCurrentA As System.Windows.Forms.Label
    Friend WithEvents lbTotal As System.Windows.Forms.Label
    Friend WithEvents ExtractBtn As System.Windows.Forms.Button
    Friend WithEvents AddFilesBtn As System.Windows.Forms.Button
    Friend WithEvents AddFoldersBtn As System.Windows.Forms.Button
    Friend WithEvents RemoveBtn As System.Windows.Forms.Button
    Friend WithEvents ExtractFileNameCheck As System.Windows.Forms.RadioButton
    Friend WithEvents ExtractToCheck As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFolderCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PathNamesCheck As System.Windows.Forms.CheckBox
    Friend WithEvents OverWriteCheck As System.Windows.Forms.CheckBox
    Friend WithEvents FileListIcons As System.Windows.Forms.ImageList
    Friend WithEvents FilesToExtract As System.Windows.Forms.ListView
    Friend WithEvents ProgressCurrentFile As System.Windows.Forms.ProgressBar
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblCurrentArchive As System.Windows.Forms.Label
    Friend WithEvents ProgressAll As System.Windows.Forms.ProgressBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMultiExtract))
        Me.FilesToExtract = New System.Windows.Forms.ListView
        Me.ColumnName = New System.Windows.Forms.ColumnHeader
        Me.ColumnSize = New System.Windows.Forms.ColumnHeader
        Me.ColumnPath = New System.Windows.Forms.ColumnHeader
        Me.FileListIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.AddFilesBtn = New System.Windows.Forms.Button
        Me.AddFoldersBtn = New System.Windows.Forms.Button
        Me.RemoveBtn = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.txtExtractDir = New System.Windows.Forms.TextBox
        Me.ExtractFileNameCheck = New System.Windows.Forms.RadioButton
        Me.ExtractToCheck = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.OpenFolderCheck = New System.Windows.Forms.CheckBox
        Me.PathNamesCheck = New System.Windows.Forms.CheckBox
        Me.OverWriteCheck = New System.Windows.Forms.CheckBox
        Me.ExtractBtn = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.AddArchiveDialog = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ProgressCurrentFile = New System.Windows.Forms.ProgressBar
        Me.ProgressAll = New System.Windows.Forms.ProgressBar
        Me.lbCurrentF = New System.Windows.Forms.Label
        Me.lbCurrentA = New System.Windows.Forms.Label
        Me.lbTotal = New System.Windows.Forms.Label
        Me.lblCurrentArchive = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'FilesToExtract
        '
        Me.FilesToExtract.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilesToExtract.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnName, Me.ColumnSize, Me.ColumnPath})
        Me.FilesToExtract.FullRowSelect = True
        Me.FilesToExtract.Location = New System.Drawing.Point(8, 0)
        Me.FilesToExtract.Name = "FilesToExtract"
        Me.FilesToExtract.Size = New System.Drawing.Size(409, 124)
        Me.FilesToExtract.SmallImageList = Me.FileListIcons
        Me.FilesToExtract.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.FilesToExtract.TabIndex = 0
        Me.FilesToExtract.UseCompatibleStateImageBehavior = False
        Me.FilesToExtract.View = System.Windows.Forms.View.Details
        '
        'ColumnName
        '
        Me.ColumnName.Text = "Name"
        Me.ColumnName.Width = 100
        '
        'ColumnSize
        '
        Me.ColumnSize.Text = "Size"
        Me.ColumnSize.Width = 120
        '
        'ColumnPath
        '
        Me.ColumnPath.Text = "Path"
        Me.ColumnPath.Width = 180
        '
        'FileListIcons
        '
        Me.FileListIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.FileListIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.FileListIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'AddFilesBtn
        '
        Me.AddFilesBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddFilesBtn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.AddFilesBtn.Location = New System.Drawing.Point(120, 131)
        Me.AddFilesBtn.Name = "AddFilesBtn"
        Me.AddFilesBtn.Size = New System.Drawing.Size(90, 26)
        Me.AddFilesBtn.TabIndex = 1
        Me.AddFilesBtn.Text = "Add Files ..."
        '
        'AddFoldersBtn
        '
        Me.AddFoldersBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddFoldersBtn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.AddFoldersBtn.Location = New System.Drawing.Point(220, 131)
        Me.AddFoldersBtn.Name = "AddFoldersBtn"
        Me.AddFoldersBtn.Size = New System.Drawing.Size(90, 26)
        Me.AddFoldersBtn.TabIndex = 2
        Me.AddFoldersBtn.Text = "Add Folder ..."
        '
        'RemoveBtn
        '
        Me.RemoveBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveBtn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RemoveBtn.Location = New System.Drawing.Point(320, 130)
        Me.RemoveBtn.Name = "RemoveBtn"
        Me.RemoveBtn.Size = New System.Drawing.Size(90, 26)
        Me.RemoveBtn.TabIndex = 3
        Me.RemoveBtn.Text = "Remove"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.txtExtractDir)
        Me.GroupBox1.Controls.Add(Me.ExtractFileNameCheck)
        Me.GroupBox1.Controls.Add(Me.ExtractToCheck)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 162)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 80)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Destination Folder"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(168, 19)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(26, 21)
        Me.Button6.TabIndex = 3
        Me.Button6.Text = "..."
        '
        'txtExtractDir
        '
        Me.txtExtractDir.Location = New System.Drawing.Point(80, 19)
        Me.txtExtractDir.Name = "txtExtractDir"
        Me.txtExtractDir.Size = New System.Drawing.Size(88, 21)
        Me.txtExtractDir.TabIndex = 2
        Me.txtExtractDir.Text = "C:\Extract\"
        '
        'ExtractFileNameCheck
        '
        Me.ExtractFileNameCheck.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ExtractFileNameCheck.Location = New System.Drawing.Point(8, 53)
        Me.ExtractFileNameCheck.Name = "ExtractFileNameCheck"
        Me.ExtractFileNameCheck.Size = New System.Drawing.Size(168, 16)
        Me.ExtractFileNameCheck.TabIndex = 1
        Me.ExtractFileNameCheck.Text = "Extract to filename/subfolder"
        '
        'ExtractToCheck
        '
        Me.ExtractToCheck.Checked = True
        Me.ExtractToCheck.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ExtractToCheck.Location = New System.Drawing.Point(8, 22)
        Me.ExtractToCheck.Name = "ExtractToCheck"
        Me.ExtractToCheck.Size = New System.Drawing.Size(80, 14)
        Me.ExtractToCheck.TabIndex = 0
        Me.ExtractToCheck.TabStop = True
        Me.ExtractToCheck.Text = "Extract To:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.OpenFolderCheck)
        Me.GroupBox2.Controls.Add(Me.PathNamesCheck)
        Me.GroupBox2.Controls.Add(Me.OverWriteCheck)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(212, 162)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 80)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Options"
        '
        'OpenFolderCheck
        '
        Me.OpenFolderCheck.Location = New System.Drawing.Point(8, 58)
        Me.OpenFolderCheck.Name = "OpenFolderCheck"
        Me.OpenFolderCheck.Size = New System.Drawing.Size(184, 16)
        Me.OpenFolderCheck.TabIndex = 2
        Me.OpenFolderCheck.Text = "Open folder after extracting"
        Me.OpenFolderCheck.Visible = False
        '
        'PathNamesCheck
        '
        Me.PathNamesCheck.Enabled = False
        Me.PathNamesCheck.Location = New System.Drawing.Point(8, 38)
        Me.PathNamesCheck.Name = "PathNamesCheck"
        Me.PathNamesCheck.Size = New System.Drawing.Size(184, 16)
        Me.PathNamesCheck.TabIndex = 1
        Me.PathNamesCheck.Text = "Do not extract pathnames"
        '
        'OverWriteCheck
        '
        Me.OverWriteCheck.Checked = True
        Me.OverWriteCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OverWriteCheck.Location = New System.Drawing.Point(8, 18)
        Me.OverWriteCheck.Name = "OverWriteCheck"
        Me.OverWriteCheck.Size = New System.Drawing.Size(184, 16)
        Me.OverWriteCheck.TabIndex = 0
        Me.OverWriteCheck.Text = "Overwriting exiting files"
        '
        'ExtractBtn
        '
        Me.ExtractBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ExtractBtn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ExtractBtn.Location = New System.Drawing.Point(100, 247)
        Me.ExtractBtn.Name = "ExtractBtn"
        Me.ExtractBtn.Size = New System.Drawing.Size(104, 26)
        Me.ExtractBtn.TabIndex = 6
        Me.ExtractBtn.Text = "Extract"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(212, 247)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 26)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'AddArchiveDialog
        '
        Me.AddArchiveDialog.Filter = "Zip Files (*.zip)|*.zip|Tar Files (*.tar)|*.tar|GZip Files (*.gz)|*.gz|All Formats" & _
            "|*.zip;*.tar;*.gz"
        Me.AddArchiveDialog.FilterIndex = 4
        Me.AddArchiveDialog.Multiselect = True
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'ProgressCurrentFile
        '
        Me.ProgressCurrentFile.Location = New System.Drawing.Point(16, 32)
        Me.ProgressCurrentFile.Name = "ProgressCurrentFile"
        Me.ProgressCurrentFile.Size = New System.Drawing.Size(384, 24)
        Me.ProgressCurrentFile.TabIndex = 9
        Me.ProgressCurrentFile.Visible = False
        '
        'ProgressAll
        '
        Me.ProgressAll.Location = New System.Drawing.Point(16, 80)
        Me.ProgressAll.Name = "ProgressAll"
        Me.ProgressAll.Size = New System.Drawing.Size(384, 24)
        Me.ProgressAll.TabIndex = 10
        Me.ProgressAll.Visible = False
        '
        'lbCurrentF
        '
        Me.lbCurrentF.AutoSize = True
        Me.lbCurrentF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbCurrentF.Location = New System.Drawing.Point(24, 16)
        Me.lbCurrentF.Name = "lbCurrentF"
        Me.lbCurrentF.Size = New System.Drawing.Size(83, 13)
        Me.lbCurrentF.TabIndex = 11
        Me.lbCurrentF.Text = "Current  File:"
        Me.lbCurrentF.Visible = False
        '
        'lbCurrentA
        '
        Me.lbCurrentA.AutoSize = True
        Me.lbCurrentA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbCurrentA.Location = New System.Drawing.Point(24, 64)
        Me.lbCurrentA.Name = "lbCurrentA"
        Me.lbCurrentA.Size = New System.Drawing.Size(103, 13)
        Me.lbCurrentA.TabIndex = 12
        Me.lbCurrentA.Text = "Current Archive:"
        Me.lbCurrentA.Visible = False
        '
        'lbTotal
        '
        Me.lbTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbTotal.Location = New System.Drawing.Point(24, 110)
        Me.lbTotal.Name = "lbTotal"
        Me.lbTotal.Size = New System.Drawing.Size(152, 16)
        Me.lbTotal.TabIndex = 13
        Me.lbTotal.Text = "Total: 0% completed"
        Me.lbTotal.Visible = False
        '
        'lblCurrentArchive
        '
        Me.lblCurrentArchive.AutoSize = True
        Me.lblCurrentArchive.Location = New System.Drawing.Point(128, 64)
        Me.lblCurrentArchive.Name = "lblCurrentArchive"
        Me.lblCurrentArchive.Size = New System.Drawing.Size(0, 13)
        Me.lblCurrentArchive.TabIndex = 14
        Me.lblCurrentArchive.Visible = False
        '
        'frmMultiExtract
        '
        Me.AcceptButton = Me.ExtractBtn
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(418, 279)
        Me.Controls.Add(Me.ProgressAll)
        Me.Controls.Add(Me.ProgressCurrentFile)
        Me.Controls.Add(Me.lbCurrentA)
        Me.Controls.Add(Me.lbCurrentF)
        Me.Controls.Add(Me.lblCurrentArchive)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.ExtractBtn)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RemoveBtn)
        Me.Controls.Add(Me.AddFoldersBtn)
        Me.Controls.Add(Me.AddFilesBtn)
        Me.Controls.Add(Me.lbTotal)
        Me.Controls.Add(Me.FilesToExtract)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMultiExtract"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Multi-Extract"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
