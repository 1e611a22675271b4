Imports Archiver

''' <summary>The stand-ins for the hosts the program calls, through the program's own code.</summary>
Public Class HostTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test here works in its own fresh folder
    ''' from MakeFiles.
    ''' </summary>
    Private ReadOnly work As String = MakeFiles()

    <Fact>
    Public Sub MovingAMissingArchiveSaysSoAndFails()
        Run(Sub()
            ' The handler overwrites said with the shown text, so a message that never appeared
            ' would leave Nothing and fail the equality check.
            Dim said As String = Nothing
            OnMessage(Sub(m) said = m)
            Assert.False(ArchiveManager.MoveArchive(Path.Combine(work, "gone.zip"), Path.Combine(work, "x.zip")))
            Assert.Equal("The file could not be moved.", said)
            End Sub)
    End Sub

    <Fact>
    Public Sub MailArchiveLeavesAMessageWithTheArchiveOrSaysThereIsNoMailProgram()
        Run(Sub()
            Dim zip As String = MakeZip(work, "mail.zip")
            Dim pickup As String = Path.Combine(work, "pickup")
            Directory.CreateDirectory(pickup)
            ' Mail goes to the folder this variable names, and exactly one .eml must appear there,
            ' because Single throws on none or several.
            Environment.SetEnvironmentVariable("MAIL_PICKUP_FOLDER", pickup)
            frmMain.MailArchive(zip, Nothing)
            Dim mail As String = File.ReadAllText(Directory.GetFiles(pickup, "*.eml").Single())
            Assert.Contains("filename=mail.zip", mail)
            ' Line breaks are stripped and only the first 60 Base64 characters are compared, since
            ' the attachment's encoded body may be wrapped across lines.
            Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(zip)).Substring(0, 60), mail.Replace(vbCrLf, ""))

            Dim said As String = Nothing
            OnMessage(Sub(m) said = m)
            ' With the variable cleared the program finds no way to send the mail and reports that
            ' instead.
            Environment.SetEnvironmentVariable("MAIL_PICKUP_FOLDER", Nothing)
            frmMain.MailArchive(zip, Nothing)
            Assert.StartsWith("Can't connect to your email-client program", said)
            End Sub)
    End Sub
End Class
