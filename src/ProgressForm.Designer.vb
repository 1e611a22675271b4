Partial Class ProgressForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents gbFileProgress As System.Windows.Forms.GroupBox
    Friend WithEvents FileProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EntireProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents txtProgress As System.Windows.Forms.Label
    Friend WithEvents txtArchiveName As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProgressForm))
        Me.Button1 = New System.Windows.Forms.Button
        Me.gbFileProgress = New System.Windows.Forms.GroupBox
        Me.txtArchiveName = New System.Windows.Forms.Label
        Me.FileProgress = New System.Windows.Forms.ProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtProgress = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.Label
        Me.EntireProgress = New System.Windows.Forms.ProgressBar
        Me.gbFileProgress.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(139, 172)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 26)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Cancel"
        '
        'gbFileProgress
        '
        Me.gbFileProgress.Controls.Add(Me.txtArchiveName)
        Me.gbFileProgress.Controls.Add(Me.FileProgress)
        Me.gbFileProgress.Location = New System.Drawing.Point(5, 4)
        Me.gbFileProgress.Name = "gbFileProgress"
        Me.gbFileProgress.Size = New System.Drawing.Size(392, 68)
        Me.gbFileProgress.TabIndex = 3
        Me.gbFileProgress.TabStop = False
        Me.gbFileProgress.Text = "Current File"
        '
        'txtArchiveName
        '
        Me.txtArchiveName.Location = New System.Drawing.Point(16, 16)
        Me.txtArchiveName.Name = "txtArchiveName"
        Me.txtArchiveName.Size = New System.Drawing.Size(368, 12)
        Me.txtArchiveName.TabIndex = 3
        '
        'FileProgress
        '
        Me.FileProgress.Location = New System.Drawing.Point(8, 34)
        Me.FileProgress.Name = "FileProgress"
        Me.FileProgress.Size = New System.Drawing.Size(376, 22)
        Me.FileProgress.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtProgress)
        Me.GroupBox1.Controls.Add(Me.txtFileName)
        Me.GroupBox1.Controls.Add(Me.EntireProgress)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 78)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(392, 84)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Total"
        '
        'txtProgress
        '
        Me.txtProgress.Location = New System.Drawing.Point(10, 66)
        Me.txtProgress.Name = "txtProgress"
        Me.txtProgress.Size = New System.Drawing.Size(94, 12)
        Me.txtProgress.TabIndex = 5
        Me.txtProgress.Text = "0%  completed"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(9, 17)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(367, 15)
        Me.txtFileName.TabIndex = 4
        Me.txtFileName.Text = "Current Archive:"
        '
        'EntireProgress
        '
        Me.EntireProgress.Location = New System.Drawing.Point(8, 38)
        Me.EntireProgress.Name = "EntireProgress"
        Me.EntireProgress.Size = New System.Drawing.Size(376, 22)
        Me.EntireProgress.TabIndex = 3
        '
        'ProgressForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(402, 201)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbFileProgress)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProgressForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Extracting Archive"
        Me.TopMost = True
        Me.gbFileProgress.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
