''' <summary>
''' Shows archive files found in the user's favorite folders and lets the user open one in the main
''' window. On load, the type combo is set to its first entry and a SearchForm is built from
''' getFilter's patterns and the list view, then scans the folders read from Registers. The Search
''' button shows a new SearchForm with the current filter. Double-clicking an item may save its
''' folder as a favorite, depending on the options form's settings. Open joins the selected item's
''' folder and name into a path and passes it to mainForm.
''' </summary>
Public Class frmFavourites

    Private WithEvents _searchForm As SearchForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Dim frmOptions As New WinZipOptionsForm
        frmOptions.ShowFavorites()
        frmOptions.ShowDialog()
    End Sub
    Private Sub frmFavourites_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setting the index before getFilter runs on the next line makes the startup scan use case
        ' 0, the "*.zip" pattern.
        cbTypes.SelectedIndex = 0
        _searchForm = New SearchForm(getFilter, lvFavorites, Me)
        Dim favorites As New Registers
        _searchForm.Directories = favorites.GetFavorites
        _searchForm.ScanDirectory()
        ' This search form is only used to scan and is never shown.
        _searchForm.Dispose()

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim sf As SearchForm
        sf = New SearchForm(getFilter, lvFavorites, Me)
        sf.ShowDialog()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Maps the combo index to wildcard patterns; index 3 returns all three archive patterns, and
    ''' -1 or any index above 3 falls back to "*.*".
    ''' </summary>
    Private Function getFilter() As String()
        Select Case cbTypes.SelectedIndex
            Case 0
                Return New String() {"*.zip"}
            Case 1
                Return New String() {"*.tar"}
            Case 2
                Return New String() {"*.gz"}
            Case 3
                Return New String() {"*.zip", "*.tar", "*.gz"}
            Case Else
                Return New String() {"*.*"}
        End Select
    End Function
    Private Sub lvFavorites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvFavorites.Click
        lblFilePath.Text = lvFavorites.FocusedItem.SubItems(0).Text
    End Sub
    Private Sub lvFavorites_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvFavorites.DoubleClick

        Dim favorites As New Registers
        ' The two checks are independent, so with both options on, the folder is written without a
        ' prompt and written again if the user answers Yes.
        If WinZipOptionsForm.GetAutomatical Then
            MessageBox.Show("Was written in Fasvorites")
            favorites.WriteFavorite(lvFavorites.SelectedItems(0).SubItems(2).Text)
        End If

        If WinZipOptionsForm.GetAsk Then
            ' Only Yes writes the folder; No and Cancel leave the favorites unchanged.
            If MessageBox.Show("Do you want to add the folder ", "EasyZip Wizard", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = DialogResult.Yes Then
                favorites.WriteFavorite(lvFavorites.SelectedItems(0).SubItems(2).Text)
            End If
        End If

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        ' Column 2 holds the folder and the item text holds the file name, so the full path is
        ' folder + "\" + name.
        If IO.File.Exists(lvFavorites.SelectedItems(0).SubItems(2).Text + "\" + lvFavorites.SelectedItems(0).Text) = True Then
            Me.Close()
            mainForm.CloseArchive()
            mainForm.OpenArchive(lvFavorites.SelectedItems(0).SubItems(2).Text + "\" + lvFavorites.SelectedItems(0).Text)
        Else
            MsgBox("Required files does not exist or was removed", MsgBoxStyle.Information, "EasyZip")
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        System.Diagnostics.Process.Start(Application.StartupPath + "\help.chm")
    End Sub

    Private Sub lvFavorites_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvFavorites.SelectedIndexChanged
        ' Open is enabled only while an item is selected, since btnOpen_Click reads
        ' SelectedItems(0).
        If lvFavorites.SelectedItems.Count = 0 Then
            btnOpen.Enabled = False
        Else
            btnOpen.Enabled = True
        End If
    End Sub

    Private Sub _searchForm_Finish() Handles _searchForm.Finish

    End Sub
End Class
