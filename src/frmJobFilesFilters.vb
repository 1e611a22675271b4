''' <summary>
''' Edits two lists of filter strings, one for files to include and one to exclude, through the
''' frmJobAddFilter text-entry dialog. Each add opens that dialog modally and reads its text only on
''' OK. Empty text is skipped, and text already in that list is rejected with a message. Remove
''' drops the selected entry, and on OK an empty include list gets "*.*" before the form closes with
''' its result.
''' </summary>
Public Class frmJobFilesFilters

    Public Sub New()
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnIncludeAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncludeAdd.Click
        Dim f As New frmJobAddFilter
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The text is read before Dispose, since the text box belongs to the dialog.
            Dim _filter As String = f.txtFilter.Text
            ' The filter dialog is done with in either branch.
            f.Dispose()
            If _filter = "" Then Exit Sub
            For i As Integer = 0 To lstInclude.Items.Count - 1
                ' Whole entries are compared, so a match ends the add with only a message.
                If lstInclude.Items.Item(i) = _filter Then
                    MessageBox.Show(Me, _
                        "Filter already added", _
                        "Add Filter", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
            lstInclude.Items.Add(_filter)
        Else
            f.Dispose()
        End If
    End Sub

    Private Sub btnIncludeRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncludeRemove.Click
        ' SelectedIndex is -1 when nothing is selected, so the click then does nothing.
        If lstInclude.SelectedIndex >= 0 Then
            lstInclude.Items.RemoveAt(lstInclude.SelectedIndex)
        End If
    End Sub

    Private Sub btnExcludeAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcludeAdd.Click
        ' Same steps as the include add, applied to the exclude list.
        Dim f As New frmJobAddFilter
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim _filter As String = f.txtFilter.Text
            f.Dispose()
            If _filter = "" Then Exit Sub
            For i As Integer = 0 To lstExclude.Items.Count - 1
                If lstExclude.Items.Item(i) = _filter Then
                    MessageBox.Show(Me, _
                        "Filter already added", _
                        "Add Filter", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
            lstExclude.Items.Add(_filter)
        Else
            f.Dispose()
        End If
    End Sub

    Private Sub btnExcludeRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcludeRemove.Click
        If lstExclude.SelectedIndex >= 0 Then
            lstExclude.Items.RemoveAt(lstExclude.SelectedIndex)
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The exclude list may stay empty, but closing by OK never leaves the include list empty.
        If lstInclude.Items.Count = 0 Then
            lstInclude.Items.Add("*.*")
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Edits already made to either list are not undone on Cancel.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
