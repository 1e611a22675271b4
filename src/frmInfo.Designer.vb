Partial Class frmInfo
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
	Friend WithEvents txtEncrypted As System.Windows.Forms.Label
	Friend WithEvents lbEncrypted As System.Windows.Forms.Label
	Friend WithEvents txtCompressed As System.Windows.Forms.Label
	Friend WithEvents txtPath As System.Windows.Forms.Label
	Friend WithEvents txtFileName As System.Windows.Forms.Label
	Friend WithEvents lbCompressed As System.Windows.Forms.Label
	Friend WithEvents lbPath As System.Windows.Forms.Label
	Friend WithEvents lbFileName As System.Windows.Forms.Label
	Friend WithEvents lbDatetime As System.Windows.Forms.Label
	Friend WithEvents txtDate As System.Windows.Forms.Label
	Friend WithEvents btnOk As System.Windows.Forms.Button
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
    Me.txtEncrypted = New System.Windows.Forms.Label()
    Me.lbEncrypted = New System.Windows.Forms.Label()
    Me.txtCompressed = New System.Windows.Forms.Label()
    Me.txtPath = New System.Windows.Forms.Label()
    Me.txtFileName = New System.Windows.Forms.Label()
    Me.lbCompressed = New System.Windows.Forms.Label()
    Me.lbPath = New System.Windows.Forms.Label()
    Me.lbFileName = New System.Windows.Forms.Label()
    Me.txtDate = New System.Windows.Forms.Label()
    Me.lbDatetime = New System.Windows.Forms.Label()
    Me.btnOk = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'txtEncrypted
    '
    Me.txtEncrypted.AutoSize = True
    Me.txtEncrypted.Location = New System.Drawing.Point(96, 96)
    Me.txtEncrypted.Name = "txtEncrypted"
    Me.txtEncrypted.Size = New System.Drawing.Size(39, 13)
    Me.txtEncrypted.TabIndex = 23
    Me.txtEncrypted.Text = "Label6"
    '
    'lbEncrypted
    '
    Me.lbEncrypted.Location = New System.Drawing.Point(24, 96)
    Me.lbEncrypted.Name = "lbEncrypted"
    Me.lbEncrypted.Size = New System.Drawing.Size(100, 23)
    Me.lbEncrypted.TabIndex = 22
    Me.lbEncrypted.Text = "Encrypted:"
    '
    'txtCompressed
    '
    Me.txtCompressed.AutoSize = True
    Me.txtCompressed.Location = New System.Drawing.Point(96, 72)
    Me.txtCompressed.Name = "txtCompressed"
    Me.txtCompressed.Size = New System.Drawing.Size(39, 13)
    Me.txtCompressed.TabIndex = 20
    Me.txtCompressed.Text = "Label4"
    '
    'txtPath
    '
    Me.txtPath.AutoSize = True
    Me.txtPath.Location = New System.Drawing.Point(96, 48)
    Me.txtPath.Name = "txtPath"
    Me.txtPath.Size = New System.Drawing.Size(39, 13)
    Me.txtPath.TabIndex = 18
    Me.txtPath.Text = "Label2"
    '
    'txtFileName
    '
    Me.txtFileName.AutoSize = True
    Me.txtFileName.Location = New System.Drawing.Point(96, 24)
    Me.txtFileName.Name = "txtFileName"
    Me.txtFileName.Size = New System.Drawing.Size(39, 13)
    Me.txtFileName.TabIndex = 17
    Me.txtFileName.Text = "Label1"
    '
    'lbCompressed
    '
    Me.lbCompressed.Location = New System.Drawing.Point(24, 72)
    Me.lbCompressed.Name = "lbCompressed"
    Me.lbCompressed.Size = New System.Drawing.Size(72, 16)
    Me.lbCompressed.TabIndex = 15
    Me.lbCompressed.Text = "Compressed:"
    '
    'lbPath
    '
    Me.lbPath.Location = New System.Drawing.Point(24, 48)
    Me.lbPath.Name = "lbPath"
    Me.lbPath.Size = New System.Drawing.Size(64, 16)
    Me.lbPath.TabIndex = 13
    Me.lbPath.Text = "Path:"
    '
    'lbFileName
    '
    Me.lbFileName.Location = New System.Drawing.Point(24, 24)
    Me.lbFileName.Name = "lbFileName"
    Me.lbFileName.Size = New System.Drawing.Size(64, 16)
    Me.lbFileName.TabIndex = 12
    Me.lbFileName.Text = "File name:"
    '
    'txtDate
    '
    Me.txtDate.AutoSize = True
    Me.txtDate.Location = New System.Drawing.Point(96, 120)
    Me.txtDate.Name = "txtDate"
    Me.txtDate.Size = New System.Drawing.Size(39, 13)
    Me.txtDate.TabIndex = 25
    Me.txtDate.Text = "Label6"
    '
    'lbDatetime
    '
    Me.lbDatetime.AutoSize = True
    Me.lbDatetime.Location = New System.Drawing.Point(24, 120)
    Me.lbDatetime.Name = "lbDatetime"
    Me.lbDatetime.Size = New System.Drawing.Size(47, 13)
    Me.lbDatetime.TabIndex = 24
    Me.lbDatetime.Text = "Created:"
    '
    'btnOk
    '
    Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.btnOk.Location = New System.Drawing.Point(155, 144)
    Me.btnOk.Name = "btnOk"
    Me.btnOk.Size = New System.Drawing.Size(75, 23)
    Me.btnOk.TabIndex = 26
    Me.btnOk.Text = "&OK"
    '
    'frmInfo
    '
    Me.AcceptButton = Me.btnOk
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(376, 176)
    Me.Controls.Add(Me.btnOk)
    Me.Controls.Add(Me.txtDate)
    Me.Controls.Add(Me.lbDatetime)
    Me.Controls.Add(Me.txtEncrypted)
    Me.Controls.Add(Me.txtCompressed)
    Me.Controls.Add(Me.txtPath)
    Me.Controls.Add(Me.txtFileName)
    Me.Controls.Add(Me.lbEncrypted)
    Me.Controls.Add(Me.lbCompressed)
    Me.Controls.Add(Me.lbPath)
    Me.Controls.Add(Me.lbFileName)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmInfo"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Zip Info"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
