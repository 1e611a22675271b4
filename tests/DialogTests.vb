Imports Archiver
Imports Xceed.FileSystem

''' <summary>The Add, Extract, Delete, Configuration, Make .Exe and password dialogs, as the program builds them.</summary>
Public Class DialogTests
    ''' <summary>
    ''' The tests rely on the files made here: src\a.txt holds "alpha" (5 bytes), src\b.log holds
    ''' "bravo" and src\docs\c.txt holds "charlie".
    ''' </summary>
    Private ReadOnly work As String = MakeFiles()

    ''' <summary>Picks a folder in the tree of File > New's Add dialog and archives every item it lists.</summary>
    Private Sub AddThroughTheDialog(ByVal zip As String, Optional ByVal password As String = Nothing)
        Dim main As frmMain = StartMain()
        Dim listed As New List(Of String)
        ' The flag starts True so the check at the end also passes when no password step runs.
        Dim enabledAfterPassword As Boolean = True
        ' The handlers are set up before menuNew is clicked at the end, since that click is what
        ' opens the dialogs they act on.
        OnFilePick(zip)
        OnOpen(Of SelectFilesToAdd)(Sub(dialog)
                                        Settle()
                                        ' Settling before and after the expansion lets the tree
                                        ' and list finish loading before lv1 is read.
                                        dialog.ExpTree1.ExpandANode(Path.Combine(work, "src"))
                                        Settle()
                                        ' Items are recorded in display order; the expected
                                        ' {"docs", "a.txt", "b.log"} puts the folder ahead of the
                                        ' files.
                                        For Each item As ListViewItem In dialog.lv1.Items
                                            listed.Add(item.Text)
                                            item.Selected = True
                                        Next
                                        If password IsNot Nothing Then
                                            dialog.cbxPassword.Checked = True
                                            ' The handler for the password form must be in place
                                            ' before btnPassword opens it.
                                            OnOpen(Of frmSetPassword)(Sub(f)
                                                                          f.txtPassword.Text = password
                                                                          Click(f.btnOk)
                                                                      End Sub)
                                            Click(dialog.btnPassword)
                                            ' Records whether the Add dialog is usable again once
                                            ' the password form has closed.
                                            enabledAfterPassword = dialog.Enabled
                                        End If
                                        Click(dialog.btnAdd)
                                    End Sub)
        main.menuNew.PerformClick()
        Assert.Equal({"docs", "a.txt", "b.log"}, listed)
        Assert.True(enabledAfterPassword)
        Assert.True(main.Enabled)
        main.Dispose()
    End Sub

    <Fact>
    Public Sub FilesPickedInTheAddTreeAreArchived()
        Run(Sub()
            Dim zip As String = Path.Combine(work, "new.zip")
            AddThroughTheDialog(zip)
            ' Selecting the docs folder adds its content, so c.txt appears under \docs.
            Assert.Equal("\a.txt,\b.log,\docs\c.txt", Entries(zip))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnArchiveMadeWithAPasswordOpensOnlyWithIt()
        Run(Sub()
            Dim zip As String = Path.Combine(work, "secret.zip")
            AddThroughTheDialog(zip, "pw")
            ' The path is given here without a leading backslash, unlike the listings' "\a.txt".
            Assert.True(ArchiveModule.IsEncrypted(ArchiveModule.GetArchivedFile(New DiskFile(zip), "a.txt")))
            Assert.Throws(Of Xceed.Zip.InvalidDecryptionPasswordException)(Sub() Xceed.Zip.QuickZip.Unzip(zip, Path.Combine(work, "bad"), "wrong", True, True, False))
            ' Only a.txt is extracted with the right password, and its text is checked.
            Xceed.Zip.QuickZip.Unzip(zip, Path.Combine(work, "good"), "pw", True, True, False, "a.txt")
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(work, "good", "a.txt")))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheAddDialogTakesAFolderPickedAtOnceAndLeavesOutAnUntickedPasswordAndAnEmptySize()
        Run(Sub()
            Dim zip As String = Path.Combine(work, "plain.zip")
            Dim dialog As New SelectFilesToAdd(zip, True, "")
            dialog.Show()
            Settle()
            ' The second folder comes before the first one's icons are in.
            dialog.ExpTree1.ExpandANode(Path.Combine(work, "src", "docs"))
            dialog.ExpTree1.ExpandANode(Path.Combine(work, "src"))
            Settle()
            For Each item As ListViewItem In dialog.lv1.Items
                item.Selected = True
            Next
            ' The add must still succeed with the password box unticked and the size empty, and
            ' the next assertion shows the entries are then not encrypted.
            UntickAPasswordAndEmptyTheSize(dialog.cbxPassword, dialog.btnPassword, dialog.cbSplit, dialog.txtSize)
            Click(dialog.btnAdd)
            Assert.Equal("\a.txt,\b.log,\docs\c.txt", Entries(zip))
            Assert.False(ArchiveModule.IsEncrypted(ArchiveModule.GetArchivedFile(New DiskFile(zip), "a.txt")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExtractGoesToTheFolderPickedInItsTreeOrMadeInIt()
        Run(Sub()
            Dim zip As String = MakeZip(work, "x.zip")
            Dim destination As String = Path.Combine(work, "out")
            Directory.CreateDirectory(destination)
            Dim main As frmMain = StartMain()
            main.OpenArchive(zip)
            Dim picked As String = Nothing
            OnOpen(Of ExtractForm)(Sub(dialog)
                                       ' Expanding a node in the folder tree is expected to put
                                       ' that folder into cboPath, which is captured and checked
                                       ' after the dialog closes.
                                       dialog.FolderTree.ExpandANode(destination)
                                       Pump()
                                       picked = dialog.cboPath.Text
                                       ' New folder, cancelled, then asked again of the same dialog.
                                       OnOpen(Of RenameDialog)(Sub(f) Click(f.btnCancel))
                                       Click(dialog.btnNew)
                                       OnOpen(Of RenameDialog)(Sub(f)
                                                                   f.txtName.Text = "made"
                                                                   Click(f.btnOk)
                                                               End Sub)
                                       Click(dialog.btnNew)
                                       Click(dialog.bExtract)
                                   End Sub)
            main.menuExtract.PerformClick()
            Assert.Equal(destination, picked)
            ' Unlike UnzipFile, extraction from this dialog keeps the archive's folders, so c.txt
            ' lands under made\docs.
            Assert.Equal("charlie", File.ReadAllText(Path.Combine(destination, "made", "docs", "c.txt")))
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(destination, "made", "a.txt")))
            Assert.True(main.Enabled)
            main.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub ExistingFilesAreReplacedWhenTheBoxIsTickedOrAsAnswered()
        Run(Sub()
            Dim zip As String = MakeZip(work, "o.zip")
            Dim destination As String = Path.Combine(work, "o")
            ' docs is created beforehand so "old" can be written into docs\c.txt before each run.
            Directory.CreateDirectory(Path.Combine(destination, "docs"))
            Dim main As frmMain = StartMain()
            main.OpenArchive(zip)
            ' Each run first resets all three files to "old", so every entry meets an existing
            ' file.
            Dim extract As Action(Of Boolean) = Sub(overwrite)
                                                    For Each name As String In {"a.txt", "b.log", Path.Combine("docs", "c.txt")}
                                                        File.WriteAllText(Path.Combine(destination, name), "old")
                                                    Next
                                                    OnOpen(Of ExtractForm)(Sub(f)
                                                                               f.cboPath.Text = destination
                                                                               f.cbOverwrite.Checked = overwrite
                                                                               Click(f.bExtract)
                                                                           End Sub)
                                                    main.menuExtract.PerformClick()
                                                End Sub
            ' Unticked, each existing file brings the question until it is answered for all.
            Dim asked As New List(Of String)
            ' The answers are No for the first question and Yes for all for the second.
            Dim answers As New Queue(Of frmExtractQuestion.ResultEnum)({frmExtractQuestion.ResultEnum.No, frmExtractQuestion.ResultEnum.YesForAll})
            For i As Integer = 1 To 2
                OnOpen(Of frmExtractQuestion)(Sub(f)
                                                  asked.Add(Path.GetFileName(f.lblFile.Text))
                                                  Dim answer As frmExtractQuestion.ResultEnum = answers.Dequeue()
                                                  Click(If(answer = frmExtractQuestion.ResultEnum.No, f.btnNo, f.btnYesForAll))
                                              End Sub)
            Next
            extract(False)
            ' Yes for all given at b.log covers c.txt, so only two questions are asked: a.txt is
            ' kept as "old", and b.log and c.txt are replaced.
            Assert.Equal({"a.txt", "b.log"}, asked)
            Assert.Equal("old", File.ReadAllText(Path.Combine(destination, "a.txt")))
            Assert.Equal("bravo", File.ReadAllText(Path.Combine(destination, "b.log")))
            Assert.Equal("charlie", File.ReadAllText(Path.Combine(destination, "docs", "c.txt")))
            ' Ticked, they are replaced without it.
            extract(True)
            ' The count is unchanged because ticking the box replaces the files without asking.
            Assert.Equal(2, asked.Count)
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(destination, "a.txt")))
            Assert.Equal("charlie", File.ReadAllText(Path.Combine(destination, "docs", "c.txt")))
            main.Dispose()
            End Sub)
    End Sub

    ''' <summary>Opens the zip in a main window and deletes through DeleteOptionsForm.</summary>
    Private Function DeleteIn(ByVal zip As String, ByVal choose As Action(Of DeleteOptionsForm), ByVal ParamArray selected() As String) As frmMain
        Dim main As frmMain = StartMain()
        main.OpenArchive(zip)
        For Each item As ListViewItem In main.lwFiles.Items
            ' Every item is set, not only the matches, so a selection left from before does not
            ' carry over; with no names given nothing is selected.
            item.Selected = Array.IndexOf(selected, item.Text) >= 0
        Next
        OnOpen(Of DeleteOptionsForm)(Sub(f)
                                         choose(f)
                                         Click(f.btnOK)
                                     End Sub)
        main.menuDelete.PerformClick()
        Pump()
        Return main
    End Function

    <Fact>
    Public Sub DeleteRemovesTheSelectionAllFilesOrTheFilteredTypes()
        Run(Sub()
            Dim zip As String = MakeZip(work, "d.zip")
            ' With a.txt selected, "selected files" is expected to be the default choice.
            Dim main As frmMain = DeleteIn(zip, Sub(f) Assert.True(f.rbSelected.Checked), "a.txt")
            Assert.Equal("\b.log,\docs\c.txt", Entries(zip))
            Assert.DoesNotContain(main.lwFiles.Items.Cast(Of ListViewItem)(), Function(i) i.Text = "a.txt")
            main.Dispose()

            zip = MakeZip(work, "f.zip")
            ' No item is selected here, so that choice is disabled; the filter "*.txt" removes
            ' both a.txt and docs\c.txt, which shows it reaches into subfolders.
            DeleteIn(zip, Sub(f)
                              Assert.False(f.rbSelected.Enabled)
                              f.rbFilter.Checked = True
                              f.txtFilter.Text = "*.txt"
                          End Sub).Dispose()
            Assert.Equal("\b.log", Entries(zip))

            ' The filter's own "*.*" stands for every file.
            DeleteIn(zip, Sub(f)
                              ' With no selection, "all files" is the default choice; the filter
                              ' is chosen with its text left unchanged, and b.log goes too.
                              Assert.True(f.rbAll.Checked)
                              f.rbFilter.Checked = True
                          End Sub).Dispose()
            Assert.Equal("", Entries(zip))
            End Sub)
    End Sub

    <Fact>
    Public Sub ConfigurationReachesTheListColumnsToolbarAndSettingsFileAndKeepsTheHistory()
        Run(Sub()
            ' The settings file is deleted first so the test starts from defaults, where the CRC
            ' column is not shown.
            File.Delete(IniSettings.iniFilePath)
            Dim main As frmMain = StartMain()
            Dim zip As String = MakeZip(work, "conf.zip")
            main.OpenArchive(zip)
            Assert.DoesNotContain(main.clnCrc, main.lwFiles.Columns.Cast(Of ColumnHeader)())
            Dim configure As Action(Of Action(Of frmProperties)) = Sub(choose)
                                                                       OnOpen(Of frmProperties)(Sub(f)
                                                                                                    choose(f)
                                                                                                    Click(f.btnOK)
                                                                                                End Sub)
                                                                       main.menuConfiguration.PerformClick()
                                                                       Pump()
                                                                   End Sub
            ' A button moves as the user moves it: the list is clicked, then the button.
            Dim move As Action(Of ListView, String, Button) = Sub(list, name, button)
                                                                  ' Single throws if the name is missing or listed
                                                                  ' twice; the button is clicked only when enabled,
                                                                  ' because it can be disabled until a list item is
                                                                  ' selected.
                                                                  list.Focus()
                                                                  list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name).Selected = True
                                                                  button.Focus()
                                                                  If button.Enabled Then Click(button)
                                                              End Sub
            configure(Sub(f)
                          f.chkCrc.Checked = True
                          f.chkGrid.Checked = False
                          OnOpen(Of ChooseButtonsDialog)(Sub(b)
                                                             move(b.lwInvisible, "New", b.btnAdd)
                                                             move(b.lwVisible, "Mail", b.btnRemove)
                                                             Click(b.btnClose)
                                                         End Sub)
                          Click(f.btnToolbar)
                      End Sub)
            Assert.Contains(main.clnCrc, main.lwFiles.Columns.Cast(Of ColumnHeader)())
            Assert.False(main.lwFiles.GridLines)
            Assert.True(main.btnNew.Visible)
            Assert.False(main.btnMail.Visible)
            ' The history menu holds just the one archive opened so far.
            Assert.Equal({zip}, main.menuHistory.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text))
            ' A removed column takes its cells with it.
            configure(Sub(f) f.chkModified.Checked = False)
            Dim a As ListViewItem = main.lwFiles.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "a.txt")
            ' a.txt holds "alpha", so its size cell reads "5"; looking it up by the Size column's
            ' current index shows the cells moved along when Modified was removed.
            Assert.Equal("5", a.SubItems(main.lwFiles.Columns.IndexOf(main.clnSize)).Text)
            Dim ini As New IniFile(IniSettings.iniFilePath, False)
            ' Settings are stored as "True" and "False" text, CRC under Columns and Grid under
            ' General.
            Assert.Equal("True", ini.GetKeyValue("CRC", "Columns"))
            Assert.Equal("False", ini.GetKeyValue("Grid", "General"))
            ' The window is closed through Exit and a new one started, to show the toolbar choices
            ' are read back from the settings file.
            main.menuExit.PerformClick()
            main = StartMain()
            main.OpenArchive(zip)
            Assert.True(main.btnNew.Visible)
            Assert.False(main.btnMail.Visible)
            main.Dispose()
            ' The other tests start from the default settings.
            File.Delete(IniSettings.iniFilePath)
            End Sub)
    End Sub

    <Fact>
    Public Sub MakeExeWritesAProgramThatUnzipsTheArchive()
        Run(Sub()
            Dim zip As String = MakeZip(work, "s.zip")
            Dim sfx As New SFXOptions(CType(ArchiveModule.OpenArchiveFile(zip), Xceed.Zip.ZipArchive))
            ' The suggested program path is the archive's folder and base name with .exe.
            Assert.Equal(Path.Combine(work, "s.exe"), sfx.txtExeFile.Text)
            sfx.txtFolder.Text = "unzipped"
            Click(sfx.btnOK)
            Dim run As Process = Process.Start(New ProcessStartInfo("mono", Path.Combine(work, "s.exe")) With {.UseShellExecute = False, .WorkingDirectory = work})
            run.WaitForExit()
            Assert.Equal(0, run.ExitCode)
            Assert.Equal("charlie", File.ReadAllText(Path.Combine(work, "unzipped", "docs", "c.txt")))
            End Sub)
    End Sub
End Class
