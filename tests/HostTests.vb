Imports Archiver

''' <summary>The stand-ins for the hosts the program calls, through the program's own code.</summary>
Public Class HostTests
    Private ReadOnly work As String = MakeFiles()

    <Fact>
    Public Sub ArchiveManagerCopiesMovesAndDeletesAnArchive()
        Run(Sub()
            Dim zip As String = MakeZip(work, "m.zip")
            Dim messages As New List(Of String)
            For i As Integer = 1 To 3
                OnMessage(AddressOf messages.Add)
            Next
            ArchiveManager.CopyArchive(zip, Path.Combine(work, "copy.zip"))
            Assert.True(ArchiveManager.MoveArchive(Path.Combine(work, "copy.zip"), Path.Combine(work, "moved.zip")))
            Assert.Equal(File.ReadAllBytes(zip), File.ReadAllBytes(Path.Combine(work, "moved.zip")))
            Assert.False(File.Exists(Path.Combine(work, "copy.zip")))
            Assert.True(ArchiveManager.DeleteArchive(Path.Combine(work, "moved.zip")))
            Assert.False(File.Exists(Path.Combine(work, "moved.zip")))
            Assert.Equal({"The file was copied successfully.", "The file was moved successfully.", "The file was deleted successfully."}, messages)
            OnMessage(AddressOf messages.Add)
            Assert.False(ArchiveManager.MoveArchive(Path.Combine(work, "gone.zip"), Path.Combine(work, "x.zip")))
            Assert.Equal("The file could not be moved.", messages(3))
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateShortCutWritesAFileNamingTheArchive()
        Run(Sub()
            ArchiveManager.CreateShortCut(Path.Combine(work, "ShortCut to a.zip"), Path.Combine(work, "a.zip"))
            Assert.Contains("Target=" & Path.Combine(work, "a.zip"), File.ReadAllText(Path.Combine(work, "ShortCut to a.lnk")))
            End Sub)
    End Sub

    <Fact>
    Public Sub MailArchiveLeavesAMessageWithTheArchiveOrSaysThereIsNoMailProgram()
        Run(Sub()
            Dim zip As String = MakeZip(work, "mail.zip")
            Dim pickup As String = Path.Combine(work, "pickup")
            Directory.CreateDirectory(pickup)
            Environment.SetEnvironmentVariable("MAIL_PICKUP_FOLDER", pickup)
            frmMain.MailArchive(zip, Nothing)
            Dim mail As String = File.ReadAllText(Directory.GetFiles(pickup, "*.eml").Single())
            Assert.Contains("filename=mail.zip", mail)
            Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(zip)).Substring(0, 60), mail.Replace(vbCrLf, ""))

            Dim said As String = Nothing
            OnMessage(Sub(m) said = m)
            Environment.SetEnvironmentVariable("MAIL_PICKUP_FOLDER", Nothing)
            frmMain.MailArchive(zip, Nothing)
            Assert.StartsWith("Can't connect to your email-client program", said)
            End Sub)
    End Sub
End Class
