<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJob
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents pnlStep2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboJobType As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkStep2Replace As System.Windows.Forms.CheckBox
    Friend WithEvents chkStep2ResetAttrs As System.Windows.Forms.CheckBox
    Friend WithEvents chkStep2HaveAttr As System.Windows.Forms.CheckBox
    Friend WithEvents chkStep2Newer As System.Windows.Forms.CheckBox
    Friend WithEvents pnlStep3 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboStep3FolderInfo As System.Windows.Forms.ComboBox
    Friend WithEvents cboStep3Compression As System.Windows.Forms.ComboBox
    Friend WithEvents lblStep3FolderInfo As System.Windows.Forms.Label
    Friend WithEvents lblStep3Compression As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtStep3Folder As System.Windows.Forms.TextBox
    Friend WithEvents btnStep3Folder As System.Windows.Forms.Button
    Friend WithEvents lblStep3ArchiveName As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboStep3ArchiveType As System.Windows.Forms.ComboBox
    Friend WithEvents cboStep3FileNameAppend As System.Windows.Forms.ComboBox
    Friend WithEvents txtStep3ArchiveFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblStep3Schedule As System.Windows.Forms.Label
    Friend WithEvents lblStep3FTP As System.Windows.Forms.Label
    Friend WithEvents btnSchedule As System.Windows.Forms.Button
    Friend WithEvents btnFTP As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents dlgFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboStep3CompressionMethod As System.Windows.Forms.ComboBox
    Friend WithEvents btnFilters As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJob))
        Me.btnFinish = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlStep1 = New System.Windows.Forms.Panel
        Me.lstFiles = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnFilters = New System.Windows.Forms.Button
        Me.pnlStep2 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkStep2Newer = New System.Windows.Forms.CheckBox
        Me.chkStep2HaveAttr = New System.Windows.Forms.CheckBox
        Me.chkStep2ResetAttrs = New System.Windows.Forms.CheckBox
        Me.chkStep2Replace = New System.Windows.Forms.CheckBox
        Me.cboJobType = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.pnlStep3 = New System.Windows.Forms.Panel
        Me.lblStep3FTP = New System.Windows.Forms.Label
        Me.lblStep3Schedule = New System.Windows.Forms.Label
        Me.btnSchedule = New System.Windows.Forms.Button
        Me.btnFTP = New System.Windows.Forms.Button
        Me.cboStep3ArchiveType = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnStep3Folder = New System.Windows.Forms.Button
        Me.txtStep3Folder = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboStep3FileNameAppend = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtStep3ArchiveFileName = New System.Windows.Forms.TextBox
        Me.lblStep3ArchiveName = New System.Windows.Forms.Label
        Me.cboStep3Compression = New System.Windows.Forms.ComboBox
        Me.lblStep3Compression = New System.Windows.Forms.Label
        Me.cboStep3FolderInfo = New System.Windows.Forms.ComboBox
        Me.lblStep3FolderInfo = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.dlgFolders = New System.Windows.Forms.FolderBrowserDialog
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboStep3CompressionMethod = New System.Windows.Forms.ComboBox
        Me.pnlStep1.SuspendLayout()
        Me.pnlStep2.SuspendLayout()
        Me.pnlStep3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFinish.Location = New System.Drawing.Point(328, 265)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(56, 24)
        Me.btnFinish.TabIndex = 3
        Me.btnFinish.Text = "Finish"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(9, 253)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(377, 3)
        Me.Label1.TabIndex = 4
        '
        'pnlStep1
        '
        Me.pnlStep1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStep1.Controls.Add(Me.lstFiles)
        Me.pnlStep1.Controls.Add(Me.Label2)
        Me.pnlStep1.Controls.Add(Me.btnAdd)
        Me.pnlStep1.Controls.Add(Me.btnFilters)
        Me.pnlStep1.Location = New System.Drawing.Point(8, 8)
        Me.pnlStep1.Name = "pnlStep1"
        Me.pnlStep1.Size = New System.Drawing.Size(378, 237)
        Me.pnlStep1.TabIndex = 5
        Me.pnlStep1.Visible = False
        '
        'lstFiles
        '
        Me.lstFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFiles.Location = New System.Drawing.Point(8, 48)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(360, 147)
        Me.lstFiles.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(360, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Specify items to be added to the archive. Double click an item to remove it."
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(152, 205)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(104, 24)
        Me.btnAdd.TabIndex = 11
        Me.btnAdd.Text = "Files / Folders"
        '
        'btnFilters
        '
        Me.btnFilters.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilters.Location = New System.Drawing.Point(264, 205)
        Me.btnFilters.Name = "btnFilters"
        Me.btnFilters.Size = New System.Drawing.Size(104, 24)
        Me.btnFilters.TabIndex = 12
        Me.btnFilters.Text = "Filters"
        '
        'pnlStep2
        '
        Me.pnlStep2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStep2.Controls.Add(Me.Label5)
        Me.pnlStep2.Controls.Add(Me.chkStep2Newer)
        Me.pnlStep2.Controls.Add(Me.chkStep2HaveAttr)
        Me.pnlStep2.Controls.Add(Me.chkStep2ResetAttrs)
        Me.pnlStep2.Controls.Add(Me.chkStep2Replace)
        Me.pnlStep2.Controls.Add(Me.cboJobType)
        Me.pnlStep2.Controls.Add(Me.Label4)
        Me.pnlStep2.Controls.Add(Me.Label3)
        Me.pnlStep2.Location = New System.Drawing.Point(8, 8)
        Me.pnlStep2.Name = "pnlStep2"
        Me.pnlStep2.Size = New System.Drawing.Size(378, 237)
        Me.pnlStep2.TabIndex = 6
        Me.pnlStep2.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Only compress files that :"
        '
        'chkStep2Newer
        '
        Me.chkStep2Newer.Location = New System.Drawing.Point(24, 192)
        Me.chkStep2Newer.Name = "chkStep2Newer"
        Me.chkStep2Newer.Size = New System.Drawing.Size(224, 16)
        Me.chkStep2Newer.TabIndex = 6
        Me.chkStep2Newer.Text = "Are new/newer than the files in archive"
        '
        'chkStep2HaveAttr
        '
        Me.chkStep2HaveAttr.Location = New System.Drawing.Point(24, 168)
        Me.chkStep2HaveAttr.Name = "chkStep2HaveAttr"
        Me.chkStep2HaveAttr.Size = New System.Drawing.Size(216, 16)
        Me.chkStep2HaveAttr.TabIndex = 5
        Me.chkStep2HaveAttr.Text = "Have the archive attribute set"
        '
        'chkStep2ResetAttrs
        '
        Me.chkStep2ResetAttrs.Location = New System.Drawing.Point(24, 120)
        Me.chkStep2ResetAttrs.Name = "chkStep2ResetAttrs"
        Me.chkStep2ResetAttrs.Size = New System.Drawing.Size(200, 16)
        Me.chkStep2ResetAttrs.TabIndex = 4
        Me.chkStep2ResetAttrs.Text = "Reset archive attributes"
        '
        'chkStep2Replace
        '
        Me.chkStep2Replace.Location = New System.Drawing.Point(24, 96)
        Me.chkStep2Replace.Name = "chkStep2Replace"
        Me.chkStep2Replace.Size = New System.Drawing.Size(200, 16)
        Me.chkStep2Replace.TabIndex = 3
        Me.chkStep2Replace.Text = "Replace existing archive file"
        '
        'cboJobType
        '
        Me.cboJobType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobType.Items.AddRange(New Object() {"Normal", "Update", "Full data backup", "Differential data backup", "Incremental data backup", "Custom"})
        Me.cboJobType.Location = New System.Drawing.Point(24, 56)
        Me.cboJobType.Name = "cboJobType"
        Me.cboJobType.Size = New System.Drawing.Size(120, 21)
        Me.cboJobType.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Job Type"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select the type of the job:"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(104, 265)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'pnlStep3
        '
        Me.pnlStep3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlStep3.Controls.Add(Me.cboStep3CompressionMethod)
        Me.pnlStep3.Controls.Add(Me.Label8)
        Me.pnlStep3.Controls.Add(Me.lblStep3FTP)
        Me.pnlStep3.Controls.Add(Me.lblStep3Schedule)
        Me.pnlStep3.Controls.Add(Me.btnSchedule)
        Me.pnlStep3.Controls.Add(Me.btnFTP)
        Me.pnlStep3.Controls.Add(Me.cboStep3ArchiveType)
        Me.pnlStep3.Controls.Add(Me.Label7)
        Me.pnlStep3.Controls.Add(Me.btnStep3Folder)
        Me.pnlStep3.Controls.Add(Me.txtStep3Folder)
        Me.pnlStep3.Controls.Add(Me.Label10)
        Me.pnlStep3.Controls.Add(Me.cboStep3FileNameAppend)
        Me.pnlStep3.Controls.Add(Me.Label9)
        Me.pnlStep3.Controls.Add(Me.txtStep3ArchiveFileName)
        Me.pnlStep3.Controls.Add(Me.lblStep3ArchiveName)
        Me.pnlStep3.Controls.Add(Me.cboStep3Compression)
        Me.pnlStep3.Controls.Add(Me.lblStep3Compression)
        Me.pnlStep3.Controls.Add(Me.cboStep3FolderInfo)
        Me.pnlStep3.Controls.Add(Me.lblStep3FolderInfo)
        Me.pnlStep3.Controls.Add(Me.Label6)
        Me.pnlStep3.Location = New System.Drawing.Point(8, 8)
        Me.pnlStep3.Name = "pnlStep3"
        Me.pnlStep3.Size = New System.Drawing.Size(378, 237)
        Me.pnlStep3.TabIndex = 8
        Me.pnlStep3.Visible = False
        '
        'lblStep3FTP
        '
        Me.lblStep3FTP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStep3FTP.AutoSize = True
        Me.lblStep3FTP.Location = New System.Drawing.Point(296, 211)
        Me.lblStep3FTP.Name = "lblStep3FTP"
        Me.lblStep3FTP.Size = New System.Drawing.Size(48, 13)
        Me.lblStep3FTP.TabIndex = 24
        Me.lblStep3FTP.Text = "Disabled"
        '
        'lblStep3Schedule
        '
        Me.lblStep3Schedule.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStep3Schedule.AutoSize = True
        Me.lblStep3Schedule.Location = New System.Drawing.Point(104, 211)
        Me.lblStep3Schedule.Name = "lblStep3Schedule"
        Me.lblStep3Schedule.Size = New System.Drawing.Size(78, 13)
        Me.lblStep3Schedule.TabIndex = 23
        Me.lblStep3Schedule.Text = "Not Scheduled"
        '
        'btnSchedule
        '
        Me.btnSchedule.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSchedule.Location = New System.Drawing.Point(16, 205)
        Me.btnSchedule.Name = "btnSchedule"
        Me.btnSchedule.Size = New System.Drawing.Size(80, 24)
        Me.btnSchedule.TabIndex = 22
        Me.btnSchedule.Text = "Schedule ..."
        '
        'btnFTP
        '
        Me.btnFTP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFTP.Location = New System.Drawing.Point(232, 205)
        Me.btnFTP.Name = "btnFTP"
        Me.btnFTP.Size = New System.Drawing.Size(56, 24)
        Me.btnFTP.TabIndex = 21
        Me.btnFTP.Text = "FTP ..."
        '
        'cboStep3ArchiveType
        '
        Me.cboStep3ArchiveType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStep3ArchiveType.Items.AddRange(New Object() {"Zip (*.zip)", "Tar (*.tar)", "GZip (*.gz)"})
        Me.cboStep3ArchiveType.Location = New System.Drawing.Point(168, 9)
        Me.cboStep3ArchiveType.Name = "cboStep3ArchiveType"
        Me.cboStep3ArchiveType.Size = New System.Drawing.Size(104, 21)
        Me.cboStep3ArchiveType.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(96, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Archive Type:"
        '
        'btnStep3Folder
        '
        Me.btnStep3Folder.Location = New System.Drawing.Point(344, 100)
        Me.btnStep3Folder.Name = "btnStep3Folder"
        Me.btnStep3Folder.Size = New System.Drawing.Size(24, 20)
        Me.btnStep3Folder.TabIndex = 18
        Me.btnStep3Folder.Text = "..."
        '
        'txtStep3Folder
        '
        Me.txtStep3Folder.Location = New System.Drawing.Point(16, 100)
        Me.txtStep3Folder.Name = "txtStep3Folder"
        Me.txtStep3Folder.Size = New System.Drawing.Size(328, 20)
        Me.txtStep3Folder.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Save in folder:"
        '
        'cboStep3FileNameAppend
        '
        Me.cboStep3FileNameAppend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStep3FileNameAppend.Items.AddRange(New Object() {"nothing", "Date [yy-mm-dd]", "Date [yyyy-mm-dd]", "Time [hh-mm-ss]", "Date + Time", "Day of week [ddd]"})
        Me.cboStep3FileNameAppend.Location = New System.Drawing.Point(240, 56)
        Me.cboStep3FileNameAppend.Name = "cboStep3FileNameAppend"
        Me.cboStep3FileNameAppend.Size = New System.Drawing.Size(104, 21)
        Me.cboStep3FileNameAppend.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(240, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Append to file name:"
        '
        'txtStep3ArchiveFileName
        '
        Me.txtStep3ArchiveFileName.Location = New System.Drawing.Point(16, 56)
        Me.txtStep3ArchiveFileName.Name = "txtStep3ArchiveFileName"
        Me.txtStep3ArchiveFileName.Size = New System.Drawing.Size(176, 20)
        Me.txtStep3ArchiveFileName.TabIndex = 13
        '
        'lblStep3ArchiveName
        '
        Me.lblStep3ArchiveName.AutoSize = True
        Me.lblStep3ArchiveName.Location = New System.Drawing.Point(16, 40)
        Me.lblStep3ArchiveName.Name = "lblStep3ArchiveName"
        Me.lblStep3ArchiveName.Size = New System.Drawing.Size(91, 13)
        Me.lblStep3ArchiveName.TabIndex = 12
        Me.lblStep3ArchiveName.Text = "Archive file name:"
        '
        'cboStep3Compression
        '
        Me.cboStep3Compression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStep3Compression.Items.AddRange(New Object() {"Maximum (enhanced deflate)", "Maximum (deflate)", "Normal", "Lowest", "None"})
        Me.cboStep3Compression.Location = New System.Drawing.Point(128, 178)
        Me.cboStep3Compression.Name = "cboStep3Compression"
        Me.cboStep3Compression.Size = New System.Drawing.Size(160, 21)
        Me.cboStep3Compression.TabIndex = 11
        '
        'lblStep3Compression
        '
        Me.lblStep3Compression.AutoSize = True
        Me.lblStep3Compression.Location = New System.Drawing.Point(13, 181)
        Me.lblStep3Compression.Name = "lblStep3Compression"
        Me.lblStep3Compression.Size = New System.Drawing.Size(99, 13)
        Me.lblStep3Compression.TabIndex = 10
        Me.lblStep3Compression.Text = "Compression Level:"
        '
        'cboStep3FolderInfo
        '
        Me.cboStep3FolderInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStep3FolderInfo.Items.AddRange(New Object() {"None", "Relative", "Full"})
        Me.cboStep3FolderInfo.Location = New System.Drawing.Point(79, 126)
        Me.cboStep3FolderInfo.Name = "cboStep3FolderInfo"
        Me.cboStep3FolderInfo.Size = New System.Drawing.Size(96, 21)
        Me.cboStep3FolderInfo.TabIndex = 7
        '
        'lblStep3FolderInfo
        '
        Me.lblStep3FolderInfo.AutoSize = True
        Me.lblStep3FolderInfo.Location = New System.Drawing.Point(13, 129)
        Me.lblStep3FolderInfo.Name = "lblStep3FolderInfo"
        Me.lblStep3FolderInfo.Size = New System.Drawing.Size(60, 13)
        Me.lblStep3FolderInfo.TabIndex = 6
        Me.lblStep3FolderInfo.Text = "Folder Info:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Options:"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(8, 265)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 24)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "Close"
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Location = New System.Drawing.Point(176, 265)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(64, 24)
        Me.btnBack.TabIndex = 10
        Me.btnBack.Text = "< Back"
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Location = New System.Drawing.Point(248, 265)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(64, 24)
        Me.btnNext.TabIndex = 11
        Me.btnNext.Text = "Next >"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 157)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(109, 13)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Compression Method:"
        '
        'cboStep3CompressionMethod
        '
        Me.cboStep3CompressionMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStep3CompressionMethod.FormattingEnabled = True
        Me.cboStep3CompressionMethod.Items.AddRange(New Object() {"Standard (Deflated)", "BZip2", "BWT", "PPMd"})
        Me.cboStep3CompressionMethod.Location = New System.Drawing.Point(128, 154)
        Me.cboStep3CompressionMethod.Name = "cboStep3CompressionMethod"
        Me.cboStep3CompressionMethod.Size = New System.Drawing.Size(160, 21)
        Me.cboStep3CompressionMethod.TabIndex = 26
        '
        'frmJob
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 300)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.pnlStep3)
        Me.Controls.Add(Me.pnlStep2)
        Me.Controls.Add(Me.pnlStep1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmJob"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Job"
        Me.pnlStep1.ResumeLayout(False)
        Me.pnlStep2.ResumeLayout(False)
        Me.pnlStep2.PerformLayout()
        Me.pnlStep3.ResumeLayout(False)
        Me.pnlStep3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
