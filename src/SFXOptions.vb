''' <summary>
''' Makes a self-extracting .exe of a zip archive: asks where to write it and the folder it unzips
''' to, then writes it on OK.
''' </summary>
Public Class SFXOptions

    Private zipPath As String

    Public Sub New(ByVal archive As Xceed.Zip.ZipArchive)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        zipPath = ArchiveModule.GetPath(archive.HostedFullName)
        txtExeFile.Text = IO.Path.ChangeExtension(zipPath, ".exe")
        txtFolder.Text = IO.Path.GetFileNameWithoutExtension(zipPath)
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        dlgSaveExe.FileName = txtExeFile.Text
        If dlgSaveExe.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtExeFile.Text = dlgSaveExe.FileName
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            SelfExtractor.Make(txtExeFile.Text, zipPath, txtFolder.Text)
        Catch ex As Exception
            MessageBox.Show(Me, "The self-extracting file could not be written: " & ex.Message, "Make .Exe File", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
