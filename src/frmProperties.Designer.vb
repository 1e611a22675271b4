Partial Class frmProperties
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
    Friend WithEvents gbColumns As System.Windows.Forms.GroupBox
    Friend WithEvents chkModified As System.Windows.Forms.CheckBox
    Friend WithEvents chkSize As System.Windows.Forms.CheckBox
    Friend WithEvents chkPacked As System.Windows.Forms.CheckBox
    Friend WithEvents chkRatio As System.Windows.Forms.CheckBox
    Friend WithEvents chkCrc As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes As System.Windows.Forms.CheckBox
    Friend WithEvents chkPath As System.Windows.Forms.CheckBox
    Friend WithEvents gbGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents chkFullRow As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrid As System.Windows.Forms.CheckBox
    Friend WithEvents chkTray As System.Windows.Forms.CheckBox
    Friend WithEvents btnToolbar As System.Windows.Forms.Button
    Friend WithEvents gbFolders As System.Windows.Forms.GroupBox
    Friend WithEvents lblStartFolder As System.Windows.Forms.Label
    Friend WithEvents cboStartType As System.Windows.Forms.ComboBox
    Friend WithEvents txtStartPath As System.Windows.Forms.TextBox
    Friend WithEvents lblExtractFolder As System.Windows.Forms.Label
    Friend WithEvents cboExtractType As System.Windows.Forms.ComboBox
    Friend WithEvents txtExtractPath As System.Windows.Forms.TextBox
    Friend WithEvents lblAddFolder As System.Windows.Forms.Label
    Friend WithEvents cboAddType As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddPath As System.Windows.Forms.TextBox
    Friend WithEvents lblTempFolder As System.Windows.Forms.Label
    Friend WithEvents txtTempPath As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.gbColumns = New System.Windows.Forms.GroupBox
        Me.chkModified = New System.Windows.Forms.CheckBox
        Me.chkSize = New System.Windows.Forms.CheckBox
        Me.chkPacked = New System.Windows.Forms.CheckBox
        Me.chkRatio = New System.Windows.Forms.CheckBox
        Me.chkCrc = New System.Windows.Forms.CheckBox
        Me.chkAttributes = New System.Windows.Forms.CheckBox
        Me.chkPath = New System.Windows.Forms.CheckBox
        Me.gbGeneral = New System.Windows.Forms.GroupBox
        Me.chkFullRow = New System.Windows.Forms.CheckBox
        Me.chkGrid = New System.Windows.Forms.CheckBox
        Me.chkTray = New System.Windows.Forms.CheckBox
        Me.btnToolbar = New System.Windows.Forms.Button
        Me.gbFolders = New System.Windows.Forms.GroupBox
        Me.lblStartFolder = New System.Windows.Forms.Label
        Me.cboStartType = New System.Windows.Forms.ComboBox
        Me.txtStartPath = New System.Windows.Forms.TextBox
        Me.lblExtractFolder = New System.Windows.Forms.Label
        Me.cboExtractType = New System.Windows.Forms.ComboBox
        Me.txtExtractPath = New System.Windows.Forms.TextBox
        Me.lblAddFolder = New System.Windows.Forms.Label
        Me.cboAddType = New System.Windows.Forms.ComboBox
        Me.txtAddPath = New System.Windows.Forms.TextBox
        Me.lblTempFolder = New System.Windows.Forms.Label
        Me.txtTempPath = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.gbColumns.SuspendLayout()
        Me.gbGeneral.SuspendLayout()
        Me.gbFolders.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbColumns
        '
        Me.gbColumns.Controls.Add(Me.chkPath)
        Me.gbColumns.Controls.Add(Me.chkAttributes)
        Me.gbColumns.Controls.Add(Me.chkCrc)
        Me.gbColumns.Controls.Add(Me.chkRatio)
        Me.gbColumns.Controls.Add(Me.chkPacked)
        Me.gbColumns.Controls.Add(Me.chkSize)
        Me.gbColumns.Controls.Add(Me.chkModified)
        Me.gbColumns.Location = New System.Drawing.Point(8, 8)
        Me.gbColumns.Name = "gbColumns"
        Me.gbColumns.Size = New System.Drawing.Size(160, 200)
        Me.gbColumns.TabIndex = 0
        Me.gbColumns.Text = "List columns"
        '
        'chkModified
        '
        Me.chkModified.Location = New System.Drawing.Point(12, 20)
        Me.chkModified.Name = "chkModified"
        Me.chkModified.Size = New System.Drawing.Size(136, 20)
        Me.chkModified.TabIndex = 0
        Me.chkModified.Text = "Modified"
        '
        'chkSize
        '
        Me.chkSize.Location = New System.Drawing.Point(12, 44)
        Me.chkSize.Name = "chkSize"
        Me.chkSize.Size = New System.Drawing.Size(136, 20)
        Me.chkSize.TabIndex = 1
        Me.chkSize.Text = "Size"
        '
        'chkPacked
        '
        Me.chkPacked.Location = New System.Drawing.Point(12, 68)
        Me.chkPacked.Name = "chkPacked"
        Me.chkPacked.Size = New System.Drawing.Size(136, 20)
        Me.chkPacked.TabIndex = 2
        Me.chkPacked.Text = "Packed"
        '
        'chkRatio
        '
        Me.chkRatio.Location = New System.Drawing.Point(12, 92)
        Me.chkRatio.Name = "chkRatio"
        Me.chkRatio.Size = New System.Drawing.Size(136, 20)
        Me.chkRatio.TabIndex = 3
        Me.chkRatio.Text = "Ratio"
        '
        'chkCrc
        '
        Me.chkCrc.Location = New System.Drawing.Point(12, 116)
        Me.chkCrc.Name = "chkCrc"
        Me.chkCrc.Size = New System.Drawing.Size(136, 20)
        Me.chkCrc.TabIndex = 4
        Me.chkCrc.Text = "CRC"
        '
        'chkAttributes
        '
        Me.chkAttributes.Location = New System.Drawing.Point(12, 140)
        Me.chkAttributes.Name = "chkAttributes"
        Me.chkAttributes.Size = New System.Drawing.Size(136, 20)
        Me.chkAttributes.TabIndex = 5
        Me.chkAttributes.Text = "Attributes"
        '
        'chkPath
        '
        Me.chkPath.Location = New System.Drawing.Point(12, 164)
        Me.chkPath.Name = "chkPath"
        Me.chkPath.Size = New System.Drawing.Size(136, 20)
        Me.chkPath.TabIndex = 6
        Me.chkPath.Text = "Path"
        '
        'gbGeneral
        '
        Me.gbGeneral.Controls.Add(Me.btnToolbar)
        Me.gbGeneral.Controls.Add(Me.chkTray)
        Me.gbGeneral.Controls.Add(Me.chkGrid)
        Me.gbGeneral.Controls.Add(Me.chkFullRow)
        Me.gbGeneral.Location = New System.Drawing.Point(176, 8)
        Me.gbGeneral.Name = "gbGeneral"
        Me.gbGeneral.Size = New System.Drawing.Size(232, 200)
        Me.gbGeneral.TabIndex = 1
        Me.gbGeneral.Text = "General"
        '
        'chkFullRow
        '
        Me.chkFullRow.Location = New System.Drawing.Point(12, 20)
        Me.chkFullRow.Name = "chkFullRow"
        Me.chkFullRow.Size = New System.Drawing.Size(208, 20)
        Me.chkFullRow.TabIndex = 0
        Me.chkFullRow.Text = "Full row select"
        '
        'chkGrid
        '
        Me.chkGrid.Location = New System.Drawing.Point(12, 44)
        Me.chkGrid.Name = "chkGrid"
        Me.chkGrid.Size = New System.Drawing.Size(208, 20)
        Me.chkGrid.TabIndex = 1
        Me.chkGrid.Text = "Show grid lines"
        '
        'chkTray
        '
        Me.chkTray.Location = New System.Drawing.Point(12, 68)
        Me.chkTray.Name = "chkTray"
        Me.chkTray.Size = New System.Drawing.Size(208, 20)
        Me.chkTray.TabIndex = 2
        Me.chkTray.Text = "Minimize to the tray"
        '
        'btnToolbar
        '
        Me.btnToolbar.Location = New System.Drawing.Point(12, 100)
        Me.btnToolbar.Name = "btnToolbar"
        Me.btnToolbar.Size = New System.Drawing.Size(120, 24)
        Me.btnToolbar.TabIndex = 3
        Me.btnToolbar.Text = "Toolbar buttons..."
        '
        'gbFolders
        '
        Me.gbFolders.Controls.Add(Me.txtTempPath)
        Me.gbFolders.Controls.Add(Me.lblTempFolder)
        Me.gbFolders.Controls.Add(Me.txtAddPath)
        Me.gbFolders.Controls.Add(Me.cboAddType)
        Me.gbFolders.Controls.Add(Me.lblAddFolder)
        Me.gbFolders.Controls.Add(Me.txtExtractPath)
        Me.gbFolders.Controls.Add(Me.cboExtractType)
        Me.gbFolders.Controls.Add(Me.lblExtractFolder)
        Me.gbFolders.Controls.Add(Me.txtStartPath)
        Me.gbFolders.Controls.Add(Me.cboStartType)
        Me.gbFolders.Controls.Add(Me.lblStartFolder)
        Me.gbFolders.Location = New System.Drawing.Point(8, 216)
        Me.gbFolders.Name = "gbFolders"
        Me.gbFolders.Size = New System.Drawing.Size(400, 160)
        Me.gbFolders.TabIndex = 2
        Me.gbFolders.Text = "Folders"
        '
        'lblStartFolder
        '
        Me.lblStartFolder.Location = New System.Drawing.Point(12, 24)
        Me.lblStartFolder.Name = "lblStartFolder"
        Me.lblStartFolder.Size = New System.Drawing.Size(56, 16)
        Me.lblStartFolder.TabIndex = 0
        Me.lblStartFolder.Text = "Start:"
        '
        'cboStartType
        '
        Me.cboStartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartType.Items.AddRange(New Object() {"This folder", "Last folder used", "Program folder"})
        Me.cboStartType.Location = New System.Drawing.Point(72, 20)
        Me.cboStartType.Name = "cboStartType"
        Me.cboStartType.Size = New System.Drawing.Size(144, 21)
        Me.cboStartType.TabIndex = 1
        '
        'txtStartPath
        '
        Me.txtStartPath.Location = New System.Drawing.Point(224, 20)
        Me.txtStartPath.Name = "txtStartPath"
        Me.txtStartPath.Size = New System.Drawing.Size(164, 20)
        Me.txtStartPath.TabIndex = 2
        '
        'lblExtractFolder
        '
        Me.lblExtractFolder.Location = New System.Drawing.Point(12, 52)
        Me.lblExtractFolder.Name = "lblExtractFolder"
        Me.lblExtractFolder.Size = New System.Drawing.Size(56, 16)
        Me.lblExtractFolder.TabIndex = 3
        Me.lblExtractFolder.Text = "Extract:"
        '
        'cboExtractType
        '
        Me.cboExtractType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtractType.Items.AddRange(New Object() {"The open archive's folder", "This folder", "Program folder"})
        Me.cboExtractType.Location = New System.Drawing.Point(72, 48)
        Me.cboExtractType.Name = "cboExtractType"
        Me.cboExtractType.Size = New System.Drawing.Size(144, 21)
        Me.cboExtractType.TabIndex = 4
        '
        'txtExtractPath
        '
        Me.txtExtractPath.Location = New System.Drawing.Point(224, 48)
        Me.txtExtractPath.Name = "txtExtractPath"
        Me.txtExtractPath.Size = New System.Drawing.Size(164, 20)
        Me.txtExtractPath.TabIndex = 5
        '
        'lblAddFolder
        '
        Me.lblAddFolder.Location = New System.Drawing.Point(12, 80)
        Me.lblAddFolder.Name = "lblAddFolder"
        Me.lblAddFolder.Size = New System.Drawing.Size(56, 16)
        Me.lblAddFolder.TabIndex = 6
        Me.lblAddFolder.Text = "Add:"
        '
        'cboAddType
        '
        Me.cboAddType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAddType.Items.AddRange(New Object() {"The open archive's folder", "This folder", "Program folder"})
        Me.cboAddType.Location = New System.Drawing.Point(72, 76)
        Me.cboAddType.Name = "cboAddType"
        Me.cboAddType.Size = New System.Drawing.Size(144, 21)
        Me.cboAddType.TabIndex = 7
        '
        'txtAddPath
        '
        Me.txtAddPath.Location = New System.Drawing.Point(224, 76)
        Me.txtAddPath.Name = "txtAddPath"
        Me.txtAddPath.Size = New System.Drawing.Size(164, 20)
        Me.txtAddPath.TabIndex = 8
        '
        'lblTempFolder
        '
        Me.lblTempFolder.Location = New System.Drawing.Point(12, 108)
        Me.lblTempFolder.Name = "lblTempFolder"
        Me.lblTempFolder.Size = New System.Drawing.Size(56, 16)
        Me.lblTempFolder.TabIndex = 9
        Me.lblTempFolder.Text = "Temp:"
        '
        'txtTempPath
        '
        Me.txtTempPath.Location = New System.Drawing.Point(72, 104)
        Me.txtTempPath.Name = "txtTempPath"
        Me.txtTempPath.Size = New System.Drawing.Size(316, 20)
        Me.txtTempPath.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(176, 384)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(256, 384)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(336, 384)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(72, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'frmProperties
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(416, 415)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.gbFolders)
        Me.Controls.Add(Me.gbGeneral)
        Me.Controls.Add(Me.gbColumns)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration"
        Me.gbColumns.ResumeLayout(False)
        Me.gbGeneral.ResumeLayout(False)
        Me.gbFolders.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
