''' <summary>
''' Asks what to delete from the archive: the selected files, all files, or the files whose
''' extensions the filter names. The choice reaches the caller through an event.
''' </summary>
Public Class DeleteOptionsForm

    Public Event DeleteSelected()
    Public Event DeleteAllFiles()
    ''' <summary>The extensions, with their dot, such as ".txt", are the table's values.</summary>
    Public Event DeleteByFilter(ByVal filters As Hashtable)

    Public Sub New(ByVal hasSelection As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The selected files can only be chosen while there is a selection.
        rbSelected.Enabled = hasSelection
        rbSelected.Checked = hasSelection
        rbAll.Checked = Not hasSelection
    End Sub

    Private Sub rbFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFilter.CheckedChanged
        txtFilter.Enabled = rbFilter.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        If rbSelected.Checked Then
            RaiseEvent DeleteSelected()
        ElseIf rbAll.Checked Then
            RaiseEvent DeleteAllFiles()
        Else
            ' "*.txt *.doc" gives ".txt" and ".doc".
            Dim filters As New Hashtable
            For Each mask As String In txtFilter.Text.Split(New Char() {" "c, ";"c, ","c}, StringSplitOptions.RemoveEmptyEntries)
                Dim extension As String = IO.Path.GetExtension(mask)
                If extension <> "" AndAlso Not filters.ContainsValue(extension) Then filters.Add(filters.Count, extension)
            Next
            RaiseEvent DeleteByFilter(filters)
        End If
        Close()
    End Sub
End Class
