Partial Class frmSelectFiles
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
    Friend WithEvents lstSelected As System.Windows.Forms.ListBox
    Friend WithEvents btnAddFiles As System.Windows.Forms.Button
    Friend WithEvents btnAddFolder As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dlgFiles As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstSelected = New System.Windows.Forms.ListBox
        Me.btnAddFiles = New System.Windows.Forms.Button
        Me.btnAddFolder = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.dlgFiles = New System.Windows.Forms.OpenFileDialog
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.SuspendLayout()
        '
        'lstSelected
        '
        Me.lstSelected.Location = New System.Drawing.Point(8, 8)
        Me.lstSelected.Name = "lstSelected"
        Me.lstSelected.Size = New System.Drawing.Size(320, 199)
        Me.lstSelected.TabIndex = 0
        '
        'btnAddFiles
        '
        Me.btnAddFiles.Location = New System.Drawing.Point(336, 8)
        Me.btnAddFiles.Name = "btnAddFiles"
        Me.btnAddFiles.Size = New System.Drawing.Size(88, 24)
        Me.btnAddFiles.TabIndex = 1
        Me.btnAddFiles.Text = "Add &Files..."
        '
        'btnAddFolder
        '
        Me.btnAddFolder.Location = New System.Drawing.Point(336, 40)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(88, 24)
        Me.btnAddFolder.TabIndex = 2
        Me.btnAddFolder.Text = "Add F&older..."
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(336, 72)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(88, 24)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "&Remove"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(336, 152)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(336, 184)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'dlgFiles
        '
        Me.dlgFiles.Multiselect = True
        Me.dlgFiles.Title = "Select files"
        '
        'dlgFolder
        '
        Me.dlgFolder.Description = "Select a folder; all its files are taken."
        '
        'frmSelectFiles
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(432, 215)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAddFolder)
        Me.Controls.Add(Me.btnAddFiles)
        Me.Controls.Add(Me.lstSelected)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectFiles"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Files and Folders"
        Me.ResumeLayout(False)

    End Sub
End Class
