Imports Archiver

Public Class StartTests
    Implements IDisposable
    ''' <summary>
    ''' A GUID-named folder under the temp path keeps each test instance's files apart.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "archiver-start-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(work)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub()
                ' OpenForms is copied first because disposing a form removes it from the
                ' collection being walked.
                For Each f As Form In New ArrayList(Application.OpenForms)
                    f.Dispose()
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub MainWindowComesAfterTheLicenceStatusAndOpensAnArchive()
        Run(Sub()
            Dim status As String = Nothing
            ' Registered before the main window opens: on the next idle it takes the status
            ' dialog's first control text and closes the dialog.
            OnOpen(Of frmStatus)(Sub(f)
                                     status = f.Controls(0).Text
                                     f.Close()
                                 End Sub)
            Dim main As New frmMain(True)
            main.Show()
            ' Pumping lets the idle event fire so the status dialog is answered.
            Pump()
            Assert.Contains("Unregistered", status)
            ' Starting the main window leaves the ini file on disk.
            Assert.True(File.Exists(IniSettings.iniFilePath))

            File.WriteAllText(Path.Combine(work, "a.txt"), "a")
            Dim zip As String = Path.Combine(work, "t.zip")
            Dim archive = ArchiveModule.OpenArchiveFile(zip)
            ' Copies a.txt into the new zip, overwriting any entry with that name.
            Call New Xceed.FileSystem.DiskFile(Path.Combine(work, "a.txt")).CopyTo(archive, True)
            main.OpenArchive(zip)
            Assert.Equal("a.txt", main.lwFiles.Items(0).Text)
            Assert.Equal(1, main.imglFilesSmallIcons.Images.Count)
            Assert.Equal("Total 1 files", main.statSec.Text)

            ' A broken archive after it brings the program's own message and empties the window;
            ' OpenArchive, going on with the archive closed, then reports an error of its own.
            Dim broken As String = Path.Combine(work, "broken.zip")
            File.WriteAllText(broken, "plain text")
            Dim said As New List(Of String)
            ' Two handlers are registered because two message boxes follow; each handler removes
            ' itself after closing one box.
            OnMessage(Sub(m) said.Add(m))
            OnMessage(Sub(m) said.Add(m))
            main.OpenArchive(broken)
            Assert.Equal("The archive seems to be corupted", said.First())
            Assert.Equal(0, main.lwFiles.Items.Count)
            ' A disabled Close menu shows the window holds no open archive.
            Assert.False(main.menuClose.Enabled)
            End Sub)
    End Sub
End Class
