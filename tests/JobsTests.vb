Imports Archiver

''' <summary>The main window's jobs, run from its menus as a user runs them.</summary>
Public Class JobsTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own files from MakeFiles
    ''' and its own main window.
    ''' </summary>
    Private ReadOnly work As String = MakeFiles()
    ''' <summary>
    ''' The window is built by StartMain through RunFor, and every use of it in these tests goes
    ''' through Run, as Dispose below does.
    ''' </summary>
    Private ReadOnly main As frmMain = RunFor(AddressOf StartMain)

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(AddressOf main.Dispose)
    End Sub

    ''' <summary>
    ''' Row texts are joined in display order by commas with no spaces, and every expected list such
    ''' as "docs,a.txt" is written in that form.
    ''' </summary>
    Private Function Listed() As String
        Return String.Join(",", main.lwFiles.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
    End Function

    ''' <summary>
    ''' With focused given, that row becomes the focused and selected one before the key reaches the
    ''' private KeyDown handler; without it, the key acts on the row already focused. First throws
    ''' when no row has that text.
    ''' </summary>
    Private Sub Press(ByVal key As Keys, Optional ByVal focused As String = Nothing)
        If focused IsNot Nothing Then main.lwFiles.FocusedItem = main.lwFiles.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = focused)
        If focused IsNot Nothing Then main.lwFiles.FocusedItem.Selected = True
        CallPrivate(main, "lwFiles_KeyDown", main.lwFiles, New KeyEventArgs(key))
    End Sub

    <Fact>
    Public Sub NewTarAndGzArchivesAreMadeAndShown()
        ' The same steps run for a tar name and a gz name, and both must end with the main window
        ' listing the two added files.
        Run(Sub()
                For Each name As String In {"new.tar", "new.gz"}
                    ' File > New hands the name picked in its save dialog to this dialog, as here.
                    Dim dialog As New SelectFilesToAdd(Path.Combine(work, name), True, "")
                    ' The main window's private frmNewArchive property is pointed at this dialog,
                    ' as File > New leaves it, before the dialog adds its files.
                    main.GetType().GetProperty("frmNewArchive", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, dialog)
                    dialog.Show()
                    ' Settle runs after Show and again after expanding, so the tree and its file
                    ' list have filled before rows are picked.
                    Settle()
                    dialog.ExpTree1.ExpandANode(Path.Combine(work, "src"))
                    Settle()
                    ' Every row except the docs folder is selected, so only a.txt and b.log are
                    ' added and the listing has no folder row.
                    For Each item As ListViewItem In dialog.lv1.Items
                        item.Selected = item.Text <> "docs"
                    Next
                    Click(dialog.btnAdd)
                    Assert.Equal("a.txt,b.log", Listed())
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub AnOpenArchiveListsFoldersFirstAndIsWalkedWithEnterAndBackspace()
        Run(Sub()
            ' A subfolder with a file of its own is added under docs, so the docs view below shows
            ' a folder row, img, beside c.txt.
            Directory.CreateDirectory(Path.Combine(work, "src", "docs", "img"))
            File.WriteAllText(Path.Combine(work, "src", "docs", "img", "logo.txt"), "logo")
            For Each name As String In {"w.zip", "w.tar"}
                Dim attributes As New ArchiverAttributes
                ' The files given are a.txt alone and all of docs through its *.* mask, and the
                ' same archive is built once as a zip and once as a tar.
                attributes.SetAttributes(6, 8, 0, Path.Combine(work, name), New ArrayList From {Path.Combine(work, "src", "a.txt"), Path.Combine(work, "src", "docs") & "\*.*"}, True, 0, False)
                Call New ArchiverWithProgressForm("Archiving ", attributes).ArchivateOrUpdate()
                OnFilePick(Path.Combine(work, name))
                main.menuOpen.PerformClick()
                ' Folders come first: docs is listed before a.txt, though both sit at the root.
                Assert.Equal("docs,a.txt", Listed())
                ' The count leaves out the "..." row: 2 at the root for docs and a.txt, and 2 in
                ' docs for img and c.txt, though three rows show there.
                Assert.Equal("Total 2 files", main.statSec.Text)
                Press(Keys.Enter, "docs")
                Assert.Equal("...,img,c.txt", Listed())
                Assert.Equal("Total 2 files", main.statSec.Text)
                ' A folder's place is its files' place.
                Dim place As Func(Of Integer, String) = Function(row) main.lwFiles.Items(row).SubItems(main.lwFiles.Columns.IndexOf(main.clnPath)).Text
                ' The Path column is found through the index of clnPath rather than a fixed
                ' number; row 1 is the img folder and row 2 is c.txt.
                Assert.Equal(place(2), place(1))
                ' Backspace is sent without the test focusing any row, and it still goes back to
                ' the root listing.
                Press(Keys.Back)
                Assert.Equal("docs,a.txt", Listed())
            Next
            ' An empty zip has no row to go up from.
            Dim empty As String = Path.Combine(work, "empty.zip")
            ' The empty zip is 22 bytes: the four bytes shown, then the 18 zero bytes of New
            ' Byte(17).
            File.WriteAllBytes(empty, New Byte() {&H50, &H4B, 5, 6}.Concat(New Byte(17) {}).ToArray())
            main.OpenArchive(empty)
            ' Backspace on an archive with no rows must leave the list empty and throw nothing.
            Press(Keys.Back)
            Assert.Equal("", Listed())
            End Sub)
    End Sub

    <Fact>
    Public Sub AFileOpenedFromTheArchiveIsExtractedToTheTempFolderFirst()
        Run(Sub()
            main.OpenArchive(MakeZip(work, "e.zip"))
            ' The temp copy is deleted first, so finding "bravo" there afterwards proves that this
            ' Enter extracted it.
            File.Delete(Path.Combine(IniSettings.tempFolder, "b.log"))
            Dim said As String = Nothing
            ' said keeps the last message shown, which is the launch failure reported after
            ' extraction.
            OnMessage(Sub(m) said = m)
            Press(Keys.Enter, "b.log")
            Assert.Equal("bravo", File.ReadAllText(Path.Combine(IniSettings.tempFolder, "b.log")))
            ' Mono hands no document to a desktop program, so the program reports it.
            Assert.Equal("Unable to execute the file", said)
            ' An encrypted entry is decrypted there too, and that copy goes at the next check.
            ArchiverAttributes.PasswordProperty = "pw"
            ' locked.zip is made after the password is set, so its entries are encrypted and
            ' opening one asks for the password.
            main.OpenArchive(MakeZip(work, "locked.zip"))
            Dim decrypted As String = Path.Combine(IniSettings.tempFolder, "a.txt")
            ' The password dialog is answered with "pw" and OK, and the bare OnMessage() then
            ' takes the launch-failure message for this second file.
            OnOpen(Of passwordDialog)(Sub(f)
                                          f.txtPwd.Text = "pw"
                                          Click(f.btnOk)
                                      End Sub)
            OnMessage()
            Press(Keys.Enter, "a.txt")
            Assert.Equal("alpha", File.ReadAllText(decrypted))
            ' The private Tick handler is called directly instead of waiting for the timer, and
            ' one call must be enough to remove the decrypted copy.
            CallPrivate(main, "launchedFilesTimer_Tick", main.launchedFilesTimer, EventArgs.Empty)
            Assert.False(File.Exists(decrypted))
            End Sub)
    End Sub

    <Fact>
    Public Sub FilesAddedOrDroppedGoIntoTheFolderShown()
        Run(Sub()
            main.OpenArchive(MakeZip(work, "add.zip"))
            ' Enter on docs makes it the folder shown, which is the folder the dialog below is
            ' opened on.
            Press(Keys.Enter, "docs")
            Directory.CreateDirectory(Path.Combine(work, "more"))
            File.WriteAllText(Path.Combine(work, "more", "d.txt"), "delta")
            File.WriteAllText(Path.Combine(work, "more", "e.txt"), "echo")
            ' Actions > Add opens this dialog on the folder shown, "\docs", as here.
            Dim dialog As New SelectFilesToAdd(Path.Combine(work, "add.zip"), False, "\docs")
            dialog.Show()
            Settle()
            dialog.ExpTree1.ExpandANode(Path.Combine(work, "more"))
            Settle()
            ' Row 0 of the more folder is d.txt, as the listing below shows, so e.txt is left for
            ' the drop.
            dialog.lv1.Items(0).Selected = True
            Click(dialog.btnAdd)
            ' The main list is refreshed by calling the private UpdateFileList after the dialog
            ' has added d.txt.
            CallPrivate(main, "UpdateFileList")
            Assert.Equal("...,c.txt,d.txt", Listed())

            ' The drop asks a question first, and Yes is queued for it before the drop happens.
            OnMessage(result:=DialogResult.Yes)
            Dim drop As New DataObject(DataFormats.FileDrop, New String() {Path.Combine(work, "more", "e.txt")})
            ' The private DragDrop handler gets a FileDrop holding e.txt, and since docs is still
            ' the folder shown, it goes in as \docs\e.txt.
            CallPrivate(main, "frmMain_DragDrop", main, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
            ' Entries lists full paths, so the first files stay at the root while both additions
            ' sit under \docs.
            Assert.Equal("\a.txt,\b.log,\docs\c.txt,\docs\d.txt,\docs\e.txt", Entries(Path.Combine(work, "add.zip")))
            End Sub)
    End Sub

    <Fact>
    Public Sub ExtractByFilterTakesOnlyThoseTypesOfTheOpenArchiveAfterAJob()
        Run(Sub()
            ' Between opening filter.zip and extracting, a job archives only b.log into work, and
            ' the extraction must still act on filter.zip.
            Dim zip As String = MakeZip(work, "filter.zip")
            main.OpenArchive(zip)
            Dim job As New frmMain.JobDataStruct(Path.Combine(work, "logs.ezj"))
            job.Files = {Path.Combine(work, "src", "b.log")}
            job.ArchiveFolder = work
            main.RunJob(job)
            ' The extract form is given a new txt folder and the *.txt filter, a Yes is queued for
            ' the message the extraction shows, and then it runs.
            OnOpen(Of ExtractForm)(Sub(f)
                                       f.cboPath.Text = Path.Combine(work, "txt")
                                       f.rbByFilter.Checked = True
                                       f.txtFilter.Text = "*.txt"
                                       OnMessage(result:=DialogResult.Yes)
                                       Click(f.bExtract)
                                   End Sub)
            ' The Extract toolbar button is pressed through the private ButtonClick handler.
            CallPrivate(main, "toolbar_ButtonClick", main.toolbar, New ToolBarButtonClickEventArgs(main.btnExtract))
            ' Only names are compared, across all subfolders: a.txt and docs\c.txt pass *.txt and
            ' b.log does not, while the job's archive, holding b.log alone, would have given
            ' nothing.
            Assert.Equal({"a.txt", "c.txt"}, Directory.GetFiles(Path.Combine(work, "txt"), "*", SearchOption.AllDirectories).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(p) p))
            End Sub)
    End Sub

    <Fact>
    Public Sub SelectAllInvertAndDeselectLeaveTheUpRowOut()
        Run(Sub()
            main.OpenArchive(MakeZip(work, "sel.zip"))
            ' In docs the rows are "..." and c.txt, so every count below concerns c.txt alone.
            Press(Keys.Enter, "docs")
            ' Select All picks 1 row, c.txt; Invert then leaves 0 because "..." is never picked;
            ' Invert again picks c.txt, and Deselect clears it.
            main.menuSelectAll.PerformClick()
            Assert.Equal(1, main.lwFiles.SelectedItems.Count)
            main.MenuInvert.PerformClick()
            Assert.Equal(0, main.lwFiles.SelectedItems.Count)
            main.MenuInvert.PerformClick()
            main.menuDeselect.PerformClick()
            Assert.Equal(0, main.lwFiles.SelectedItems.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub CommentAndPropertiesOfAZip()
        Run(Sub()
            Dim zip As String = MakeZip(work, "c.zip")
            main.OpenArchive(zip)
            ' When CommentDialog opens, the handler types and saves the comment, and Pump lets the
            ' menu's dialog run before the archive is read back.
            OnOpen(Of CommentDialog)(Sub(f)
                                         f.txtComment.Text = "made by a test"
                                         Click(f.btnSave)
                                     End Sub)
            main.menuComment.PerformClick()
            Pump()
            ' The stored comment comes back with a line feed after the typed text.
            Assert.Equal("made by a test" & vbLf, CType(ArchiveModule.OpenArchiveFile(zip), Xceed.Zip.ZipArchive).Comment)
            Dim info As frmInfo = Nothing
            ' showInfo keeps the properties form it sees and closes it, so its fields can still be
            ' read once the menu returns; both archives use it.
            Dim showInfo As Action = Sub()
                                         OnOpen(Of frmInfo)(Sub(f)
                                                                info = f
                                                                f.Close()
                                                            End Sub)
                                         main.menuProperties.PerformClick()
                                         Pump()
                                     End Sub
            showInfo()
            Assert.Equal("c.zip", info.txtFileName.Text)
            ' The compressed field is the archive file's length followed by " bytes".
            Assert.Equal(New FileInfo(zip).Length & " bytes", info.txtCompressed.Text)
            Assert.Equal("No", info.txtEncrypted.Text)
            ArchiverAttributes.PasswordProperty = "pw"
            ' secret.zip is made after the password is set, so its entries are encrypted and the
            ' form shows Yes.
            main.OpenArchive(MakeZip(work, "secret.zip"))
            showInfo()
            Assert.Equal("Yes", info.txtEncrypted.Text)
            End Sub)
    End Sub

    ''' <summary>Needs the PDF printer that the README sets up as the default printer.</summary>
    <Fact>
    Public Sub PrintSendsTheArchivesListingToThePrinter()
        ' The PDF printer's files are looked for in the PDF folder under the user's profile.
        Dim pdfs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Only PDFs written from one second before this point count, so an older PDF already in
        ' the folder is never read.
        Dim before As Date = Date.UtcNow.AddSeconds(-1)
        ' Two pages: 70 entries, f01.txt to f70.txt, of 1001 to 1070 bytes.
        Dim many As String = Directory.CreateDirectory(Path.Combine(work, "many")).FullName
        ' Sizes 1001 to 1070 all differ, so each number asserted below belongs to one file, and 70
        ' rows run onto a second page.
        For i As Integer = 1 To 70
            File.WriteAllText(Path.Combine(many, "f" & i.ToString("00") & ".txt"), New String("x"c, 1000 + i))
        Next
        ' Only the archiving and printing run inside Run; the wait for the PDF comes after and
        ' stays outside it.
        Run(Sub()
            Dim attributes As New ArchiverAttributes
            attributes.SetAttributes(6, 8, 0, Path.Combine(work, "printed.zip"), New ArrayList From {many & "\*.*"}, True, 0, False)
            Call New ArchiverWithProgressForm("Archiving ", attributes).ArchivateOrUpdate()
            main.OpenArchive(Path.Combine(work, "printed.zip"))
            main.menuPrint.PerformClick()
            End Sub)
        ' The printer writes its PDF file a while after the job is handed to it.
        Dim printed As String = ""
        ' Up to 300 tries 100 ms apart, about 30 seconds: each takes the newest fresh PDF and
        ' converts it with pdftotext, whose "-" argument sends the text to standard output.
        For i As Integer = 1 To 300
            Dim pdf As FileInfo = If(Directory.Exists(pdfs), New DirectoryInfo(pdfs).GetFiles("*.pdf"), {}).Where(Function(f) f.LastWriteTimeUtc >= before).OrderBy(Function(f) f.LastWriteTimeUtc).LastOrDefault()
            If pdf IsNot Nothing Then
                Dim text As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                ' Standard output is read to its end before WaitForExit, so a full output pipe
                ' cannot stall pdftotext while the test waits on it.
                printed = text.StandardOutput.ReadToEnd()
                text.WaitForExit()
            End If
            ' The loop stops once the archive's name appears in the text, and a PDF still being
            ' written is simply read again on the next try.
            If printed.Contains("printed.zip") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Contains("printed.zip", printed)
        Assert.Contains("Ratio", printed)
        ' Page\s+2 accepts any spacing pdftotext puts between the word and the number, and shows
        ' that the listing reached a second page.
        Assert.Matches("Page\s+2", printed)
        For i As Integer = 1 To 70
            Assert.Contains("f" & i.ToString("00") & ".txt", printed)
            Assert.Contains((1000 + i).ToString(), printed)
        Next
    End Sub

    <Fact>
    Public Sub RenameAndDeleteTheOpenArchive()
        Run(Sub()
            ' The name offered and the new name leave out the extension, which the archive keeps.
            For Each extension As String In {".zip", ".tar"}
                ' Each pass opens a fresh archive named old, and the tar pass shows that .tar is
                ' the extension kept.
                main.OpenArchive(MakeZip(work, "old" & extension))
                Dim offered As String = Nothing
                OnOpen(Of RenameDialog)(Sub(f)
                                            offered = f.txtName.Text
                                            f.txtName.Text = "renamed"
                                            Click(f.btnOk)
                                        End Sub)
                main.menuRename.PerformClick()
                Pump()
                Assert.Equal("old", offered)
                Assert.True(File.Exists(Path.Combine(work, "renamed" & extension)))
                Assert.False(File.Exists(Path.Combine(work, "old" & extension)))
                ' The renamed archive stays open and is listed as before.
                Assert.Equal("docs,a.txt,b.log", Listed())
            Next
            ' Delete shows two messages here, and both are taken by these queued default answers.
            OnMessage()
            OnMessage()
            main.menuDelar.PerformClick()
            Pump()
            Assert.False(File.Exists(Path.Combine(work, "renamed.tar")))
            ' With the open archive deleted, Close is disabled, as it is when no archive is open.
            Assert.False(main.menuClose.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub ManageArchiveCopiesMovesAndMakesAShortcutInTheFolderPicked()
        Run(Sub()
            Dim zip As String = MakeZip(work, "managed.zip")
            Dim copies As String = Directory.CreateDirectory(Path.Combine(work, "copies")).FullName
            Dim moved As String = Directory.CreateDirectory(Path.Combine(work, "moved")).FullName
            main.OpenArchive(zip)
            ' Each menu job asks for a folder and then shows one message, both queued before the
            ' click, and Pump lets them run.
            OnFolderPick(copies)
            OnMessage()
            main.menuCopy.PerformClick()
            Pump()
            Assert.Equal(File.ReadAllBytes(zip), File.ReadAllBytes(Path.Combine(copies, "managed.zip")))
            OnFolderPick(moved)
            OnMessage()
            main.menuMove.PerformClick()
            Pump()
            Assert.False(File.Exists(zip))
            Assert.True(File.Exists(Path.Combine(moved, "managed.zip")))
            ' After the move, the program's current archive name follows the file to its new
            ' folder.
            Assert.Equal(moved & "\managed.zip", ArchiverAttributes.ArchiveNameProperty)
            ' Onto the folder that holds it, with Yes to overwrite, the archive stays.
            For Each item As MenuItem In {main.menuCopy, main.menuMove}
                OnFolderPick(moved)
                OnMessage(result:=DialogResult.Yes)
                item.PerformClick()
                Pump()
                Assert.True(File.Exists(Path.Combine(moved, "managed.zip")))
            Next
            ' The shortcut file is named "ShortCut to managed.lnk" and must hold a Target= line
            ' with the moved archive's path.
            OnFolderPick(work)
            main.menuShortcut.PerformClick()
            Pump()
            Assert.Contains("Target=" & Path.Combine(moved, "managed.zip"), File.ReadAllText(Path.Combine(work, "ShortCut to managed.lnk")))
            End Sub)
    End Sub

    <Fact>
    Public Sub SortingByAColumnFromTheMenuAndTheHeader()
        Run(Sub()
            ' Ratios 99%, 27%, 4% and -29% in docs, whose "..." row stays on top.
            File.WriteAllText(Path.Combine(work, "src", "docs", "l.txt"), New String("l"c, 2000))
            ' l.txt is 2000 copies of one letter and m.txt repeats a phrase, while r.bin gets 1100
            ' bytes from a fixed seed, so its ratio is the same on every run.
            File.WriteAllText(Path.Combine(work, "src", "docs", "m.txt"), "the quick brown fox jumps over the lazy dog, the quick brown fox")
            Dim bytes(1099) As Byte
            Call New Random(1).NextBytes(bytes)
            ' Bytes 1000 to 1099, the last 100, are zeroed.
            Array.Clear(bytes, 1000, 100)
            File.WriteAllBytes(Path.Combine(work, "src", "docs", "r.bin"), bytes)
            main.OpenArchive(MakeZip(work, "sort.zip"))
            ' At the root the menu sorts keep docs on top, whereas a click on header 0 sorts it
            ' among the files by text, after b.log.
            main.menuSortSize.PerformClick()
            Assert.Equal("docs,a.txt,b.log", Listed())
            main.menuSortName.PerformClick()
            Assert.Equal("docs,b.log,a.txt", Listed())
            CallPrivate(main, "lwFiles_ColumnClick", main.lwFiles, New ColumnClickEventArgs(0))
            Assert.Equal("a.txt,b.log,docs", Listed())
            Press(Keys.Enter, "docs")
            ' Two clicks on header 4 leave the files in the order of the ratios above, highest
            ' first, with "..." kept at the top.
            CallPrivate(main, "lwFiles_ColumnClick", main.lwFiles, New ColumnClickEventArgs(4))
            CallPrivate(main, "lwFiles_ColumnClick", main.lwFiles, New ColumnClickEventArgs(4))
            Assert.Equal("...,l.txt,m.txt,r.bin,c.txt", Listed())
            ' The Ratio menu item gives that same order.
            main.menuSortRatio.PerformClick()
            Assert.Equal("...,l.txt,m.txt,r.bin,c.txt", Listed())
            main.menuSortPath.PerformClick()
            ' For the path sort, only the "..." row staying first is checked.
            Assert.Equal("...", main.lwFiles.Items(0).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub HistoryKeepsTheNineNewestAndComesBackAfterARestart()
        Run(Sub()
            ' The shared window is disposed and the ini file deleted, so history starts empty in
            ' windows this test starts itself.
            main.Dispose()
            File.Delete(IniSettings.iniFilePath)
            Dim first As frmMain = StartMain()
            Dim zips As New List(Of String)
            ' Ten archives, h1 to h10, are copies of one zip opened in order, one more than the
            ' history keeps.
            For i As Integer = 1 To 10
                zips.Add(Path.Combine(work, "h" & i & ".zip"))
                File.Copy(MakeZip(work, "h.zip"), zips(i - 1), True)
                first.OpenArchive(zips(i - 1))
            Next
            ' Range(2, 9) gives 2 to 10, and reversed that is h10 newest down to h2, with h1, the
            ' oldest, pushed out.
            Dim expected As String = String.Join(",", Enumerable.Range(2, 9).Reverse().Select(Function(i) Path.Combine(work, "h" & i & ".zip")))
            Assert.Equal(expected, String.Join(",", first.menuHistory.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text)))
            ' The toolbar's History drop-down must hold the same list as the menu.
            Assert.Equal(expected, String.Join(",", first.btnHistory.DropDownMenu.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text)))
            ' Exit writes the history, and a second window started afterwards must read it back in
            ' the same order.
            first.menuExit.PerformClick()
            Dim again As frmMain = StartMain()
            Assert.Equal(expected, String.Join(",", again.menuHistory.MenuItems.Cast(Of MenuItem)().Select(Function(m) m.Text)))
            ' Item 8 is the ninth and last entry, h2, which is zips(1).
            again.menuHistory.MenuItems(8).PerformClick()
            Assert.Equal(zips(1), ArchiverAttributes.ArchiveNameProperty)
            again.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub FavouriteFoldersListTheirArchivesAndOpenTheChosenOne()
        Run(Sub()
            Dim favourite As String = Path.Combine(work, "fav")
            Directory.CreateDirectory(favourite)
            File.Copy(MakeZip(work, "f.zip"), Path.Combine(favourite, "f.zip"))
            Dim empties As String() = {Directory.CreateDirectory(Path.Combine(work, "fav2")).FullName, Directory.CreateDirectory(Path.Combine(work, "fav3")).FullName}
            ' The favourites' Options dialog adds the folder picked in its folder browser.
            Dim options As New WinZipOptionsForm
            ' ShowFavorites fills the options list before the form is shown, and each Add then
            ' takes the folder queued by OnFolderPick.
            options.ShowFavorites()
            options.Show()
            For Each folder As String In {favourite}.Concat(empties)
                OnFolderPick(folder)
                Click(options.btnAdd)
            Next
            Try
                ' Subset is used because the favourites may already hold other folders, and all
                ' three added folders must be among them.
                Assert.Subset(New HashSet(Of String)(options.GetFavorites()), New HashSet(Of String)({favourite}.Concat(empties)))
                ' The favourites dialog opens its archive in MainModule.mainForm, so that is
                ' pointed at this test's window.
                MainModule.mainForm = main
                OnOpen(Of frmFavourites)(Sub(f)
                                             ' Only f.zip is listed, since fav2 and fav3 hold no
                                             ' archives.
                                             Assert.Equal({"f.zip"}, f.lvFavorites.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                                             f.lvFavorites.Items(0).Selected = True
                                             Click(f.btnOpen)
                                         End Sub)
                main.menuFavourites.PerformClick()
                Pump()
                Assert.Equal("docs,a.txt,b.log", Listed())
                ' The row whose text is the folder path is removed through the options form, and
                ' the list read back must no longer contain it.
                options.lvFavorites.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = favourite).Selected = True
                Click(options.btnRemove)
                Assert.DoesNotContain(favourite, options.GetFavorites())
            Finally
                ' The form is closed and all three favourites are deleted from the registry here,
                ' even when an assert has failed.
                options.Close()
                For Each folder As String In {favourite}.Concat(empties)
                    Call New Registers().DeleteFavorite(folder)
                Next
            End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub SearchListsTheFavouriteFoldersArchivesOrOpensABrowsedOne()
        Run(Sub()
            ' The searched folder is written straight into the favourites through Registers rather
            ' than through the options form.
            Dim favourite As String = Directory.CreateDirectory(Path.Combine(work, "searched")).FullName
            Dim zip As String = Path.Combine(favourite, "s.zip")
            File.Copy(MakeZip(work, "s.zip"), zip)
            Dim registry As New Registers
            registry.WriteFavorite(favourite)
            Try
                MainModule.mainForm = main
                Dim found As String() = Nothing
                OnOpen(Of frmFavourites)(Sub(f)
                                             ' The list is cleared before Search, so the rows read
                                             ' later come from the search alone.
                                             f.lvFavorites.Items.Clear()
                                             Click(f.btnSearch)
                                         End Sub)
                OnOpen(Of SearchForm)(Sub(s)
                                          s.rbSFavorite.Checked = True
                                          Click(s.btnOK)
                                      End Sub)
                ' The search runs on its own thread; browsing follows once it says it is done.
                OnOpen(Function(f) TypeOf f Is SearchForm AndAlso CType(f, SearchForm).lblSearchingDirectory.Text = "Search has been completed",
                       Sub(s)
                           ' Found rows become full paths from the folder in sub-item 2 and the
                           ' row's name; then Browse is picked and the queued zip opened.
                           found = Application.OpenForms.OfType(Of frmFavourites)().Single().lvFavorites.Items.Cast(Of ListViewItem)().Select(Function(i) Path.Combine(i.SubItems(2).Text, i.Text)).ToArray()
                           CType(s, SearchForm).rbSBrowse.Checked = True
                           OnFilePick(zip)
                           Click(CType(s, SearchForm).btnOK)
                       End Sub)
                main.menuFavourites.PerformClick()
                Pump()
                Assert.Contains(zip, found)
                Assert.Equal(zip, ArchiverAttributes.ArchiveNameProperty)
                Assert.Equal("docs,a.txt,b.log", Listed())
            Finally
                registry.DeleteFavorite(favourite)
            End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub MultiExtractPutsEachArchiveIntoItsOwnFolder()
        Run(Sub()
            Dim archives As String = Directory.CreateDirectory(Path.Combine(work, "archives")).FullName
            ' two.zip is a byte copy of one.zip, so both extract the same files.
            File.Copy(MakeZip(work, "one.zip"), Path.Combine(archives, "one.zip"))
            File.Copy(Path.Combine(work, "one.zip"), Path.Combine(archives, "two.zip"))
            OnOpen(Of frmMultiExtract)(Sub(multi)
                                           OnFolderPick(archives)
                                           Click(multi.AddFoldersBtn)
                                           ' With the archive-name option ticked, each archive
                                           ' goes into a folder named after it inside archives,
                                           ' one and two.
                                           multi.ExtractFileNameCheck.Checked = True
                                           Click(multi.ExtractBtn)
                                       End Sub)
            main.mnuMultiExtract.PerformClick()
            Assert.Equal("alpha", File.ReadAllText(Path.Combine(archives, "one", "a.txt")))
            Assert.Equal("charlie", File.ReadAllText(Path.Combine(archives, "two", "docs", "c.txt")))
            ' The main window must be enabled again once the multi-extract form is done.
            Assert.True(main.Enabled)
            ' Or all into the folder picked with "...".
            Dim picked As String = Directory.CreateDirectory(Path.Combine(work, "picked")).FullName
            OnOpen(Of frmMultiExtract)(Sub(multi)
                                           OnFolderPick(picked)
                                           ' Button6 is the "..." button, which sets the
                                           ' destination to the folder queued just before it.
                                           Click(multi.Button6)
                                           OnFolderPick(archives)
                                           Click(multi.AddFoldersBtn)
                                           Click(multi.ExtractBtn)
                                       End Sub)
            main.mnuMultiExtract.PerformClick()
            Assert.Equal("charlie", File.ReadAllText(Path.Combine(picked, "docs", "c.txt")))
            ' Again, asked for each file that is there: Cancel ends it all.
            Dim asked As Integer = 0
            OnOpen(Of frmMultiExtract)(Sub(multi)
                                           OnFolderPick(picked)
                                           Click(multi.Button6)
                                           OnFolderPick(archives)
                                           Click(multi.AddFoldersBtn)
                                           ' With overwrite off, each file already in picked would
                                           ' bring a question, but Cancel on the first ends the
                                           ' whole run, so the count stays 1.
                                           multi.OverWriteCheck.Checked = False
                                           OnOpen(Of frmExtractQuestion)(Sub(q)
                                                                             asked += 1
                                                                             Click(q.btnCancel)
                                                                         End Sub)
                                           Click(multi.ExtractBtn)
                                       End Sub)
            main.mnuMultiExtract.PerformClick()
            Assert.Equal(1, asked)
            Assert.True(main.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub AJobIsCreatedEditedScheduledAndRunByItsRules()
        Run(Sub()
            Dim jobFile As String = Path.Combine(work, "nightly.ezj")
            ' The job file's name is queued for the save dialog that Create shows.
            OnFilePick(jobFile)
            ' Close, answered No, keeps the wizard open for the rest.
            Dim replaceShown As Boolean = False
            OnOpen(Of frmJob)(Sub(wizard)
                                  OnMessage(result:=DialogResult.No)
                                  Click(wizard.btnExit)
                                  ' The second handler matches only this wizard object, so it
                                  ' fills in the form that stayed open after the No rather than a
                                  ' new one.
                                  OnOpen(Function(f) f Is wizard,
                                         Sub(f)
                                             ' A new job's type, Normal, replaces the archive.
                                             replaceShown = wizard.chkStep2Replace.Checked
                                             wizard.lstFiles.Items.Add(Path.Combine(work, "src") & "\*.*")
                                             ' The asserts below check that job type index 1 is
                                             ' saved with AddNewer set and with a next start in
                                             ' the future.
                                             wizard.cboJobType.SelectedIndex = 1
                                             wizard.txtStep3Folder.Text = Path.Combine(work, "out") & "\"
                                             wizard.txtStep3ArchiveFileName.Text = "nightly.zip"
                                             wizard.cboStep3FolderInfo.SelectedIndex = 1
                                             wizard.JobData.ScheduleType = 1
                                             wizard.JobData.Scheduled = True
                                             Click(wizard.btnFinish)
                                         End Sub)
                              End Sub)
            main.mnuCreate.PerformClick()
            Pump()
            Dim job As frmMain.JobDataStruct = frmMain.JobDataStruct.Open(jobFile)
            Assert.True(replaceShown)
            Assert.True(job.AddNewer)
            Assert.True(job.NextStartTime > Date.Now)
            ' Scheduling puts the job file's path on a line of schedule.dat in the program's
            ' folder.
            Assert.Contains(jobFile, File.ReadAllLines(Path.Combine(Application.StartupPath, "schedule.dat")))
            OnFilePick(jobFile)
            OnOpen(Of frmJob)(Sub(f)
                                  Assert.Equal("nightly.zip", f.txtStep3ArchiveFileName.Text)
                                  f.txtStep3ArchiveFileName.Text = "edited.zip"
                                  Click(f.btnFinish)
                              End Sub)
            main.mnuEdit.PerformClick()
            Pump()
            Assert.Equal("edited.zip", frmMain.JobDataStruct.Open(jobFile).ArchiveName)
            OnFilePick(jobFile)
            ' Running the picked job must make out\edited.zip, the edited name, the current
            ' archive.
            main.mnuRun.PerformClick()
            Pump()
            Assert.Equal(Path.Combine(work, "out") & "\edited.zip", ArchiverAttributes.ArchiveNameProperty)

            ' Reopened from disk, the job now replaces its archive and excludes *.log, so b.log is
            ' left out; RunJob returns the archive's path.
            job = frmMain.JobDataStruct.Open(jobFile)
            job.FiltersExclude = {"*.log"}
            job.ReplaceArchive = True
            Dim archive As String = main.RunJob(job)
            Assert.Equal("\a.txt,\docs\c.txt", Entries(archive))
            ' A name with no extension is held to the filters as well.
            File.WriteAllText(Path.Combine(work, "src", "README"), "readme")
            ' Under *.txt, README is not added, and the entries stay the same two.
            job.FiltersInclude = {"*.txt"}
            Assert.Equal("\a.txt,\docs\c.txt", Entries(main.RunJob(job)))
            File.Delete(Path.Combine(work, "src", "README"))
            ' Include goes back to *.*, and with ReplaceArchive off the next run updates the
            ' archive in place.
            job.FiltersInclude = {"*.*"}
            job.ReplaceArchive = False
            ' Only files newer than their entries are added again.
            File.WriteAllText(Path.Combine(work, "src", "a.txt"), "newer")
            ' a.txt is dated a minute ahead, newer than its entry, while c.txt is dated a day
            ' back, older than its entry.
            File.SetLastWriteTime(Path.Combine(work, "src", "a.txt"), Date.Now.AddMinutes(1))
            File.SetLastWriteTime(Path.Combine(work, "src", "docs", "c.txt"), Date.Now.AddDays(-1))
            ' The time of c.txt's entry, read before the run, must come back unchanged, which
            ' proves the older file was skipped.
            Dim before As Date = ArchiveModule.GetArchivedFile(New Xceed.FileSystem.DiskFile(archive), "docs\c.txt").LastWriteDateTime
            main.RunJob(job)
            ' The archive is unzipped into check so the new text of a.txt can be read back.
            Xceed.Zip.QuickZip.Unzip(archive, Path.Combine(work, "check"), "", True, True, True)
            Assert.Equal("newer", File.ReadAllText(Path.Combine(work, "check", "a.txt")))
            Assert.Equal(before, ArchiveModule.GetArchivedFile(New Xceed.FileSystem.DiskFile(archive), "docs\c.txt").LastWriteDateTime)

            ' Full folder information: a file goes into the folder that holds it, a folder's files
            ' below it, and a second run finds the file's entry.
            job.FolderInfo = frmMain.JobDataStruct.PathOrigin.oSource
            job.ArchiveName = "full.zip"
            job.Files = {Path.Combine(work, "src", "a.txt"), Path.Combine(work, "src", "docs") & "\*.*"}
            archive = main.RunJob(job)
            ' Entries use backslashes, so the source path is converted the same way; a work folder
            ' of /tmp/w, for example, gives \tmp\w\src.
            Dim full As String = Path.Combine(work, "src").Replace("/", "\")
            Assert.Equal(full & "\a.txt," & full & "\docs\c.txt", Entries(archive))
            ' The entry lookup takes the path without its leading backslash, hence Substring(1):
            ' tmp\w\src\a.txt in that example.
            before = ArchiveModule.GetArchivedFile(New Xceed.FileSystem.DiskFile(archive), full.Substring(1) & "\a.txt").LastWriteDateTime
            ' a.txt is dated two days back, older than its entry, so the second run must leave
            ' that entry's time unchanged.
            File.SetLastWriteTime(Path.Combine(work, "src", "a.txt"), Date.Now.AddDays(-2))
            main.RunJob(job)
            Assert.Equal(before, ArchiveModule.GetArchivedFile(New Xceed.FileSystem.DiskFile(archive), full.Substring(1) & "\a.txt").LastWriteDateTime)
            ' The date-and-time suffix makes a name that a file can have.
            job.FileNameAppend = frmMain.JobDataStruct.FileAppendType.aDateTimeShort
            ' RunJob returns the path it wrote, so File.Exists shows the file system accepted the
            ' suffixed name.
            Assert.True(File.Exists(main.RunJob(job)))

            ' Edit > Filters: removing every exclude filter is kept.
            job.Save()
            OnFilePick(jobFile)
            OnOpen(Of frmJob)(Sub(f)
                                  OnOpen(Of frmJobFilesFilters)(Sub(filters)
                                                                    ' Index 0 is the job's one exclude filter, *.log,
                                                                    ' saved just before the wizard opened.
                                                                    filters.lstExclude.SelectedIndex = 0
                                                                    Click(filters.btnExcludeRemove)
                                                                    Click(filters.btnOK)
                                                                End Sub)
                                  Click(f.btnFilters)
                                  Click(f.btnFinish)
                              End Sub)
            main.mnuEdit.PerformClick()
            Pump()
            ' Reopened, the job has an empty exclude list rather than the old filter back.
            Assert.Empty(frmMain.JobDataStruct.Open(jobFile).FiltersExclude)
            End Sub)
    End Sub

    <Fact>
    Public Sub ArchivingSaysWhyItFailedAndStopsWhenCancelled()
        Run(Sub()
            ' A job whose folder is a file has nowhere to write its archive.
            Dim job As New frmMain.JobDataStruct(Path.Combine(work, "nowhere.ezj"))
            job.Files = {Path.Combine(work, "src") & "\*.*"}
            ' The archive folder is a.txt followed by a backslash, so a file stands where a folder
            ' is needed.
            job.ArchiveFolder = Path.Combine(work, "src", "a.txt") & "\"
            Dim said As String = Nothing
            OnMessage(Sub(m) said = m)
            main.RunJob(job)
            ' Only the start of the message is fixed; the rest depends on the error raised.
            Assert.StartsWith("An error occured - ", said)
            ' Cancel in the progress window stops the archiving.
            Dim many As String = Directory.CreateDirectory(Path.Combine(work, "many")).FullName
            ' Twenty files of 1000 bytes give the archiving enough steps for a tick to come before
            ' it ends.
            For i As Integer = 1 To 20
                File.WriteAllText(Path.Combine(many, "f" & i & ".txt"), New String("x"c, 1000))
            Next
            job.Files = {many & "\*.*"}
            job.ArchiveFolder = work & "\"
            ' On a tick while the progress window is open, OnTick clicks its Button1, the cancel
            ' button.
            OnTick(Of ArchiverWithProgressForm)(Sub(f) Click(f.Button1))
            Dim archive As String = main.RunJob(job)
            ' At most 19 of the 20 files may be in the archive, showing the run stopped early, and
            ' an empty archive also passes.
            Assert.InRange(ArchiveModule.OpenArchiveFile(archive).GetFiles(True).Length, 0, 19)
            End Sub)
    End Sub

    <Fact>
    Public Sub AScheduledJobRunsWhenItsTimeComes()
        Run(Sub()
            Dim job As New frmMain.JobDataStruct(Path.Combine(work, "soon.ezj"))
            job.Files = {Path.Combine(work, "src", "a.txt")}
            job.ArchiveFolder = Path.Combine(work, "scheduled") & "\"
            job.Scheduled = True
            job.ScheduleType = frmMain.JobDataStruct.ScheduleTypeEnum.sDaily
            job.ScheduleTime = 20
            job.Save()
            Dim start As Date = Date.Now.AddSeconds(1)
            job.NextStartTime = start
            ' The private scheduleJobs list is read by reflection and the job added to it, so the
            ' next tick of timerSchedule finds it.
            Dim scheduled As ArrayList = CType(main.GetType().GetField("scheduleJobs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main), ArrayList)
            scheduled.Add(job)
            ' The tick handler is called directly, and it must run the job and move its
            ' NextStartTime on.
            CallPrivate(main, "timerSchedule_Tick", main.timerSchedule, EventArgs.Empty)
            Assert.Equal("\a.txt", Entries(Path.Combine(work, "scheduled", "soon.zip")))
            ' It runs once, and next on the following day at its time, 10:00.
            Assert.InRange(job.NextStartTime, start.Date.AddDays(1).AddHours(10), start.Date.AddDays(1).AddHours(10).AddSeconds(1))
            ' With the archive deleted, a second tick must not make it again, because the next
            ' start is now a day away.
            File.Delete(Path.Combine(work, "scheduled", "soon.zip"))
            CallPrivate(main, "timerSchedule_Tick", main.timerSchedule, EventArgs.Empty)
            Assert.False(File.Exists(Path.Combine(work, "scheduled", "soon.zip")))
            End Sub)
    End Sub

    <Fact>
    Public Sub MinimisingHidesTheWindowBehindTheTrayIconThatBringsItBack()
        Run(Sub()
            ' ShowTray is on, so a minimised window hides behind the tray icon.
            main.ShowTray = True
            ' As minimising leaves it: hidden, with the icon shown.
            main.trayMain.Visible = True
            main.Hide()
            ' A left mouse-down on the icon must show the window and hide the icon.
            CallPrivate(main, "trayMain_MouseDown", main.trayMain, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(main.Visible)
            Assert.False(main.trayMain.Visible)
            ' Only a window manager minimises a window and tells it so.
            Dim manager As Process = Process.Start("openbox")
            Try
                ' Up to 100 tries 100 ms apart: each sets Minimized and pumps until the window
                ' manager's change has reached the form and the icon shows.
                For i As Integer = 1 To 100
                    main.WindowState = FormWindowState.Minimized
                    Pump()
                    If main.trayMain.Visible Then Exit For
                    Threading.Thread.Sleep(100)
                Next
                Assert.False(main.Visible)
                Assert.True(main.trayMain.Visible)
            Finally
                ' The window manager is killed in Finally, even when an assert has failed.
                manager.Kill()
            End Try
            ' Exit from the tray menu must close and dispose the main window.
            main.mnuTrayExit.PerformClick()
            Assert.True(main.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub ShellCompressArchivesTheFilesItIsStartedWith()
        Run(Sub()
            Dim zip As String = Path.Combine(work, "shell.zip")
            ' The dialog starts with a file and a folder, as the shell passes them, and the
            ' folder's files go in under docs.
            Dim dialog As New ShellCompress(New ArrayList From {Path.Combine(work, "src", "a.txt"), Path.Combine(work, "src", "docs")})
            dialog.Show()
            Pump()
            dialog.txtFileName.Text = zip
            ' A password set and then unticked, and an emptied custom size, are left out.
            UntickAPasswordAndEmptyTheSize(dialog.cbxPassword, dialog.btnPassword, dialog.cbSplit, dialog.txtSize)
            Click(dialog.btnAdd)
            Assert.Equal("\a.txt,\docs\c.txt", Entries(zip))
            ' a.txt's entry must not be encrypted, which shows the unticked password was not used.
            Assert.False(ArchiveModule.IsEncrypted(ArchiveModule.GetArchivedFile(New Xceed.FileSystem.DiskFile(zip), "a.txt")))
            End Sub)
    End Sub

    <Fact>
    Public Sub AboutOpensAndExitSavesTheHistory()
        Run(Sub()
            Dim about As Boolean = False
            OnOpen(Of frmAbout)(Sub(f)
                                    about = True
                                    f.Close()
                                End Sub)
            main.MenuItemAbout.PerformClick()
            Pump()
            Assert.True(about)
            Dim zip As String = MakeZip(work, "last.zip")
            main.OpenArchive(zip)
            main.menuExit.PerformClick()
            ' The ini file read back must give the opened zip under "0" and "History", which Exit
            ' wrote.
            Assert.Equal(zip, New IniFile(IniSettings.iniFilePath, False).GetKeyValue("0", "History"))
            End Sub)
    End Sub
End Class
