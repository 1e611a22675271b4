''' <summary>
''' Form showing an archive's name, folder, size on disk and creation time, plus, for zip archives
''' only, whether any contained file is encrypted.
''' </summary>
Public Class frmInfo

	Public Sub New(ByRef file As Xceed.FileSystem.AbstractFolder)
		MyBase.New()

		Dim strPath As String = GetPath(file.HostedFullName)
		Dim f As New System.IO.FileInfo(strPath)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		txtFileName.Text = System.IO.Path.GetFileName(strPath)
		txtPath.Text = System.IO.Path.GetDirectoryName(strPath)
		' Size of the archive file on disk.
		txtCompressed.Text = f.Length.ToString + " bytes"
		If GetArchiveType(file) = ArchiveTypeEnum.Zip Then
			' Array.Exists stops at the first file that IsEncrypted accepts.
			txtEncrypted.Text = If(Array.Exists(file.GetFiles(True), AddressOf IsEncrypted), "Yes", "No")
		Else
			txtEncrypted.Text = "N/A"
		End If
		txtDate.Text = f.CreationTime.ToShortDateString + " " + f.CreationTime.ToShortTimeString
	End Sub

    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
