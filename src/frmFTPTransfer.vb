' Uploads one local file to an FTP server inside a progress dialog, using connection settings from
' JobData. The caller sets fileName and JobData before showing the form. Load then runs Transfer
' synchronously and closes with the outcome in result. The copy's event handlers move the progress
' bar and pump messages, so Cancel can be clicked mid-upload. A confirmed Cancel sets result to
' Canceled, which the other paths never overwrite.
Imports Xceed.Zip
Imports Xceed.Ftp
Imports Xceed.FileSystem

Public Class frmFTPTransfer
    Inherits System.Windows.Forms.Form

    Public fileName As String


#Region " --- Members --- "
    Public JobData As frmMain.JobDataStruct

#End Region

    ''' <summary>
    ''' Outcome read by the caller after the dialog closes; written by Cancel, the item-exception
    ''' handler and Load.
    ''' </summary>
    Public result As ResultType

    Public Enum ResultType As Integer
        Success = 0
        mError = -1
        Canceled = 1
        NoFiles = 2
    End Enum

    ''' <summary>
    ''' Size of the file being uploaded, set before the copy starts; it is the denominator of the
    ''' byte percentage.
    ''' </summary>
    Private TotalBytes As Long

#Region " --- Form events --- "

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnCancel.Click

        If MessageBox.Show(Me, _
                "Are you sure you want to cancel the FTP Transfer ?", _
                "FTP Transfer", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then

            Exit Sub

        End If

        ' The caller's ShowDialog returns Abort for a confirmed cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        result = ResultType.Canceled
        Me.Close()

    End Sub

    ''' <summary>
    ''' The dialog is shown and painted before Transfer runs, because the upload blocks the UI
    ''' thread until it returns. The form then closes itself. A Cancel confirmed meanwhile keeps
    ''' its result.
    ''' </summary>
    Private Sub frmFTPTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Visible = True
        Me.Activate()
        Application.DoEvents()
        Dim transferred As ResultType = Transfer(fileName, JobData)
        If result <> ResultType.Canceled Then result = transferred
        Me.Close()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " --- Control events --- "


#End Region


#Region " --- Methods --- "
    Public Function Transfer(ByVal fileName As String, ByVal JobData As frmMain.JobDataStruct) As ResultType
        With JobData

            Dim connection As FtpConnection
            Dim folder As FtpFolder
            Dim e As Exception

            Try

                Me.Cursor = Cursors.WaitCursor

                If .FTPAnonymousLogon Then
                    ' Port is 21 when FTPDefPort is set, otherwise FTPPort; anonymous logon passes
                    ' no credentials.
                    connection = New FtpConnection(.FTPServer, CInt(IIf(.FTPDefPort, 21, .FTPPort)))
                Else
                    connection = New FtpConnection(.FTPServer, CInt(IIf(.FTPDefPort, 21, .FTPPort)), .FTPUserID, .FTPPassword)
                End If

                folder = New FtpFolder(connection)

                If .FTPCreateUploadFolder Then
                    Try
                        folder.CreateFolder(.FTPUploadFolder)
                    Catch ex As Exception
                        ' A folder-creation failure is kept but does not stop the upload, so an
                        ' existing folder is still usable.
                        e = ex
                    End Try
                End If

                Me.Cursor = Cursors.Default

                Dim events As New ZipEvents()

                AddHandler events.ByteProgression, AddressOf Me.m_events_ByteProgression
                AddHandler events.ItemProgression, AddressOf Me.m_events_ItemProgression
                AddHandler events.ItemException, AddressOf Me.m_events_ItemException

                Dim file As DiskFile
                Try
                    file = New DiskFile(fileName)
                    Me.TotalBytes = file.Size
                    ' The first folder object is only used for creation; the upload targets a
                    ' folder opened at FTPUploadFolder.
                    folder = New FtpFolder(connection, .FTPUploadFolder)
                    file.CopyTo(events, Nothing, folder, .FTPOverwrite)
                Catch ex As Exception
                    e = ex
                    Transfer = ResultType.mError
                    ' A canceled copy also ends here, and Load keeps Canceled rather than this
                    ' value.
                    Exit Function
                End Try

                Transfer = ResultType.Success

            Catch ex As Exception

                Me.Cursor = Cursors.Default

                Transfer = ResultType.mError
            End Try

        End With

    End Function

    Public Sub m_events_ItemProgression(ByVal sender As Object, ByVal e As ItemProgressionEventArgs)
        ' Updates only for a current item with a percentage no higher than 100.
        If Not e.CurrentItem Is Nothing And e.AllItems.Percent <= 100 Then
            Application.DoEvents()
            Me.pbProgress.Value = e.AllItems.Percent
        End If
    End Sub

    Private Sub m_events_ByteProgression(ByVal sender As Object, ByVal e As Xceed.FileSystem.ByteProgressionEventArgs)

        Try

            If Me.TotalBytes > 0 Then
                ' Example: 500,000 of 2,000,000 bytes gives 50,000,000 / 2,000,000 = 25 percent.
                ' The TotalBytes check skips empty files, and any exception here is ignored so
                ' progress display never stops the upload.
                Me.pbProgress.Value = Math.Round((e.AllFilesBytes.Processed * 100) / Me.TotalBytes)
                Application.DoEvents()
            End If

        Catch ex As Exception
        End Try
        ' A Cancel confirmed during the DoEvents above stops the upload.
        If Me.result = ResultType.Canceled Then Throw New OperationCanceledException()
    End Sub
    Private Sub m_events_ItemException(ByVal sender As Object, ByVal e As Xceed.FileSystem.ItemExceptionEventArgs)
        ' Abort ends the whole copy, which surfaces in Transfer as an exception.
        e.Action = ItemExceptionAction.Abort
        If Me.result <> ResultType.Canceled Then Me.result = ResultType.mError
    End Sub

#End Region

    
End Class
