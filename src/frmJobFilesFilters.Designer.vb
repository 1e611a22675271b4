Partial Class frmJobFilesFilters
    Inherits System.Windows.Forms.Form

#Region " Win Form Designer Code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Win Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Win Form Designer
    'It can be modified using the Win Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tabInclude As System.Windows.Forms.TabPage
    Friend WithEvents tabExclude As System.Windows.Forms.TabPage
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents btnIncludeAdd As System.Windows.Forms.Button
    Friend WithEvents btnExcludeRemove As System.Windows.Forms.Button
    Friend WithEvents btnExcludeAdd As System.Windows.Forms.Button
    Friend WithEvents btnIncludeRemove As System.Windows.Forms.Button
    Public WithEvents lstExclude As System.Windows.Forms.ListBox
    Public WithEvents lstInclude As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobFilesFilters))
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabInclude = New System.Windows.Forms.TabPage
        Me.btnIncludeRemove = New System.Windows.Forms.Button
        Me.btnIncludeAdd = New System.Windows.Forms.Button
        Me.lstInclude = New System.Windows.Forms.ListBox
        Me.tabExclude = New System.Windows.Forms.TabPage
        Me.btnExcludeRemove = New System.Windows.Forms.Button
        Me.btnExcludeAdd = New System.Windows.Forms.Button
        Me.lstExclude = New System.Windows.Forms.ListBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.tabMain.SuspendLayout()
        Me.tabInclude.SuspendLayout()
        Me.tabExclude.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabInclude)
        Me.tabMain.Controls.Add(Me.tabExclude)
        Me.tabMain.Location = New System.Drawing.Point(9, 8)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(272, 240)
        Me.tabMain.TabIndex = 0
        '
        'tabInclude
        '
        Me.tabInclude.Controls.Add(Me.btnIncludeRemove)
        Me.tabInclude.Controls.Add(Me.btnIncludeAdd)
        Me.tabInclude.Controls.Add(Me.lstInclude)
        Me.tabInclude.Location = New System.Drawing.Point(4, 22)
        Me.tabInclude.Name = "tabInclude"
        Me.tabInclude.Size = New System.Drawing.Size(264, 214)
        Me.tabInclude.TabIndex = 0
        Me.tabInclude.Text = "Include"
        '
        'btnIncludeRemove
        '
        Me.btnIncludeRemove.Location = New System.Drawing.Point(200, 40)
        Me.btnIncludeRemove.Name = "btnIncludeRemove"
        Me.btnIncludeRemove.Size = New System.Drawing.Size(56, 24)
        Me.btnIncludeRemove.TabIndex = 2
        Me.btnIncludeRemove.Text = "Remove"
        '
        'btnIncludeAdd
        '
        Me.btnIncludeAdd.Location = New System.Drawing.Point(200, 8)
        Me.btnIncludeAdd.Name = "btnIncludeAdd"
        Me.btnIncludeAdd.Size = New System.Drawing.Size(56, 24)
        Me.btnIncludeAdd.TabIndex = 1
        Me.btnIncludeAdd.Text = "Add"
        '
        'lstInclude
        '
        Me.lstInclude.Location = New System.Drawing.Point(8, 8)
        Me.lstInclude.Name = "lstInclude"
        Me.lstInclude.Size = New System.Drawing.Size(184, 199)
        Me.lstInclude.TabIndex = 0
        '
        'tabExclude
        '
        Me.tabExclude.Controls.Add(Me.btnExcludeRemove)
        Me.tabExclude.Controls.Add(Me.btnExcludeAdd)
        Me.tabExclude.Controls.Add(Me.lstExclude)
        Me.tabExclude.Location = New System.Drawing.Point(4, 22)
        Me.tabExclude.Name = "tabExclude"
        Me.tabExclude.Size = New System.Drawing.Size(264, 214)
        Me.tabExclude.TabIndex = 1
        Me.tabExclude.Text = "Exclude"
        '
        'btnExcludeRemove
        '
        Me.btnExcludeRemove.Location = New System.Drawing.Point(200, 40)
        Me.btnExcludeRemove.Name = "btnExcludeRemove"
        Me.btnExcludeRemove.Size = New System.Drawing.Size(56, 24)
        Me.btnExcludeRemove.TabIndex = 5
        Me.btnExcludeRemove.Text = "Remove"
        '
        'btnExcludeAdd
        '
        Me.btnExcludeAdd.Location = New System.Drawing.Point(200, 8)
        Me.btnExcludeAdd.Name = "btnExcludeAdd"
        Me.btnExcludeAdd.Size = New System.Drawing.Size(56, 24)
        Me.btnExcludeAdd.TabIndex = 4
        Me.btnExcludeAdd.Text = "Add"
        '
        'lstExclude
        '
        Me.lstExclude.Location = New System.Drawing.Point(8, 8)
        Me.lstExclude.Name = "lstExclude"
        Me.lstExclude.Size = New System.Drawing.Size(184, 199)
        Me.lstExclude.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(216, 256)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(144, 256)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'frmJobFilesFilters
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(290, 287)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmJobFilesFilters"
        Me.Text = "EasyZip Job - Files Filters"
        Me.tabMain.ResumeLayout(False)
        Me.tabInclude.ResumeLayout(False)
        Me.tabExclude.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
