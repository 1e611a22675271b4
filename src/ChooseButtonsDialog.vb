' a dialog used to choose tool bar buttons visibility
''' <summary>
''' Moves toolbar buttons between the hidden and visible lists, recording each move in Changes. The
''' caller must set ini and Changes before the dialog is shown.
''' </summary>
Public Class ChooseButtonsDialog

    ''' <summary>
    ''' Holds the command built by the latest AddBtn or RemoveBtn call. Each move overwrites it, and
    ''' its only use is being handed to Changes.
    ''' </summary>
    Private cmd As ConfigExe.Command
    Friend Changes As ConfigExe.CommandList
    Public ini As IniFile

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Looks at the text of the first selected item in list and picks the matching button on
    ''' mainForm. It wraps that button in a SelectBtnCmd that carries show. The text does not always
    ''' match the button name: "Info" maps to btnProperties and "Make Exe" to btnExe. The result is
    ''' Nothing when nothing is selected or the text matches no case.
    ''' </summary>
    Private Function GetCmd(ByVal show As Boolean, ByRef list As System.Windows.Forms.ListView) As ConfigExe.Command
        If list.SelectedItems.Count <> 0 Then
            Select Case list.SelectedItems(0).Text
                Case "New"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnNew)
                Case "Open"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnOpen)
                Case "Add"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnAdd)
                Case "Delete"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnDelete)
                Case "Extract"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnExtract)
                Case "History"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnHistory)
                Case "Print"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnPrint)
                Case "Mail"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnMail)
                Case "Comment"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnComment)
                Case "Info"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnProperties)
                Case "Exit"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnExit)
                Case "Close"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnClose)
                Case "Help"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnHelp)
                Case "Make Exe"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnExe)
                Case "Favorites"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnFavorites)
                Case "Config"
                    Return New ConfigExe.SelectBtnCmd(show, mainForm.btnConfig)
            End Select
        End If
        Return Nothing
    End Function
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        RemoveBtn()
    End Sub

    ''' <summary>
    ''' Remove stays enabled only while the visible list has a selection. Its click handler
    ''' therefore reaches RemoveBtn only when SelectedItems(0) exists.
    ''' </summary>
    Private Sub lwVisible_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lwVisible.SelectedIndexChanged
        If (lwVisible.SelectedItems.Count = 0) Then
            btnRemove.Enabled = False
        Else
            btnRemove.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Add mirrors the Remove rule, following the hidden list's selection.
    ''' </summary>
    Private Sub lwInvisible_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lwInvisible.SelectedIndexChanged
        If (lwInvisible.SelectedItems.Count = 0) Then
            btnAdd.Enabled = False
        Else
            btnAdd.Enabled = True
        End If
    End Sub

    Private Sub lwInvisible_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwInvisible.LostFocus

    End Sub

    Private Sub lwVisible_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwVisible.LostFocus

    End Sub

    ''' <summary>
    ''' Entering a list applies the same selection rule again, so the button always matches that
    ''' list's current state.
    ''' </summary>
    Private Sub lwVisible_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwVisible.GotFocus
        If (lwVisible.SelectedItems.Count = 0) Then
            btnRemove.Enabled = False
        Else
            btnRemove.Enabled = True
        End If
    End Sub

    Private Sub lwInvisible_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwInvisible.GotFocus
        If (lwInvisible.SelectedItems.Count = 0) Then
            btnAdd.Enabled = False
        Else
            btnAdd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' GetCmd has to read the hidden list's selection before the item is removed, because the
    ''' selection disappears with the item. The item is cloned into the visible list first, and only
    ''' then is the original removed from the hidden one.
    ''' </summary>
    Private Sub AddBtn()
        cmd = GetCmd(True, lwInvisible)
        Changes.addCmd(cmd)
        lwVisible.Items.Add(lwInvisible.SelectedItems(0).Clone())
        lwInvisible.SelectedItems(0).Remove()
    End Sub
    ''' <summary>
    ''' Mirror of AddBtn with show set to False. The command is built from the visible list's
    ''' selection, and the item is moved into the hidden list.
    ''' </summary>
    Private Sub RemoveBtn()
        cmd = GetCmd(False, lwVisible)
        Changes.addCmd(cmd)
        lwInvisible.Items.Add(lwVisible.SelectedItems(0).Clone())
        lwVisible.SelectedItems(0).Remove()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddBtn()
    End Sub

    ''' <summary>
    ''' Both lists start with their designer contents. The ini value for each item is looked up by
    ''' the item's text together with "ToolBar", and it must convert with CBool. Items whose value
    ''' is False are moved from the visible list to the hidden list.
    ''' </summary>
    Private Sub ChooseButtonsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' The first pass only copies the hidden items, so indexes stay stable while lwVisible is
        ' read.
        For i = 0 To lwVisible.Items.Count - 1
            If Not CBool(ini.GetKeyValue(lwVisible.Items(i).Text, "ToolBar")) Then
                lwInvisible.Items.Add(lwVisible.Items(i).Clone)
            End If
        Next
        ' The second pass runs backwards so RemoveAt does not shift items not yet visited. For
        ' example, with three items where only index 1 is hidden, index 1 is removed and the loop
        ' goes on to index 0 unaffected.
        For i = lwVisible.Items.Count - 1 To 0 Step -1
            If Not CBool(ini.GetKeyValue(lwVisible.Items(i).Text, "ToolBar")) Then
                lwVisible.Items.RemoveAt(i)
            End If
        Next

    End Sub

    ''' <summary>
    ''' A double-click moves the selected hidden item just as the Add button does.
    ''' </summary>
    Private Sub lwInvisible_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwInvisible.DoubleClick
        AddBtn()
    End Sub

    ''' <summary>
    ''' A double-click moves the selected visible item into the hidden list.
    ''' </summary>
    Private Sub lwVisible_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lwVisible.DoubleClick
        RemoveBtn()
    End Sub

End Class
