<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectFilesToAdd
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectFilesToAdd))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbList = New System.Windows.Forms.RadioButton
        Me.rbDetails = New System.Windows.Forms.RadioButton
        Me.rbSmallIcons = New System.Windows.Forms.RadioButton
        Me.rbLargeIcons = New System.Windows.Forms.RadioButton
        Me.grbMultipleDisk = New System.Windows.Forms.GroupBox
        Me.lblSize = New System.Windows.Forms.Label
        Me.txtSize = New System.Windows.Forms.TextBox
        Me.lblVolume = New System.Windows.Forms.Label
        Me.cbSplit = New System.Windows.Forms.ComboBox
        Me.gbActionAndCompression = New System.Windows.Forms.GroupBox
        Me.cbCompressionMethod = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkRelativePaths = New System.Windows.Forms.CheckBox
        Me.cbSubfolders = New System.Windows.Forms.CheckBox
        Me.cbCompression = New System.Windows.Forms.ComboBox
        Me.cbAction = New System.Windows.Forms.ComboBox
        Me.lblCompression = New System.Windows.Forms.Label
        Me.lblAction = New System.Windows.Forms.Label
        Me.gbPassword = New System.Windows.Forms.GroupBox
        Me.cbxPassword = New System.Windows.Forms.CheckBox
        Me.btnPassword = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.sbr1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lv1 = New System.Windows.Forms.ListView
        Me.ColumnHeaderName = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderSize = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderType = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderModifyDate = New System.Windows.Forms.ColumnHeader
        Me.ExpTree1 = New ExpTreeLib.ExpTree
        Me.cboPath = New System.Windows.Forms.ComboBox
        Me.GroupBox2.SuspendLayout()
        Me.grbMultipleDisk.SuspendLayout()
        Me.gbActionAndCompression.SuspendLayout()
        Me.gbPassword.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.rbList)
        Me.GroupBox2.Controls.Add(Me.rbDetails)
        Me.GroupBox2.Controls.Add(Me.rbSmallIcons)
        Me.GroupBox2.Controls.Add(Me.rbLargeIcons)
        Me.GroupBox2.Location = New System.Drawing.Point(237, 29)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(283, 32)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "View"
        '
        'rbList
        '
        Me.rbList.AutoSize = True
        Me.rbList.Location = New System.Drawing.Point(170, 13)
        Me.rbList.Name = "rbList"
        Me.rbList.Size = New System.Drawing.Size(41, 17)
        Me.rbList.TabIndex = 16
        Me.rbList.Text = "List"
        '
        'rbDetails
        '
        Me.rbDetails.Location = New System.Drawing.Point(217, 14)
        Me.rbDetails.Name = "rbDetails"
        Me.rbDetails.Size = New System.Drawing.Size(64, 16)
        Me.rbDetails.TabIndex = 18
        Me.rbDetails.Text = "Details"
        '
        'rbSmallIcons
        '
        Me.rbSmallIcons.Location = New System.Drawing.Point(90, 13)
        Me.rbSmallIcons.Name = "rbSmallIcons"
        Me.rbSmallIcons.Size = New System.Drawing.Size(81, 16)
        Me.rbSmallIcons.TabIndex = 17
        Me.rbSmallIcons.Text = "Small Icons"
        '
        'rbLargeIcons
        '
        Me.rbLargeIcons.Checked = True
        Me.rbLargeIcons.Location = New System.Drawing.Point(6, 12)
        Me.rbLargeIcons.Name = "rbLargeIcons"
        Me.rbLargeIcons.Size = New System.Drawing.Size(86, 16)
        Me.rbLargeIcons.TabIndex = 15
        Me.rbLargeIcons.TabStop = True
        Me.rbLargeIcons.Text = "Large Icons"
        '
        'grbMultipleDisk
        '
        Me.grbMultipleDisk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grbMultipleDisk.Controls.Add(Me.lblSize)
        Me.grbMultipleDisk.Controls.Add(Me.txtSize)
        Me.grbMultipleDisk.Controls.Add(Me.lblVolume)
        Me.grbMultipleDisk.Controls.Add(Me.cbSplit)
        Me.grbMultipleDisk.Location = New System.Drawing.Point(0, 296)
        Me.grbMultipleDisk.Name = "grbMultipleDisk"
        Me.grbMultipleDisk.Size = New System.Drawing.Size(256, 96)
        Me.grbMultipleDisk.TabIndex = 18
        Me.grbMultipleDisk.TabStop = False
        Me.grbMultipleDisk.Text = "Multiple Disk Spanning"
        '
        'lblSize
        '
        Me.lblSize.Location = New System.Drawing.Point(204, 59)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(40, 16)
        Me.lblSize.TabIndex = 3
        Me.lblSize.Text = "KBytes"
        '
        'txtSize
        '
        Me.txtSize.Enabled = False
        Me.txtSize.Location = New System.Drawing.Point(123, 56)
        Me.txtSize.MaxLength = 6
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(75, 20)
        Me.txtSize.TabIndex = 2
        Me.txtSize.Text = "1400"
        '
        'lblVolume
        '
        Me.lblVolume.Location = New System.Drawing.Point(8, 59)
        Me.lblVolume.Name = "lblVolume"
        Me.lblVolume.Size = New System.Drawing.Size(100, 16)
        Me.lblVolume.TabIndex = 1
        Me.lblVolume.Text = "Max. volume size:"
        '
        'cbSplit
        '
        Me.cbSplit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSplit.Items.AddRange(New Object() {"1 MB", "1.2 MB", "1.4 MB", "2.8 MB", "100 MB", "200 MB", "650 MB", "700 MB", "Custom", "No spanning"})
        Me.cbSplit.Location = New System.Drawing.Point(8, 23)
        Me.cbSplit.Name = "cbSplit"
        Me.cbSplit.Size = New System.Drawing.Size(240, 21)
        Me.cbSplit.TabIndex = 0
        '
        'gbActionAndCompression
        '
        Me.gbActionAndCompression.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbActionAndCompression.Controls.Add(Me.cbCompressionMethod)
        Me.gbActionAndCompression.Controls.Add(Me.Label1)
        Me.gbActionAndCompression.Controls.Add(Me.chkRelativePaths)
        Me.gbActionAndCompression.Controls.Add(Me.cbSubfolders)
        Me.gbActionAndCompression.Controls.Add(Me.cbCompression)
        Me.gbActionAndCompression.Controls.Add(Me.cbAction)
        Me.gbActionAndCompression.Controls.Add(Me.lblCompression)
        Me.gbActionAndCompression.Controls.Add(Me.lblAction)
        Me.gbActionAndCompression.Location = New System.Drawing.Point(264, 296)
        Me.gbActionAndCompression.Name = "gbActionAndCompression"
        Me.gbActionAndCompression.Size = New System.Drawing.Size(264, 136)
        Me.gbActionAndCompression.TabIndex = 19
        Me.gbActionAndCompression.TabStop = False
        '
        'cbCompressionMethod
        '
        Me.cbCompressionMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompressionMethod.FormattingEnabled = True
        Me.cbCompressionMethod.Items.AddRange(New Object() {"Standard (Deflated)", "BZip2", "BWT", "PPMd"})
        Me.cbCompressionMethod.Location = New System.Drawing.Point(90, 48)
        Me.cbCompressionMethod.Name = "cbCompressionMethod"
        Me.cbCompressionMethod.Size = New System.Drawing.Size(166, 21)
        Me.cbCompressionMethod.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 31)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Compression Method:"
        '
        'chkRelativePaths
        '
        Me.chkRelativePaths.AutoSize = True
        Me.chkRelativePaths.Checked = True
        Me.chkRelativePaths.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRelativePaths.Location = New System.Drawing.Point(133, 111)
        Me.chkRelativePaths.Name = "chkRelativePaths"
        Me.chkRelativePaths.Size = New System.Drawing.Size(123, 17)
        Me.chkRelativePaths.TabIndex = 5
        Me.chkRelativePaths.Text = "Store Relative Paths"
        '
        'cbSubfolders
        '
        Me.cbSubfolders.AutoSize = True
        Me.cbSubfolders.Checked = True
        Me.cbSubfolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSubfolders.Location = New System.Drawing.Point(11, 111)
        Me.cbSubfolders.Name = "cbSubfolders"
        Me.cbSubfolders.Size = New System.Drawing.Size(112, 17)
        Me.cbSubfolders.TabIndex = 4
        Me.cbSubfolders.Text = "Include subfolders"
        '
        'cbCompression
        '
        Me.cbCompression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompression.Items.AddRange(New Object() {"Maximum (enhanced deflate)", "Maximum (deflate)", "Normal", "Lowest", "None"})
        Me.cbCompression.Location = New System.Drawing.Point(90, 80)
        Me.cbCompression.Name = "cbCompression"
        Me.cbCompression.Size = New System.Drawing.Size(166, 21)
        Me.cbCompression.TabIndex = 3
        '
        'cbAction
        '
        Me.cbAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAction.Items.AddRange(New Object() {"Add (and replace) files ", "Move (and replace) files"})
        Me.cbAction.Location = New System.Drawing.Point(90, 16)
        Me.cbAction.Name = "cbAction"
        Me.cbAction.Size = New System.Drawing.Size(166, 21)
        Me.cbAction.TabIndex = 2
        '
        'lblCompression
        '
        Me.lblCompression.Location = New System.Drawing.Point(8, 77)
        Me.lblCompression.Name = "lblCompression"
        Me.lblCompression.Size = New System.Drawing.Size(70, 30)
        Me.lblCompression.TabIndex = 1
        Me.lblCompression.Text = "Compression Level:"
        '
        'lblAction
        '
        Me.lblAction.AutoSize = True
        Me.lblAction.Location = New System.Drawing.Point(8, 19)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(40, 13)
        Me.lblAction.TabIndex = 0
        Me.lblAction.Text = "Action:"
        '
        'gbPassword
        '
        Me.gbPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbPassword.Controls.Add(Me.cbxPassword)
        Me.gbPassword.Controls.Add(Me.btnPassword)
        Me.gbPassword.Location = New System.Drawing.Point(1, 400)
        Me.gbPassword.Name = "gbPassword"
        Me.gbPassword.Size = New System.Drawing.Size(255, 48)
        Me.gbPassword.TabIndex = 22
        Me.gbPassword.TabStop = False
        '
        'cbxPassword
        '
        Me.cbxPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbxPassword.Location = New System.Drawing.Point(6, 16)
        Me.cbxPassword.Name = "cbxPassword"
        Me.cbxPassword.Size = New System.Drawing.Size(104, 24)
        Me.cbxPassword.TabIndex = 23
        Me.cbxPassword.Text = "Password"
        '
        'btnPassword
        '
        Me.btnPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPassword.Enabled = False
        Me.btnPassword.Location = New System.Drawing.Point(120, 16)
        Me.btnPassword.Name = "btnPassword"
        Me.btnPassword.Size = New System.Drawing.Size(128, 23)
        Me.btnPassword.TabIndex = 22
        Me.btnPassword.Text = "Set password"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(320, 439)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Text = "Add"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(427, 438)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        '
        'sbr1
        '
        Me.sbr1.Location = New System.Drawing.Point(0, 467)
        Me.sbr1.Name = "sbr1"
        Me.sbr1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.sbr1.ShowPanels = True
        Me.sbr1.Size = New System.Drawing.Size(528, 17)
        Me.sbr1.SizingGrip = False
        Me.sbr1.TabIndex = 25
        Me.sbr1.Text = "Ready"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 350
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 178
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'lv1
        '
        Me.lv1.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderName, Me.ColumnHeaderSize, Me.ColumnHeaderType, Me.ColumnHeaderModifyDate})
        Me.lv1.Location = New System.Drawing.Point(232, 65)
        Me.lv1.Name = "lv1"
        Me.lv1.Size = New System.Drawing.Size(288, 225)
        Me.lv1.TabIndex = 27
        Me.lv1.UseCompatibleStateImageBehavior = False
        '
        'ColumnHeaderName
        '
        Me.ColumnHeaderName.Text = "Name"
        Me.ColumnHeaderName.Width = 180
        '
        'ColumnHeaderSize
        '
        Me.ColumnHeaderSize.Text = "Size"
        Me.ColumnHeaderSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeaderSize.Width = 80
        '
        'ColumnHeaderType
        '
        Me.ColumnHeaderType.Text = "Type"
        Me.ColumnHeaderType.Width = 100
        '
        'ColumnHeaderModifyDate
        '
        Me.ColumnHeaderModifyDate.Text = "Modified"
        Me.ColumnHeaderModifyDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeaderModifyDate.Width = 80
        '
        'ExpTree1
        '
        Me.ExpTree1.Location = New System.Drawing.Point(8, 29)
        Me.ExpTree1.Name = "ExpTree1"
        Me.ExpTree1.Size = New System.Drawing.Size(216, 261)
        Me.ExpTree1.StartUpDirectory = ExpTreeLib.ExpTree.StartDir.Desktop
        Me.ExpTree1.TabIndex = 28
        '
        'cboPath
        '
        Me.cboPath.FormattingEnabled = True
        Me.cboPath.Location = New System.Drawing.Point(8, 4)
        Me.cboPath.Name = "cboPath"
        Me.cboPath.Size = New System.Drawing.Size(512, 21)
        Me.cboPath.TabIndex = 29
        '
        'SelectFilesToAdd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(528, 484)
        Me.Controls.Add(Me.cboPath)
        Me.Controls.Add(Me.ExpTree1)
        Me.Controls.Add(Me.lv1)
        Me.Controls.Add(Me.sbr1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.gbPassword)
        Me.Controls.Add(Me.gbActionAndCompression)
        Me.Controls.Add(Me.grbMultipleDisk)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SelectFilesToAdd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select files to add"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grbMultipleDisk.ResumeLayout(False)
        Me.grbMultipleDisk.PerformLayout()
        Me.gbActionAndCompression.ResumeLayout(False)
        Me.gbActionAndCompression.PerformLayout()
        Me.gbPassword.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboPath As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbCompressionMethod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grbMultipleDisk As System.Windows.Forms.GroupBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents txtSize As System.Windows.Forms.TextBox
    Friend WithEvents lblVolume As System.Windows.Forms.Label
    Friend WithEvents gbActionAndCompression As System.Windows.Forms.GroupBox
    Friend WithEvents lblAction As System.Windows.Forms.Label
    Friend WithEvents lblCompression As System.Windows.Forms.Label
    Friend WithEvents cbAction As System.Windows.Forms.ComboBox
    Friend WithEvents cbCompression As System.Windows.Forms.ComboBox
    Friend WithEvents gbPassword As System.Windows.Forms.GroupBox
    Friend WithEvents btnPassword As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cbSubfolders As System.Windows.Forms.CheckBox
    Friend WithEvents sbr1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents cbSplit As System.Windows.Forms.ComboBox
    Friend WithEvents cbxPassword As System.Windows.Forms.CheckBox
    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents lv1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderModifyDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents rbDetails As System.Windows.Forms.RadioButton
    Friend WithEvents rbSmallIcons As System.Windows.Forms.RadioButton
    Friend WithEvents rbList As System.Windows.Forms.RadioButton
    Friend WithEvents rbLargeIcons As System.Windows.Forms.RadioButton
    Public WithEvents chkRelativePaths As System.Windows.Forms.CheckBox
    Friend WithEvents ExpTree1 As ExpTreeLib.ExpTree

End Class
