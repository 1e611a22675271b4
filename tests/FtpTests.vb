Imports System.Net.Sockets
Imports Archiver

''' <summary>The job's upload and the FTP options' test, against an FTP server on this machine.</summary>
Public Class FtpTests
    Implements IDisposable
    Private ReadOnly work As String = MakeFiles()
    Private ReadOnly served As String = Path.Combine(work, "served")
    Private ReadOnly port As Integer
    Private ReadOnly server As Process

    Public Sub New()
        Directory.CreateDirectory(served)
        ' Port 0 lets the system pick a free port; the listener is stopped at once so the FTP
        ' server can bind to that port.
        Dim probe As New TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        ' pyftpdlib serves the folder "served" on loopback only, for user "tester" with password
        ' "secret"; -w allows uploads.
        server = Process.Start(New ProcessStartInfo("/usr/bin/python3", String.Format("-m pyftpdlib -i 127.0.0.1 -p {0} -u tester -P secret -d ""{1}"" -w", port, served)) With {.UseShellExecute = False, .RedirectStandardError = True})
        ' Standard error is read without pause and dropped, so a full pipe cannot stall the
        ' server.
        AddHandler server.ErrorDataReceived, Sub(s, e)
                                             End Sub
        server.BeginErrorReadLine()
        ' The constructor waits up to 50 tries of 100 ms, about 5 seconds, for the server to
        ' accept a connection; if it never does, the loop ends without error.
        For i As Integer = 1 To 50
            Try
                Using client As New TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server is killed and waited on so the port is released.
        server.Kill()
        server.WaitForExit()
    End Sub

    <Fact>
    Public Sub AJobBuildsItsArchiveAndUploadsIt()
        Run(Sub()
            Dim job As New frmMain.JobDataStruct(Path.Combine(work, "upload.ezj"))
            job.Files = {Path.Combine(work, "src") & "\*.*"}
            job.ArchiveFolder = Path.Combine(work, "out") & "\"
            job.ArchiveName = "job.zip"
            job.FTP = True
            job.FTPServer = "127.0.0.1"
            job.FTPDefPort = False
            job.FTPPort = port
            job.FTPUserID = "tester"
            job.FTPPassword = "secret"
            job.FTPUploadFolder = "up"
            job.FTPCreateUploadFolder = True
            ' FTPDeleteFile removes the local archive after the upload, which the next assertion
            ' checks.
            job.FTPDeleteFile = True
            Dim main As frmMain = StartMain()
            Dim archive As String = main.RunJob(job)
            Assert.False(File.Exists(archive))
            ' The entries are flat here, with c.txt at the top level and not under \docs.
            Assert.Equal("\a.txt,\b.log,\c.txt", Entries(Path.Combine(served, "up", "job.zip")))

            job.FTPPassword = "wrong"
            Dim said As String = Nothing
            OnMessage(Sub(m) said = m)
            main.RunJob(job)
            Assert.Equal("An error was encountered while transfering the files to the Ftp Server", said)

            ' Cancel, confirmed while it sends, keeps the archive that was not sent.
            job.FTPPassword = "secret"
            ' The first run already left job.zip on the server, so this run is set to overwrite
            ' it.
            job.FTPOverwrite = True
            OnTick(Of frmFTPTransfer)(Sub(f)
                                          OnMessage(result:=DialogResult.Yes, whilePumped:=True)
                                          Click(f.btnCancel)
                                      End Sub)
            Assert.True(File.Exists(main.RunJob(job)))
            main.Dispose()
            End Sub)
    End Sub

    <Fact>
    Public Sub TestingTheConnectionTellsARightLoginFromAWrongOne()
        Run(Sub()
            Dim options As New frmJobFTP
            options.JobData = New frmMain.JobDataStruct(Path.Combine(work, "test.ezj"))
            options.Show()
            options.txtFTPServer.Text = "127.0.0.1"
            options.chkUpload.Checked = True
            options.chkDefPort.Checked = False
            options.nudPort.Value = port
            options.txtUserID.Text = "tester"
            Dim said As New List(Of String)
            ' Each password is tried in turn and each message is collected, so the order of the
            ' expected messages follows this loop.
            For Each password As String In {"secret", "wrong"}
                options.txtPassword.Text = password
                OnMessage(AddressOf said.Add)
                Click(options.btnTest)
            Next
            Assert.Equal({"Connected successfully", "Connection failed - incorrect login"}, said)
            options.Dispose()
            End Sub)
    End Sub
End Class
