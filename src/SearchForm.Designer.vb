<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchForm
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents rbSHardDisk As System.Windows.Forms.RadioButton
    Friend WithEvents rbSFavorite As System.Windows.Forms.RadioButton
    Friend WithEvents rbSDisk As System.Windows.Forms.RadioButton
    Friend WithEvents rbSBrowse As System.Windows.Forms.RadioButton
    Friend WithEvents cbDrive As System.Windows.Forms.ComboBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents lblSearchedFiles As System.Windows.Forms.Label
    Friend WithEvents lblSearchingDirectory As System.Windows.Forms.Label
    Friend WithEvents OpenArchiveDialog As System.Windows.Forms.OpenFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchForm))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.rbSHardDisk = New System.Windows.Forms.RadioButton
        Me.rbSFavorite = New System.Windows.Forms.RadioButton
        Me.rbSDisk = New System.Windows.Forms.RadioButton
        Me.rbSBrowse = New System.Windows.Forms.RadioButton
        Me.cbDrive = New System.Windows.Forms.ComboBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.lblSearchedFiles = New System.Windows.Forms.Label
        Me.lblSearchingDirectory = New System.Windows.Forms.Label
        Me.OpenArchiveDialog = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(208, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(208, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(208, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "&Help"
        '
        'rbSHardDisk
        '
        Me.rbSHardDisk.Location = New System.Drawing.Point(16, 100)
        Me.rbSHardDisk.Name = "rbSHardDisk"
        Me.rbSHardDisk.Size = New System.Drawing.Size(176, 24)
        Me.rbSHardDisk.TabIndex = 3
        Me.rbSHardDisk.Text = "Search hard disk(s) on this PC"
        '
        'rbSFavorite
        '
        Me.rbSFavorite.Location = New System.Drawing.Point(16, 124)
        Me.rbSFavorite.Name = "rbSFavorite"
        Me.rbSFavorite.Size = New System.Drawing.Size(168, 24)
        Me.rbSFavorite.TabIndex = 4
        Me.rbSFavorite.Text = "Search Favorite Zip Folders"
        '
        'rbSDisk
        '
        Me.rbSDisk.Location = New System.Drawing.Point(16, 148)
        Me.rbSDisk.Name = "rbSDisk"
        Me.rbSDisk.Size = New System.Drawing.Size(104, 24)
        Me.rbSDisk.TabIndex = 5
        Me.rbSDisk.Text = "Search disk"
        '
        'rbSBrowse
        '
        Me.rbSBrowse.Location = New System.Drawing.Point(16, 180)
        Me.rbSBrowse.Name = "rbSBrowse"
        Me.rbSBrowse.Size = New System.Drawing.Size(104, 24)
        Me.rbSBrowse.TabIndex = 6
        Me.rbSBrowse.Text = "Let me find it "
        '
        'cbDrive
        '
        Me.cbDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDrive.Location = New System.Drawing.Point(120, 153)
        Me.cbDrive.Name = "cbDrive"
        Me.cbDrive.Size = New System.Drawing.Size(56, 21)
        Me.cbDrive.TabIndex = 7
        '
        'lblComment
        '
        Me.lblComment.Location = New System.Drawing.Point(16, 24)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(168, 56)
        Me.lblComment.TabIndex = 8
        Me.lblComment.Text = "Win Zip can automatically search for Zip files, or, if you want to search for a " & _
            "file yourself, click ""Let me find it"""
        '
        'lblSearchedFiles
        '
        Me.lblSearchedFiles.Location = New System.Drawing.Point(8, 208)
        Me.lblSearchedFiles.Name = "lblSearchedFiles"
        Me.lblSearchedFiles.Size = New System.Drawing.Size(184, 23)
        Me.lblSearchedFiles.TabIndex = 9
        '
        'lblSearchingDirectory
        '
        Me.lblSearchingDirectory.Location = New System.Drawing.Point(8, 232)
        Me.lblSearchingDirectory.Name = "lblSearchingDirectory"
        Me.lblSearchingDirectory.Size = New System.Drawing.Size(272, 24)
        Me.lblSearchingDirectory.TabIndex = 10
        '
        'OpenArchiveDialog
        '
        Me.OpenArchiveDialog.Filter = "zip files|*.zip"
        '
        'SearchForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(292, 263)
        Me.Controls.Add(Me.lblSearchingDirectory)
        Me.Controls.Add(Me.lblSearchedFiles)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.cbDrive)
        Me.Controls.Add(Me.rbSBrowse)
        Me.Controls.Add(Me.rbSDisk)
        Me.Controls.Add(Me.rbSFavorite)
        Me.Controls.Add(Me.rbSHardDisk)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "SearchForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EasyZip Search"
        Me.ResumeLayout(False)

    End Sub

End Class
