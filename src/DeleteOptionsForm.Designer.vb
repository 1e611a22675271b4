Partial Class DeleteOptionsForm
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
    Friend WithEvents rbSelected As System.Windows.Forms.RadioButton
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbFilter As System.Windows.Forms.RadioButton
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rbSelected = New System.Windows.Forms.RadioButton
        Me.rbAll = New System.Windows.Forms.RadioButton
        Me.rbFilter = New System.Windows.Forms.RadioButton
        Me.txtFilter = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rbSelected
        '
        Me.rbSelected.Location = New System.Drawing.Point(8, 8)
        Me.rbSelected.Name = "rbSelected"
        Me.rbSelected.Size = New System.Drawing.Size(200, 20)
        Me.rbSelected.TabIndex = 0
        Me.rbSelected.Text = "&Selected files"
        '
        'rbAll
        '
        Me.rbAll.Location = New System.Drawing.Point(8, 32)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(200, 20)
        Me.rbAll.TabIndex = 1
        Me.rbAll.Text = "&All files in this folder"
        '
        'rbFilter
        '
        Me.rbFilter.Location = New System.Drawing.Point(8, 56)
        Me.rbFilter.Name = "rbFilter"
        Me.rbFilter.Size = New System.Drawing.Size(200, 20)
        Me.rbFilter.TabIndex = 2
        Me.rbFilter.Text = "Files of these &types (e.g. *.txt *.doc):"
        '
        'txtFilter
        '
        Me.txtFilter.Enabled = False
        Me.txtFilter.Location = New System.Drawing.Point(24, 80)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(184, 20)
        Me.txtFilter.TabIndex = 3
        Me.txtFilter.Text = "*.*"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(56, 112)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "&Delete"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(136, 112)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "&Cancel"
        '
        'DeleteOptionsForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(216, 143)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.rbFilter)
        Me.Controls.Add(Me.rbAll)
        Me.Controls.Add(Me.rbSelected)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DeleteOptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Delete from Archive"
        Me.ResumeLayout(False)

    End Sub
End Class
