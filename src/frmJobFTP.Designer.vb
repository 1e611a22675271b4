<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobFTP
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

    Friend WithEvents chkUpload As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFTPServer As System.Windows.Forms.TextBox
    Friend WithEvents txtUploadFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents nudPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkDefPort As System.Windows.Forms.CheckBox
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents gbUploadServer As System.Windows.Forms.GroupBox
    Friend WithEvents gbSiteLogon As System.Windows.Forms.GroupBox
    Friend WithEvents chkCreateUploadFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkOverwrite As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecycleBin As System.Windows.Forms.CheckBox
    Friend WithEvents chkAnonymousLogon As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobFTP))
        Me.chkUpload = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.gbUploadServer = New System.Windows.Forms.GroupBox()
        Me.nudPort = New System.Windows.Forms.NumericUpDown()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.chkDefPort = New System.Windows.Forms.CheckBox()
        Me.txtUploadFolder = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFTPServer = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbSiteLogon = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.chkAnonymousLogon = New System.Windows.Forms.CheckBox()
        Me.chkCreateUploadFolder = New System.Windows.Forms.CheckBox()
        Me.chkOverwrite = New System.Windows.Forms.CheckBox()
        Me.chkRecycleBin = New System.Windows.Forms.CheckBox()
        Me.gbUploadServer.SuspendLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSiteLogon.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkUpload
        '
        Me.chkUpload.Location = New System.Drawing.Point(8, 8)
        Me.chkUpload.Name = "chkUpload"
        Me.chkUpload.Size = New System.Drawing.Size(232, 16)
        Me.chkUpload.TabIndex = 0
        Me.chkUpload.Text = "Upload the archive to an FTP server"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(126, 384)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(190, 384)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.Location = New System.Drawing.Point(262, 384)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnTest
        '
        Me.btnTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTest.Enabled = False
        Me.btnTest.Location = New System.Drawing.Point(8, 384)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(96, 24)
        Me.btnTest.TabIndex = 4
        Me.btnTest.Text = "Test Connection"
        '
        'gbUploadServer
        '
        Me.gbUploadServer.Controls.Add(Me.nudPort)
        Me.gbUploadServer.Controls.Add(Me.lblPort)
        Me.gbUploadServer.Controls.Add(Me.chkDefPort)
        Me.gbUploadServer.Controls.Add(Me.txtUploadFolder)
        Me.gbUploadServer.Controls.Add(Me.Label2)
        Me.gbUploadServer.Controls.Add(Me.txtFTPServer)
        Me.gbUploadServer.Controls.Add(Me.Label1)
        Me.gbUploadServer.Enabled = False
        Me.gbUploadServer.Location = New System.Drawing.Point(8, 32)
        Me.gbUploadServer.Name = "gbUploadServer"
        Me.gbUploadServer.Size = New System.Drawing.Size(312, 152)
        Me.gbUploadServer.TabIndex = 5
        Me.gbUploadServer.TabStop = False
        Me.gbUploadServer.Text = "Upload Server"
        '
        'nudPort
        '
        Me.nudPort.Enabled = False
        Me.nudPort.Location = New System.Drawing.Point(64, 117)
        Me.nudPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudPort.Name = "nudPort"
        Me.nudPort.Size = New System.Drawing.Size(56, 20)
        Me.nudPort.TabIndex = 6
        Me.nudPort.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Enabled = False
        Me.lblPort.Location = New System.Drawing.Point(24, 120)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(36, 13)
        Me.lblPort.TabIndex = 5
        Me.lblPort.Text = "Port #"
        '
        'chkDefPort
        '
        Me.chkDefPort.Checked = True
        Me.chkDefPort.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefPort.Location = New System.Drawing.Point(16, 96)
        Me.chkDefPort.Name = "chkDefPort"
        Me.chkDefPort.Size = New System.Drawing.Size(136, 16)
        Me.chkDefPort.TabIndex = 4
        Me.chkDefPort.Text = "Use default FTP port"
        '
        'txtUploadFolder
        '
        Me.txtUploadFolder.Location = New System.Drawing.Point(96, 61)
        Me.txtUploadFolder.Name = "txtUploadFolder"
        Me.txtUploadFolder.Size = New System.Drawing.Size(192, 20)
        Me.txtUploadFolder.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Upload Folder"
        '
        'txtFTPServer
        '
        Me.txtFTPServer.Location = New System.Drawing.Point(96, 29)
        Me.txtFTPServer.Name = "txtFTPServer"
        Me.txtFTPServer.Size = New System.Drawing.Size(192, 20)
        Me.txtFTPServer.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "FTP Server"
        '
        'gbSiteLogon
        '
        Me.gbSiteLogon.Controls.Add(Me.Label3)
        Me.gbSiteLogon.Controls.Add(Me.txtPassword)
        Me.gbSiteLogon.Controls.Add(Me.txtUserID)
        Me.gbSiteLogon.Controls.Add(Me.lblPassword)
        Me.gbSiteLogon.Controls.Add(Me.lblUserID)
        Me.gbSiteLogon.Controls.Add(Me.chkAnonymousLogon)
        Me.gbSiteLogon.Enabled = False
        Me.gbSiteLogon.Location = New System.Drawing.Point(8, 188)
        Me.gbSiteLogon.Name = "gbSiteLogon"
        Me.gbSiteLogon.Size = New System.Drawing.Size(312, 108)
        Me.gbSiteLogon.TabIndex = 6
        Me.gbSiteLogon.TabStop = False
        Me.gbSiteLogon.Text = "Server logon"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(80, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(203, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Leave blank to be prompted for password"
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(80, 61)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(208, 20)
        Me.txtPassword.TabIndex = 4
        '
        'txtUserID
        '
        Me.txtUserID.Enabled = False
        Me.txtUserID.Location = New System.Drawing.Point(80, 37)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(208, 20)
        Me.txtUserID.TabIndex = 3
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Enabled = False
        Me.lblPassword.Location = New System.Drawing.Point(16, 64)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 2
        Me.lblPassword.Text = "Password"
        '
        'lblUserID
        '
        Me.lblUserID.AutoSize = True
        Me.lblUserID.Enabled = False
        Me.lblUserID.Location = New System.Drawing.Point(16, 40)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(43, 13)
        Me.lblUserID.TabIndex = 1
        Me.lblUserID.Text = "User ID"
        '
        'chkAnonymousLogon
        '
        Me.chkAnonymousLogon.Checked = True
        Me.chkAnonymousLogon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAnonymousLogon.Location = New System.Drawing.Point(16, 16)
        Me.chkAnonymousLogon.Name = "chkAnonymousLogon"
        Me.chkAnonymousLogon.Size = New System.Drawing.Size(144, 16)
        Me.chkAnonymousLogon.TabIndex = 0
        Me.chkAnonymousLogon.Text = "Use anonymous logon"
        '
        'chkCreateUploadFolder
        '
        Me.chkCreateUploadFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCreateUploadFolder.Checked = True
        Me.chkCreateUploadFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreateUploadFolder.Enabled = False
        Me.chkCreateUploadFolder.Location = New System.Drawing.Point(8, 304)
        Me.chkCreateUploadFolder.Name = "chkCreateUploadFolder"
        Me.chkCreateUploadFolder.Size = New System.Drawing.Size(264, 16)
        Me.chkCreateUploadFolder.TabIndex = 7
        Me.chkCreateUploadFolder.Text = "Create the upload folder on the upload server"
        '
        'chkOverwrite
        '
        Me.chkOverwrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkOverwrite.Checked = True
        Me.chkOverwrite.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOverwrite.Enabled = False
        Me.chkOverwrite.Location = New System.Drawing.Point(8, 328)
        Me.chkOverwrite.Name = "chkOverwrite"
        Me.chkOverwrite.Size = New System.Drawing.Size(248, 16)
        Me.chkOverwrite.TabIndex = 8
        Me.chkOverwrite.Text = "Overwrite existing files on the upload server"
        '
        'chkRecycleBin
        '
        Me.chkRecycleBin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkRecycleBin.Enabled = False
        Me.chkRecycleBin.Location = New System.Drawing.Point(8, 352)
        Me.chkRecycleBin.Name = "chkRecycleBin"
        Me.chkRecycleBin.Size = New System.Drawing.Size(240, 16)
        Me.chkRecycleBin.TabIndex = 9
        Me.chkRecycleBin.Text = "Delete local file"
        '
        'frmJobFTP
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(330, 415)
        Me.Controls.Add(Me.chkRecycleBin)
        Me.Controls.Add(Me.chkOverwrite)
        Me.Controls.Add(Me.chkCreateUploadFolder)
        Me.Controls.Add(Me.gbSiteLogon)
        Me.Controls.Add(Me.gbUploadServer)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkUpload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmJobFTP"
        Me.Text = "FTP Upload"
        Me.gbUploadServer.ResumeLayout(False)
        Me.gbUploadServer.PerformLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSiteLogon.ResumeLayout(False)
        Me.gbSiteLogon.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
