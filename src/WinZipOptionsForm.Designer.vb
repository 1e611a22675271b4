Partial Class WinZipOptionsForm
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
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lvFavorites As System.Windows.Forms.ListView
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents rbAsk As System.Windows.Forms.RadioButton
    Friend WithEvents rbNothing As System.Windows.Forms.RadioButton
    Friend WithEvents rbAutomatically As System.Windows.Forms.RadioButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WinZipOptionsForm))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lvFavorites = New System.Windows.Forms.ListView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.rbAsk = New System.Windows.Forms.RadioButton
        Me.rbNothing = New System.Windows.Forms.RadioButton
        Me.rbAutomatically = New System.Windows.Forms.RadioButton
        Me.lblComment = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(400, 240)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnRemove)
        Me.TabPage1.Controls.Add(Me.btnAdd)
        Me.TabPage1.Controls.Add(Me.lvFavorites)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(392, 214)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "FavoriteZipFolders"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(224, 176)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(120, 23)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Remove folder"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(40, 176)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(128, 23)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add folder to a list..."
        '
        'lvFavorites
        '
        Me.lvFavorites.AutoArrange = False
        Me.lvFavorites.Location = New System.Drawing.Point(0, 40)
        Me.lvFavorites.MultiSelect = False
        Me.lvFavorites.Name = "lvFavorites"
        Me.lvFavorites.Size = New System.Drawing.Size(400, 112)
        Me.lvFavorites.TabIndex = 0
        Me.lvFavorites.UseCompatibleStateImageBehavior = False
        Me.lvFavorites.View = System.Windows.Forms.View.List
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.rbAsk)
        Me.TabPage2.Controls.Add(Me.rbNothing)
        Me.TabPage2.Controls.Add(Me.rbAutomatically)
        Me.TabPage2.Controls.Add(Me.lblComment)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(392, 214)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "OtherZipFolders"
        '
        'rbAsk
        '
        Me.rbAsk.Location = New System.Drawing.Point(24, 104)
        Me.rbAsk.Name = "rbAsk"
        Me.rbAsk.Size = New System.Drawing.Size(312, 24)
        Me.rbAsk.TabIndex = 4
        Me.rbAsk.Text = "Ask before adding the folder to the Favorite Zip Folders"
        '
        'rbNothing
        '
        Me.rbNothing.Location = New System.Drawing.Point(24, 128)
        Me.rbNothing.Name = "rbNothing"
        Me.rbNothing.Size = New System.Drawing.Size(256, 24)
        Me.rbNothing.TabIndex = 3
        Me.rbNothing.Text = "Do not add folder to the Favorite Zip Folders"
        '
        'rbAutomatically
        '
        Me.rbAutomatically.Location = New System.Drawing.Point(24, 80)
        Me.rbAutomatically.Name = "rbAutomatically"
        Me.rbAutomatically.Size = New System.Drawing.Size(312, 24)
        Me.rbAutomatically.TabIndex = 1
        Me.rbAutomatically.Text = "Add the folder to the Favorite Zip Foldewrs automatically"
        '
        'lblComment
        '
        Me.lblComment.Location = New System.Drawing.Point(8, 16)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(376, 40)
        Me.lblComment.TabIndex = 0
        Me.lblComment.Text = "If you open a Zip file from Search rezults that is not in one of your Favorite Zip" & _
            " Folders, EasyZip can add the Folder to ypur Favorite Zip Folders"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(224, 256)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(320, 256)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "Help"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(128, 256)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'WinZipOptionsForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(402, 288)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WinZipOptionsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EasyZip Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
