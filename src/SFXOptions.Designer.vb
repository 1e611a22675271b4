Partial Class SFXOptions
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
    Friend WithEvents lblExeFile As System.Windows.Forms.Label
    Friend WithEvents txtExeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dlgSaveExe As System.Windows.Forms.SaveFileDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblExeFile = New System.Windows.Forms.Label
        Me.txtExeFile = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.lblFolder = New System.Windows.Forms.Label
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dlgSaveExe = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'lblExeFile
        '
        Me.lblExeFile.Location = New System.Drawing.Point(8, 8)
        Me.lblExeFile.Name = "lblExeFile"
        Me.lblExeFile.Size = New System.Drawing.Size(320, 16)
        Me.lblExeFile.TabIndex = 0
        Me.lblExeFile.Text = "Self-extracting file to create:"
        '
        'txtExeFile
        '
        Me.txtExeFile.Location = New System.Drawing.Point(8, 28)
        Me.txtExeFile.Name = "txtExeFile"
        Me.txtExeFile.Size = New System.Drawing.Size(288, 20)
        Me.txtExeFile.TabIndex = 1
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(304, 26)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(24, 24)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "..."
        '
        'lblFolder
        '
        Me.lblFolder.Location = New System.Drawing.Point(8, 56)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(320, 16)
        Me.lblFolder.TabIndex = 3
        Me.lblFolder.Text = "Unzip to folder:"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(8, 76)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(320, 20)
        Me.txtFolder.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(176, 108)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(256, 108)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'dlgSaveExe
        '
        Me.dlgSaveExe.DefaultExt = "exe"
        Me.dlgSaveExe.Filter = "Programs (*.exe)|*.exe"
        '
        'SFXOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(336, 139)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtExeFile)
        Me.Controls.Add(Me.lblExeFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SFXOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Make .Exe File"
        Me.ResumeLayout(False)

    End Sub
End Class
