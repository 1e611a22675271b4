Imports Archiver
Imports Xceed.FileSystem

Public Class ArchiveTests
    ''' <summary>
    ''' Each test gets its own instance, so each gets a new folder under the temp directory; the "N"
    ''' format gives 32 hex digits with no dashes, so folders never clash between tests.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "archiver-tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' CreateDirectory also makes every missing parent, so this one call creates both src and
        ' src\docs.
        Directory.CreateDirectory(Path.Combine(work, "src", "docs"))
        File.WriteAllText(Path.Combine(work, "src", "a.txt"), "alpha alpha alpha")
        ' i Mod 251 keeps each value inside a byte, so the 5000 bytes cycle 0 to 250 (i = 251
        ' gives 0, i = 4999 gives 230); this makes a non-text file whose round trip can be checked
        ' byte for byte.
        File.WriteAllBytes(Path.Combine(work, "src", "docs", "b.bin"), Enumerable.Range(0, 5000).Select(Function(i) CByte(i Mod 251)).ToArray())
    End Sub

    ''' <summary>Builds an archive the way ArchiverWithProgressForm does: an update that copies a disk folder in.</summary>
    Private Function Build(ByVal name As String, Optional ByVal setup As Action(Of AbstractFolder) = Nothing) As AbstractFolder
        ' The archive file does not exist yet on the first Build for a name; it is written by the
        ' update below.
        Dim archive As AbstractFolder = ArchiveModule.OpenArchiveFile(Path.Combine(work, name))
        ' Setup runs before the update begins so that settings such as a password or a split size
        ' apply to the entries copied in.
        If setup IsNot Nothing Then setup(archive)
        ArchiveModule.ArchiveBeginUpdate(archive, New Xceed.Zip.ZipEvents(), Nothing)
        ' The expected listing "\a.txt,\docs\b.bin" shows that the files of the docs subfolder are
        ' copied in as well.
        Call New DiskFolder(Path.Combine(work, "src")).CopyFilesTo(New Xceed.Zip.ZipEvents(), Nothing, archive, True, True, "*.*")
        ArchiveModule.ArchiveEndUpdate(archive, New Xceed.Zip.ZipEvents(), Nothing)
        ' The archive is opened again so callers read what was written to disk rather than the
        ' instance that was updated.
        Return ArchiveModule.OpenArchiveFile(Path.Combine(work, name))
    End Function

    Private Function Listing(ByVal archive As AbstractFolder) As String
        ' Sorting the display texts makes the result independent of entry order, so for example
        ' "\a.txt,\docs\b.bin" can be compared as a whole.
        Return String.Join(",", archive.GetFiles(True).Select(Function(f) New ZipContentsItem(f).Text).OrderBy(Function(s) s))
    End Function

    Private Function Run(ByVal program As String, ByVal args As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo(program, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = work})
        ' Standard output is read to the end before WaitForExit, so a tool that fills the pipe
        ' cannot stall while the test waits for it.
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        Return text
    End Function

    <Fact>
    Public Sub ZipAndTarListAndExtractByteForByteAndOtherToolsReadThem()
        For Each name As String In {"t.zip", "t.tar"}
            Dim archive As AbstractFolder = Build(name)
            Assert.Equal("\a.txt,\docs\b.bin", Listing(archive))
            Dim out As String = Path.Combine(work, "out-" & name)
            For Each f As AbstractFile In archive.GetFiles(True)
                ' The checks below read b.bin straight from out and not from out\docs, so
                ' UnzipFile places each entry directly in the folder it is given.
                ArchiveModule.UnzipFile(f, out)
            Next
            Assert.Equal(File.ReadAllBytes(Path.Combine(work, "src", "docs", "b.bin")), File.ReadAllBytes(Path.Combine(out, "b.bin")))
            Assert.Equal("alpha alpha alpha", File.ReadAllText(Path.Combine(out, "a.txt")))
        Next
        ' "unzip -p" prints the entry to standard output, so an exact match also shows nothing
        ' else was printed; tar lists paths with forward slashes.
        Assert.Equal("alpha alpha alpha", Run("unzip", "-p t.zip a.txt"))
        Assert.Contains("docs/b.bin", Run("tar", "-tf t.tar"))
    End Sub

    <Fact>
    Public Sub GzipHoldsOneFileThatGunzipReadsAndItReadsGzipsOfOthers()
        File.WriteAllText(Path.Combine(work, "n.txt"), "gzip me")
        ' The -k option keeps n.txt next to the n.txt.gz that gzip writes.
        Run("gzip", "-k n.txt")
        Dim theirs As AbstractFolder = ArchiveModule.OpenArchiveFile(Path.Combine(work, "n.txt.gz"))
        Assert.Equal("\n.txt", Listing(theirs))
        ' GetFiles(False) takes top-level files only, and the listing above shows the single entry
        ' is n.txt.
        ArchiveModule.UnzipFile(theirs.GetFiles(False)(0), Path.Combine(work, "gzout"))
        Assert.Equal("gzip me", File.ReadAllText(Path.Combine(work, "gzout", "n.txt")))

        Dim ours As AbstractFolder = ArchiveModule.OpenArchiveFile(Path.Combine(work, "a.gz"))
        ArchiveModule.ArchiveBeginUpdate(ours)
        Call New DiskFile(Path.Combine(work, "src", "a.txt")).CopyTo(ours, True)
        ArchiveModule.ArchiveEndUpdate(ours)
        ' "gzip -dc" decompresses to standard output, proving the archive written here is a gzip
        ' that the standard tool can read.
        Assert.Equal("alpha alpha alpha", Run("gzip", "-dc a.gz"))
    End Sub

    <Fact>
    Public Sub EncryptedEntryOpensOnlyWithItsPassword()
        Dim archive As AbstractFolder = Build("p.zip", Sub(a) CType(a, Xceed.Zip.ZipArchive).DefaultEncryptionPassword = "secret")
        ' a.txt is the only file at the top level, because docs is a folder, so index 0 is a.txt.
        Dim entry As AbstractFile = archive.GetFiles(False)(0)
        Assert.True(ArchiveModule.IsEncrypted(entry))
        ' Encrypted entries are expected to be shown in red in the contents list.
        Assert.Equal(Drawing.Color.Red, New ZipContentsItem(entry).ForeColor)
        CType(archive, Xceed.Zip.ZipArchive).DefaultDecryptionPassword = "wrong"
        Assert.Throws(Of Xceed.Zip.InvalidDecryptionPasswordException)(Sub() ArchiveModule.UnzipFile(entry, Path.Combine(work, "bad")))
        CType(archive, Xceed.Zip.ZipArchive).DefaultDecryptionPassword = "secret"
        ArchiveModule.UnzipFile(entry, Path.Combine(work, "good"))
        Assert.Equal("alpha alpha alpha", File.ReadAllText(Path.Combine(work, "good", "a.txt")))
    End Sub

    <Fact>
    Public Sub SplitZipIsWrittenInPartsAndReadBack()
        Dim archive As AbstractFolder = Build("s.zip", Sub(a)
                                                             ' With no compression, b.bin's 5000 bytes stay
                                                             ' larger than the 2048-byte split size, so the
                                                             ' archive must span parts; at least two numbered
                                                             ' parts are written besides s.zip.
                                                             CType(a, Xceed.Zip.ZipArchive).DefaultCompressionLevel = Xceed.Compression.CompressionLevel.None
                                                             CType(a, Xceed.Zip.ZipArchive).SplitSize = 2048
                                                         End Sub)
        Assert.True(File.Exists(Path.Combine(work, "s.z01")))
        Assert.True(File.Exists(Path.Combine(work, "s.z02")))
        Assert.Equal("\a.txt,\docs\b.bin", Listing(archive))
        ' The docs folder holds only b.bin, so index 0 is b.bin.
        ArchiveModule.UnzipFile(CType(archive.GetFolder("docs"), AbstractFolder).GetFiles(False)(0), Path.Combine(work, "split"))
        Assert.Equal(File.ReadAllBytes(Path.Combine(work, "src", "docs", "b.bin")), File.ReadAllBytes(Path.Combine(work, "split", "b.bin")))
    End Sub

    <Fact>
    Public Sub ChangesInsideAnUpdateAreWrittenAtItsEnd()
        Dim archive As AbstractFolder = Build("u.zip")
        ' The comment is set on the reopened instance; the last assertion shows it survives the
        ' update that follows.
        CType(archive, Xceed.Zip.ZipArchive).Comment = "kept"
        ArchiveModule.ArchiveBeginUpdate(archive)
        ' The delete goes through a second view of the same file; the two unzip listings show the
        ' removal reaches disk only when the update ends.
        ArchiveModule.GetArchivedFile(New DiskFile(Path.Combine(work, "u.zip")), "\a.txt").Delete(Nothing, Nothing)
        Assert.Contains("a.txt", Run("unzip", "-l u.zip"))
        ArchiveModule.ArchiveEndUpdate(archive)
        Assert.DoesNotContain("a.txt", Run("unzip", "-l u.zip"))
        Assert.Equal("kept", CType(ArchiveModule.OpenArchiveFile(Path.Combine(work, "u.zip")), Xceed.Zip.ZipArchive).Comment)
    End Sub
End Class
