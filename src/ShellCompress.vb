' Collects archive options for files handed over by the desktop shell and passes them to a
' progress form that writes the archive. The constructor turns each folder into a wildcard entry,
' and Load picks default choices. The Add button has InitializeArchiveAttributes copy the action,
' name, password, method and level, subfolder flag, file list and spanning into a fresh
' ArchiverAttributes before the progress form is built from it. Archive name and password are
' shared ArchiverAttributes properties, so they outlive this dialog. Change handlers enable the
' size box, password button and level list only for the choices that use them.
Imports System.Threading
Imports System.IO
Imports System.Drawing.Icon
Imports Archiver.CreatingNewArchivesFunctions
Imports ExpTreeLib


Public Class ShellCompress

    Private frmProgrform As ArchiverWithProgressForm
    Private ZipAttributes As ArchiverAttributes
    Private FileName As String
    Private storeFolder As String
    Private Files As ArrayList
    Private storeFromFolder As Boolean
    ''' <summary>
    ''' Set by txtSize_KeyPress on a non-digit key and read and cleared by txtSize_KeyUp, which
    ''' empties the box in between.
    ''' </summary>
    Private err As Boolean
    Private testTime As Date
    Private LastSelectedCSI As CShItem

    Private Shared IconPassDone As New ManualResetEvent(True)

    Public Event finishedArchiving(ByVal file As String)

    ''' <summary>Compresses the files and folders a desktop shell passes; a folder as "folder\*.*".</summary>
    Public Sub New(ByVal shellFiles As ArrayList)
        InitializeComponent()
        Files = New ArrayList
        For Each item As String In shellFiles
            ' A file path passes unchanged, while a folder such as C:\Docs becomes C:\Docs\*.*, so
            ' the entry names the folder's contents.
            Files.Add(If(IO.Directory.Exists(item), item & "\*.*", item))
        Next
    End Sub

    Private Sub ShellCompress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbAction.SelectedIndex = 0
        cbCompressionMethod.SelectedIndex = 0
        cbCompression.SelectedIndex = 0
        ' Index 9 is the no-spanning case in InitializeSpanning and 8 the custom size, so the size
        ' box starts disabled through cbSplit_SelectedIndexChanged.
        cbSplit.SelectedIndex = 9
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        InitializeArchiveAttributes()

        ' The progress form receives ZipAttributes, which must already be filled, and is told to
        ' store paths relative.
        frmProgrform = New ArchiverWithProgressForm("Archiving ", ZipAttributes, ArchiverWithProgressForm.StorePathsEnum.Relative)

        ' The attributes are read from the controls before this dialog is hidden; after it, only
        ' ZipAttributes and the shared archive name carry the choices. It is closed once the
        ' archive is written, which ends the program when the dialog is its main window.
        Me.Hide()
        frmProgrform.Show()
        frmProgrform.ArchivateOrUpdate()
        frmProgrform.Dispose()
        Me.Close()
    End Sub

    Private Sub InitializeHashTable()
        ' The list built by the constructor is handed over as is, with folders already turned into
        ' wildcard entries.
        ZipAttributes.FilesToCompressProperty = Files
    End Sub

    Private Sub InitializeArchiveAttributes()

        ' Created first because every following step writes into this object.
        ZipAttributes = New ArchiverAttributes
        Me.CompressionAction() 'find out what action was chosen (add or move)

        ArchiverAttributes.ArchiveNameProperty = txtFileName.Text
        ' The password is shared as well, so an unticked Password box clears what was set.
        If Not cbxPassword.Checked Then ArchiverAttributes.PasswordProperty = ""
        Me.CompressionMethodAndLevelAttributes()

        ZipAttributes.IncludeSubfoldersProperty = cbSubfolders.Checked
        Me.InitializeHashTable()
        Me.InitializeSpanning()

    End Sub

    Private Sub InitializeSpanning()
        ' Spanning is switched on before the Select and only case 9 turns it off, so an index
        ' outside 0 to 9 leaves it on without setting a size.
        ZipAttributes.AllowSpanningProperty = True
        Select Case cbSplit.SelectedIndex
            Case 0
                ZipAttributes.SpanningValueProperty = 1000000
            Case 1 'Now to 1.2 MB spanning
                ZipAttributes.SpanningValueProperty = 1200000
            Case 2 '1.4 MB spanning
                ZipAttributes.SpanningValueProperty = 1400000
            Case 3 '2.8 MB spanning
                ZipAttributes.SpanningValueProperty = 2800000
            Case 4 '100 MB spanning
                ZipAttributes.SpanningValueProperty = 100000000
            Case 5 '200 MB spanning
                ZipAttributes.SpanningValueProperty = 200000000
            Case 6 '650 MB spanning
                ZipAttributes.SpanningValueProperty = 650000000
            Case 7 '700 MB spanning
                ZipAttributes.SpanningValueProperty = 700000000
            Case 8 'A custom value was used for spanning
                ' The custom size is in KBytes, e.g. 1400 gives 1,400,000 bytes; MaxLength 6 caps
                ' it at 999,999,000. Val reads the leading digits, so an emptied box gives 0, which
                ' splits nothing.
                ZipAttributes.SpanningValueProperty = Int(Val(txtSize.Text)) * 1000
            Case 9 'No spanning
                ZipAttributes.AllowSpanningProperty = False
                ZipAttributes.SpanningValueProperty = 0
        End Select
    End Sub

    Private Sub CompressionAction()
        ' The index itself is stored, so the order of the cbAction items must match the values the
        ' archiver reads.
        ZipAttributes.CompressionActionProperty = cbAction.SelectedIndex
    End Sub

    Private Sub CompressionMethodAndLevelAttributes()
        ' These defaults remain only when a list has no selection.
        Dim CompressionLevel As Xceed.Compression.CompressionLevel = Xceed.Compression.CompressionLevel.Highest
        Dim CompressionMethod As Xceed.Compression.CompressionMethod = Xceed.Compression.CompressionMethod.Deflated64


        Select Case cbCompressionMethod.SelectedIndex
            Case 0
                CompressionMethod = Xceed.Compression.CompressionMethod.Deflated
            Case 1
                CompressionMethod = Xceed.Compression.CompressionMethod.BZip2
            Case 2
                CompressionMethod = Xceed.Compression.CompressionMethod.BWT
            Case 3
                CompressionMethod = Xceed.Compression.CompressionMethod.PPMd
        End Select

        ' The level is picked after the method because case 0 upgrades Deflated to Deflated64. For
        ' example, method index 0 with level index 0 gives Deflated64 at Highest, and with level
        ' index 1 gives plain Deflated at Highest. The level list is disabled for other methods,
        ' but its index is still read, so BZip2 with level index 3 gets Lowest.
        Select Case cbCompression.SelectedIndex
            Case 0 'Enhanced Deflation
                CompressionLevel = Xceed.Compression.CompressionLevel.Highest
                If CompressionMethod = Xceed.Compression.CompressionMethod.Deflated Then
                    CompressionMethod = Xceed.Compression.CompressionMethod.Deflated64
                End If
            Case 1 'Normal Deflation
                CompressionLevel = Xceed.Compression.CompressionLevel.Highest
            Case 2 'Normal
                CompressionLevel = Xceed.Compression.CompressionLevel.Normal
            Case 3 'Fast
                CompressionLevel = Xceed.Compression.CompressionLevel.Lowest
            Case 4 'SuperFast - more like STORE
                CompressionLevel = Xceed.Compression.CompressionLevel.None
        End Select

        SetMethodAndLevel(CompressionLevel, CompressionMethod)
    End Sub

    ''' <summary>
    ''' The enum values widen to Integer here and are stored as plain numbers.
    ''' </summary>
    Private Sub SetMethodAndLevel(ByVal Level As Integer, ByVal Method As Integer)
        ZipAttributes.CompressionLevelProperty = Level
        ZipAttributes.CompressionMethodProperty = Method
    End Sub
    Private Sub btnPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPassword.Click
        Dim frmpassword As New frmSetPassword
        frmpassword.ShowDialog()
    End Sub

    Private Sub cbxPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxPassword.CheckedChanged
        If cbxPassword.Checked = True Then
            btnPassword.Enabled = True
        Else
            btnPassword.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clears the shared password so a later archive in the same process does not pick it up.
        ArchiverAttributes.PasswordProperty = ""
        Me.Dispose()
    End Sub

    Private Sub txtSize_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSize.KeyPress
        ' The key is not suppressed. Any non-digit, Backspace included, flags err, and
        ' txtSize_KeyUp then empties the whole box.
        If Char.IsDigit(e.KeyChar) = False Then
            errProvider.SetError(txtSize, "Input only numbers!")
            err = True
        Else
            errProvider.SetError(txtSize, "")
        End If
    End Sub

    Private Sub cbSplit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSplit.SelectedIndexChanged
        If cbSplit.SelectedIndex = 8 Then
            txtSize.Enabled = True
        Else
            txtSize.Enabled = False
        End If
    End Sub

    Private Sub ShellCompress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Passes the shared archive name, which holds the value InitializeArchiveAttributes
        ' stored, not the text box contents.
        RaiseEvent finishedArchiving(ArchiverAttributes.ArchiveNameProperty)
    End Sub

    Private Sub txtSize_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSize.KeyUp
        ' Clears the entire text, not just the rejected character, since the flag only records
        ' that a non-digit was typed.
        If err = True Then
            txtSize.Text = ""
            err = False 'reset error-checking variable
        End If
    End Sub

    Private Sub brnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brnNew.Click
        ' The save dialog picks a new archive path and btnOpen_Click an existing one. Both start
        ' in the same folder and write into txtFileName, which InitializeArchiveAttributes reads.
        saveArchive.InitialDirectory = startFolderType
        If saveArchive.ShowDialog = DialogResult.OK Then
            txtFileName.Text = saveArchive.FileName
        End If
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        openArchive.InitialDirectory = startFolderType
        If openArchive.ShowDialog = DialogResult.OK Then
            txtFileName.Text = openArchive.FileName
        End If
    End Sub

    Private Sub cbCompressionMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCompressionMethod.SelectedIndexChanged
        ' Only the first method uses the level list. Index 0 is Deflated, which the level choice
        ' may upgrade to Deflated64.
        If cbCompressionMethod.SelectedIndex = 0 Then
            cbCompression.Enabled = True
        Else
            cbCompression.Enabled = False
        End If
    End Sub
End Class
