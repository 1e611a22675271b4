Partial Class ShellCompress
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbCompressionMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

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
    Friend WithEvents cbSplit As System.Windows.Forms.ComboBox
    Friend WithEvents cbxPassword As System.Windows.Forms.CheckBox
    Friend WithEvents errProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents brnNew As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents saveArchive As System.Windows.Forms.SaveFileDialog
    Friend WithEvents openArchive As System.Windows.Forms.OpenFileDialog

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShellCompress))
        Me.grbMultipleDisk = New System.Windows.Forms.GroupBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.txtSize = New System.Windows.Forms.TextBox()
        Me.lblVolume = New System.Windows.Forms.Label()
        Me.cbSplit = New System.Windows.Forms.ComboBox()
        Me.gbActionAndCompression = New System.Windows.Forms.GroupBox()
        Me.cbCompressionMethod = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbSubfolders = New System.Windows.Forms.CheckBox()
        Me.cbCompression = New System.Windows.Forms.ComboBox()
        Me.cbAction = New System.Windows.Forms.ComboBox()
        Me.lblCompression = New System.Windows.Forms.Label()
        Me.lblAction = New System.Windows.Forms.Label()
        Me.gbPassword = New System.Windows.Forms.GroupBox()
        Me.cbxPassword = New System.Windows.Forms.CheckBox()
        Me.btnPassword = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.errProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.brnNew = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.openArchive = New System.Windows.Forms.OpenFileDialog()
        Me.saveArchive = New System.Windows.Forms.SaveFileDialog()
        Me.grbMultipleDisk.SuspendLayout()
        Me.gbActionAndCompression.SuspendLayout()
        Me.gbPassword.SuspendLayout()
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbMultipleDisk
        '
        Me.grbMultipleDisk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grbMultipleDisk.Controls.Add(Me.lblSize)
        Me.grbMultipleDisk.Controls.Add(Me.txtSize)
        Me.grbMultipleDisk.Controls.Add(Me.lblVolume)
        Me.grbMultipleDisk.Controls.Add(Me.cbSplit)
        Me.grbMultipleDisk.Location = New System.Drawing.Point(1, 116)
        Me.grbMultipleDisk.Name = "grbMultipleDisk"
        Me.grbMultipleDisk.Size = New System.Drawing.Size(255, 88)
        Me.grbMultipleDisk.TabIndex = 18
        Me.grbMultipleDisk.TabStop = False
        Me.grbMultipleDisk.Text = "Multiple Disk Spanning"
        '
        'lblSize
        '
        Me.lblSize.Location = New System.Drawing.Point(204, 55)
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
        Me.txtSize.Size = New System.Drawing.Size(64, 20)
        Me.txtSize.TabIndex = 2
        Me.txtSize.Text = "1400"
        '
        'lblVolume
        '
        Me.lblVolume.Location = New System.Drawing.Point(8, 56)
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
        Me.gbActionAndCompression.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbActionAndCompression.Controls.Add(Me.cbCompressionMethod)
        Me.gbActionAndCompression.Controls.Add(Me.Label1)
        Me.gbActionAndCompression.Controls.Add(Me.cbSubfolders)
        Me.gbActionAndCompression.Controls.Add(Me.cbCompression)
        Me.gbActionAndCompression.Controls.Add(Me.cbAction)
        Me.gbActionAndCompression.Controls.Add(Me.lblCompression)
        Me.gbActionAndCompression.Controls.Add(Me.lblAction)
        Me.gbActionAndCompression.Location = New System.Drawing.Point(264, 116)
        Me.gbActionAndCompression.Name = "gbActionAndCompression"
        Me.gbActionAndCompression.Size = New System.Drawing.Size(264, 135)
        Me.gbActionAndCompression.TabIndex = 19
        Me.gbActionAndCompression.TabStop = False
        '
        'cbCompressionMethod
        '
        Me.cbCompressionMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompressionMethod.FormattingEnabled = True
        Me.cbCompressionMethod.Items.AddRange(New Object() {"Standard (Deflated)", "BZip2", "BWT", "PPMd"})
        Me.cbCompressionMethod.Location = New System.Drawing.Point(88, 45)
        Me.cbCompressionMethod.Name = "cbCompressionMethod"
        Me.cbCompressionMethod.Size = New System.Drawing.Size(168, 21)
        Me.cbCompressionMethod.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 31)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Compression Method:"
        '
        'cbSubfolders
        '
        Me.cbSubfolders.Checked = True
        Me.cbSubfolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSubfolders.Enabled = False
        Me.cbSubfolders.Location = New System.Drawing.Point(11, 102)
        Me.cbSubfolders.Name = "cbSubfolders"
        Me.cbSubfolders.Size = New System.Drawing.Size(136, 24)
        Me.cbSubfolders.TabIndex = 4
        Me.cbSubfolders.Text = "Include subfolders"
        '
        'cbCompression
        '
        Me.cbCompression.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCompression.Items.AddRange(New Object() {"Maximum (enhanced deflate)", "Maximum (deflate)", "Normal", "Lowest", "None"})
        Me.cbCompression.Location = New System.Drawing.Point(88, 75)
        Me.cbCompression.Name = "cbCompression"
        Me.cbCompression.Size = New System.Drawing.Size(168, 21)
        Me.cbCompression.TabIndex = 3
        '
        'cbAction
        '
        Me.cbAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAction.Items.AddRange(New Object() {"Add (and replace) files ", "Move (and replace) files"})
        Me.cbAction.Location = New System.Drawing.Point(88, 16)
        Me.cbAction.Name = "cbAction"
        Me.cbAction.Size = New System.Drawing.Size(168, 21)
        Me.cbAction.TabIndex = 2
        '
        'lblCompression
        '
        Me.lblCompression.Location = New System.Drawing.Point(8, 72)
        Me.lblCompression.Name = "lblCompression"
        Me.lblCompression.Size = New System.Drawing.Size(70, 30)
        Me.lblCompression.TabIndex = 1
        Me.lblCompression.Text = "Compression Level:"
        '
        'lblAction
        '
        Me.lblAction.Location = New System.Drawing.Point(8, 16)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(72, 23)
        Me.lblAction.TabIndex = 0
        Me.lblAction.Text = "Action"
        '
        'gbPassword
        '
        Me.gbPassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbPassword.Controls.Add(Me.cbxPassword)
        Me.gbPassword.Controls.Add(Me.btnPassword)
        Me.gbPassword.Location = New System.Drawing.Point(1, 203)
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
        Me.btnAdd.Location = New System.Drawing.Point(440, 18)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 23
        Me.btnAdd.Text = "&Add"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(440, 53)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "&Cancel"
        '
        'errProvider
        '
        Me.errProvider.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnOpen)
        Me.GroupBox1.Controls.Add(Me.brnNew)
        Me.GroupBox1.Controls.Add(Me.txtFileName)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(400, 96)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Adding file"
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(192, 55)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(75, 23)
        Me.btnOpen.TabIndex = 30
        Me.btnOpen.Text = "&Open ..."
        '
        'brnNew
        '
        Me.brnNew.Location = New System.Drawing.Point(104, 55)
        Me.brnNew.Name = "brnNew"
        Me.brnNew.Size = New System.Drawing.Size(75, 23)
        Me.brnNew.TabIndex = 29
        Me.brnNew.Text = "&New ..."
        '
        'txtFileName
        '
        Me.txtFileName.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.txtFileName.Location = New System.Drawing.Point(16, 16)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(376, 20)
        Me.txtFileName.TabIndex = 28
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHelp.Location = New System.Drawing.Point(440, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 24)
        Me.btnHelp.TabIndex = 28
        Me.btnHelp.Text = "&Help"
        '
        'openArchive
        '
        Me.openArchive.Filter = "Zip files| *.zip"
        '
        'saveArchive
        '
        Me.saveArchive.Filter = "Zip files| *.zip"
        '
        'ShellCompress
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(528, 256)
        Me.Controls.Add(Me.grbMultipleDisk)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.gbPassword)
        Me.Controls.Add(Me.gbActionAndCompression)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShellCompress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select files to add"
        Me.grbMultipleDisk.ResumeLayout(False)
        Me.grbMultipleDisk.PerformLayout()
        Me.gbActionAndCompression.ResumeLayout(False)
        Me.gbPassword.ResumeLayout(False)
        CType(Me.errProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
