''' <summary>
''' Picks files and folders on disk for a job. SelectedFiles holds them after ShowDialog returns
''' OK, each folder as "folder\*.*".
''' </summary>
Public Class frmSelectFiles

    Public SelectedFiles As New ArrayList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFiles.Click
        If dlgFiles.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For Each file As String In dlgFiles.FileNames
                lstSelected.Items.Add(file)
            Next
        End If
    End Sub

    Private Sub btnAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFolder.Click
        If dlgFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            lstSelected.Items.Add(dlgFolder.SelectedPath & "\*.*")
        End If
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lstSelected.SelectedIndex >= 0 Then lstSelected.Items.RemoveAt(lstSelected.SelectedIndex)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SelectedFiles.Clear()
        SelectedFiles.AddRange(lstSelected.Items)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
