''' <summary>
''' Searches drives, the favorites list or a given list of folders for entries that match the filter
''' patterns, and fills the caller's ListView with each entry's name, last write time and folder.
''' The OK button turns the chosen option into the dir roots and the IncludeSubdir flag, clears the
''' list, and then starts ScanDirectory on a separate thread. That thread walks each root depth
''' first and sends every change to the labels or the list through OnUiThread. isScanning tells
''' Cancel and Closing whether the thread must be stopped. The browse option does no search and
''' opens an archive file instead.
''' </summary>
Public Class SearchForm
    Inherits System.Windows.Forms.Form

    Public Event Finish()

    Private isScanning As Boolean = False
    Private SearchThread As System.Threading.Thread
    Private dir As String()
    Private filter As String()
    Private Component As ListView
    Private filescount As Integer = 0
    Private folderscount As Integer = 0
    Private IncludeSubdir As Boolean = True
    Private caller As Form

    Public Sub New(ByVal _filter As String(), ByRef _component As ListView, ByRef callerForm As Form)
        MyBase.New()
        caller = callerForm
        filter = _filter
        Component = _component

        InitializeComponent()
    End Sub

    Private Sub SearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FillLogicalDrives()
        ' Setting SelectedIndex raises cbDrive_SelectedIndexChanged, which selects the
        ' single-drive option, so the hard-disk option is selected next to make it the default.
        cbDrive.SelectedIndex = 0
        rbSHardDisk.Select()

    End Sub

    Private Sub FillLogicalDrives()
        Try
            Dim myArray As String() = System.IO.Directory.GetLogicalDrives()

            Dim s As String
            For Each s In myArray
                cbDrive.Items.Add(s)
            Next

        Catch e As System.IO.IOException
            MessageBox.Show("An I/O error occurs.")
        Catch e As System.Security.SecurityException
            MessageBox.Show("The caller does not have the required permission.")
        End Try
    End Sub

    Private Sub SearchSpecification()

        If rbSHardDisk.Checked Then
            dir = IO.Directory.GetLogicalDrives
        End If

        If rbSDisk.Checked Then
            dir = New String() {cbDrive.Items(cbDrive.SelectedIndex).ToString}
        End If

        ' This is reset on every search, so from here only the favorites choice turns off
        ' subdirectory scanning.
        IncludeSubdir = True

        If rbSFavorite.Checked Then
            IncludeSubdir = False
            Dim reg As New Registers
            dir = reg.GetFavorites
        End If

    End Sub

    ''' <summary>
    ''' Lets a caller supply the roots directly; they are scanned without their subdirectories.
    ''' </summary>
    Public WriteOnly Property Directories() As String()
        Set(ByVal Value As String())
            dir = Value
            IncludeSubdir = False
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If rbSBrowse.Checked Then
            If OpenArchiveDialog.ShowDialog = DialogResult.OK Then

                ' The current archive is closed before the chosen file is opened. The caller's
                ' DialogResult is then set to Cancel before this dialog is disposed.
                mainForm.CloseArchive()
                mainForm.OpenArchive(OpenArchiveDialog.FileName)

                caller.DialogResult = DialogResult.Cancel
                Me.Dispose()
            End If
            Exit Sub
        End If

        SearchSpecification()
        PrepareToSearch()

        ' The scan runs on its own thread. btnOK stays disabled until the scan finishes or is
        ' stopped; both are set before it starts, so a scan that ends at once clears them.
        isScanning = True
        btnOK.Enabled = False
        SearchThread = New System.Threading.Thread(AddressOf ScanDirectory)
        SearchThread.Start()

    End Sub

    Private Sub StopSearch()
        Dim dr As New DialogResult()
        Try
            ' The scan thread is paused while the question is shown, so the list stops growing.
            ' Any answer other than Yes resumes it.
            SearchThread.Suspend()
            dr = MessageBox.Show("Stop searching?", "EasyZip", MessageBoxButtons.YesNoCancel)
            If dr = DialogResult.Yes Then
                isScanning = False
                If SearchThread.IsAlive Then
                    btnOK.Enabled = True
                    lblSearchingDirectory.Text = "Search has been aborted"
                    ' The thread is resumed before Abort because it is still suspended from above.
                    ' The form is then disposed.
                    SearchThread.Resume()
                    SearchThread.Abort()
                    Dispose()
                End If
            Else
                SearchThread.Resume()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PrepareToSearch()
        ' This runs on the UI thread before the scan thread starts, so each search begins with
        ' zero counts and an empty list.
        filescount = 0
        folderscount = 0
        Component.Items.Clear()
    End Sub

    Public Sub ScanDirectory()
        Dim dr As String = ""
        ' Each root is scanned in turn. An IOException for one root is reported, and the loop
        ' moves on to the next root.
        For Each dr In dir
            Try
                ScanDirectory(dr)
            Catch ex As IO.IOException
                OnUiThread(Sub() MessageBox.Show("Unable to scan drive " & dr))
            End Try
        Next
        isScanning = False
        OnUiThread(Sub()
                       btnOK.Enabled = True
                       lblSearchingDirectory.Text = "Search has been completed"
                   End Sub)
    End Sub

    ''' <summary>
    ''' The scan runs on its own thread, so it changes the dialog and the list on the thread that
    ''' owns them.
    ''' </summary>
    Private Sub OnUiThread(ByVal change As MethodInvoker)
        ' Invoke blocks until the change has run, so the lambda reads the values it captured
        ' before the scan moves on.
        If InvokeRequired Then
            Invoke(change)
        Else
            change()
        End If
    End Sub

    Private Sub ScanDirectory(ByVal targetDirectory As String)
        Dim dirptr As String

        dirptr = targetDirectory
        ' Files are listed before folderscount grows. For root C:\ with subfolders A and B, the
        ' label shows 1 searched after C:\, then counts A's whole subtree, then B.
        ScanFiles(targetDirectory)
        folderscount += 1
        OnUiThread(Sub()
                       lblSearchedFiles.Text = "Searched " & folderscount.ToString & ", " & filescount.ToString & " found"
                       lblSearchingDirectory.Text = dirptr
                   End Sub)

        If IncludeSubdir Then
            Dim subdirs() As String
            Try
                ' Any failure to list subfolders, such as denied access, is swallowed and that
                ' subtree is skipped.
                subdirs = IO.Directory.GetDirectories(targetDirectory)

                For Each dirptr In subdirs
                    ScanDirectory(dirptr)
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub ShowFiles(ByVal fileName As String)
        Try
            ' The columns are the file name with image index 0, the last write time as text, and
            ' the containing folder. An entry that throws is skipped and not counted.
            Dim row As New ListViewItem(IO.Path.GetFileName(fileName), 0)
            row.SubItems.Add(CStr(IO.File.GetLastWriteTime(fileName)))
            row.SubItems.Add(IO.Path.GetDirectoryName(fileName))

            OnUiThread(Sub() Component.Items.AddRange(New ListViewItem() {row}))
            filescount += 1

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ScanFiles(ByVal _directory As String)
        Try
            Dim sFilter As String
            Dim filePath() As String
            Dim filePtr As String

            For Each sFilter In filter
                ' GetFileSystemEntries returns folders as well as files, so matching folders are
                ' listed too. An entry that matches two patterns appears twice. An error stops the
                ' remaining patterns for this directory.
                filePath = IO.Directory.GetFileSystemEntries(_directory, sFilter)

                For Each filePtr In filePath
                    ShowFiles(filePtr)
                Next
            Next
        Catch ex As ArgumentNullException
            OnUiThread(Sub() MessageBox.Show(Me, "Null path", "Search", MessageBoxButtons.OK, MessageBoxIcon.Information))
        Catch e As System.Security.SecurityException
            OnUiThread(Sub() MessageBox.Show("No permission", "Search", MessageBoxButtons.OK, MessageBoxIcon.Information))
        Catch e As ArgumentException
            OnUiThread(Sub() MessageBox.Show("Path is an empty string, contains only white spaces, or contains invalid characters", "Search", MessageBoxButtons.OK, MessageBoxIcon.Information))
        Catch e As System.IO.DirectoryNotFoundException
            OnUiThread(Sub() MessageBox.Show("Path does not exist", "Search", MessageBoxButtons.OK, MessageBoxIcon.Information))

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SearchForm_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' A thread is aborted only while a scan runs; before the first search SearchThread is
        ' Nothing.
        If isScanning Then
            SearchThread.Abort()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' During a scan, Cancel asks before stopping; otherwise it just disposes the form.
        If isScanning Then
            StopSearch()
        Else
            Dispose()
        End If

    End Sub

    Private Sub cbDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDrive.SelectedIndexChanged
        rbSDisk.Select()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens help.chm from the application folder through the shell.
        System.Diagnostics.Process.Start(Application.StartupPath & "\help.chm")
    End Sub

End Class
