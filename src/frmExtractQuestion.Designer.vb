Partial Class frmExtractQuestion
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
    Friend WithEvents lblQuestion As System.Windows.Forms.Label
    Public WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnYesForAll As System.Windows.Forms.Button
    Friend WithEvents btnNoForAll As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblQuestion = New System.Windows.Forms.Label
        Me.lblFile = New System.Windows.Forms.Label
        Me.btnYes = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.btnYesForAll = New System.Windows.Forms.Button
        Me.btnNoForAll = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblQuestion
        '
        Me.lblQuestion.Location = New System.Drawing.Point(8, 8)
        Me.lblQuestion.Name = "lblQuestion"
        Me.lblQuestion.Size = New System.Drawing.Size(392, 16)
        Me.lblQuestion.TabIndex = 0
        Me.lblQuestion.Text = "This file already exists. Replace it?"
        '
        'lblFile
        '
        Me.lblFile.Location = New System.Drawing.Point(8, 32)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(392, 32)
        Me.lblFile.TabIndex = 1
        '
        'btnYes
        '
        Me.btnYes.Location = New System.Drawing.Point(8, 72)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(72, 24)
        Me.btnYes.TabIndex = 2
        Me.btnYes.Tag = ResultEnum.Yes
        Me.btnYes.Text = "&Yes"
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(88, 72)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(72, 24)
        Me.btnNo.TabIndex = 3
        Me.btnNo.Tag = ResultEnum.No
        Me.btnNo.Text = "&No"
        '
        'btnYesForAll
        '
        Me.btnYesForAll.Location = New System.Drawing.Point(168, 72)
        Me.btnYesForAll.Name = "btnYesForAll"
        Me.btnYesForAll.Size = New System.Drawing.Size(72, 24)
        Me.btnYesForAll.TabIndex = 4
        Me.btnYesForAll.Tag = ResultEnum.YesForAll
        Me.btnYesForAll.Text = "Yes to &All"
        '
        'btnNoForAll
        '
        Me.btnNoForAll.Location = New System.Drawing.Point(248, 72)
        Me.btnNoForAll.Name = "btnNoForAll"
        Me.btnNoForAll.Size = New System.Drawing.Size(72, 24)
        Me.btnNoForAll.TabIndex = 5
        Me.btnNoForAll.Tag = ResultEnum.NoForAll
        Me.btnNoForAll.Text = "N&o to All"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(328, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Tag = ResultEnum.Cancel
        Me.btnCancel.Text = "&Cancel"
        '
        'frmExtractQuestion
        '
        Me.AcceptButton = Me.btnYes
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(408, 103)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNoForAll)
        Me.Controls.Add(Me.btnYesForAll)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.lblQuestion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExtractQuestion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Confirm File Replace"
        Me.ResumeLayout(False)

    End Sub
End Class
