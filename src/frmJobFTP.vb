' Edits the FTP upload settings of a job in a modal dialog. The caller fills JobData before the
' form loads. Load copies its FTP fields into the controls. OK writes the control values back into
' JobData and closes with DialogResult.OK, while Cancel closes without writing. The CheckedChanged
' handlers enable or disable dependent controls, and the test button connects through Xceed.Ftp
' using the current control values, so settings can be tried before they are saved.
#Region " Imports "

Imports Xceed.Ftp

#End Region

Partial Public Class frmJobFTP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the form is shown, because Load reads every FTP field from it; after OK
    ''' the caller reads the edited values back from here.
    ''' </summary>
    Public JobData As frmMain.JobDataStruct

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        OpenHelp()
    End Sub

    ''' <summary>
    ''' Setting a Checked property raises its CheckedChanged handler only when the value differs
    ''' from the designer's initial state; that is what brings dependent controls' enabled state in
    ''' line with the loaded data. Assigning nudPort.Value throws if FTPPort lies outside the
    ''' control's Minimum and Maximum.
    ''' </summary>
    Private Sub frmJobFTP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With JobData
            chkUpload.Checked = .FTP
            txtFTPServer.Text = .FTPServer
            txtUploadFolder.Text = .FTPUploadFolder
            chkDefPort.Checked = .FTPDefPort
            nudPort.Value = .FTPPort
            chkAnonymousLogon.Checked = .FTPAnonymousLogon
            txtUserID.Text = .FTPUserID
            txtPassword.Text = .FTPPassword
            chkCreateUploadFolder.Checked = .FTPCreateUploadFolder
            chkOverwrite.Checked = .FTPOverwrite
            ' FTPDeleteFile is held in the checkbox named chkRecycleBin, both here and in
            ' btnOK_Click.
            chkRecycleBin.Checked = .FTPDeleteFile
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With JobData
            .FTP = chkUpload.Checked
            .FTPServer = txtFTPServer.Text
            .FTPUploadFolder = txtUploadFolder.Text
            .FTPDefPort = chkDefPort.Checked
            ' nudPort.Value is a Decimal, and CInt rounds any fraction to an integer.
            .FTPPort = CInt(nudPort.Value)
            .FTPAnonymousLogon = chkAnonymousLogon.Checked
            .FTPUserID = txtUserID.Text
            .FTPPassword = txtPassword.Text
            .FTPCreateUploadFolder = chkCreateUploadFolder.Checked
            .FTPOverwrite = chkOverwrite.Checked
            .FTPDeleteFile = chkRecycleBin.Checked
        End With

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unchecking upload greys out the other FTP settings and the test button, but their values are
    ''' still saved on OK.
    ''' </summary>
    Private Sub chkUpload_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUpload.CheckedChanged
        Dim Check As Boolean
        Check = chkUpload.Checked
        gbUploadServer.Enabled = Check
        gbSiteLogon.Enabled = Check
        btnTest.Enabled = Check
        chkCreateUploadFolder.Enabled = Check
        chkOverwrite.Enabled = Check
        chkRecycleBin.Enabled = Check
    End Sub

    Private Sub chkDefPort_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefPort.CheckedChanged
        lblPort.Enabled = Not (chkDefPort.Checked)
        nudPort.Enabled = Not (chkDefPort.Checked)
    End Sub

    Private Sub chkAnonymousLogon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAnonymousLogon.CheckedChanged
        Dim Check As Boolean
        Check = Not (chkAnonymousLogon.Checked)
        lblUserID.Enabled = Check
        txtUserID.Enabled = Check
        lblPassword.Enabled = Check
        txtPassword.Enabled = Check
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Dim Con As FtpConnection
        Dim Port As Integer
        Dim Server As String
        Server = txtFTPServer.Text
        If chkDefPort.Checked Then
            ' 21 is the standard FTP control port, used whenever the default-port box is checked,
            ' whatever nudPort shows.
            Port = 21
        Else
            Port = nudPort.Value
        End If
        If chkAnonymousLogon.Checked Then
            Con = New FtpConnection(Server, Port)
        Else
            Con = New FtpConnection(Server, Port, txtUserID.Text, txtPassword.Text)
        End If
        Cursor = Windows.Forms.Cursors.WaitCursor
        Try
            Con.TestConnection()
            Con.CloseConnections()
        Catch Ex As Exception
            Cursor = Windows.Forms.Cursors.Default
            Con.CloseConnections()
            ' The only failure told apart is a message containing "login incorrect", matched
            ' case-insensitively; every other error gets the generic text.
            If Ex.Message.ToLower.IndexOf("login incorrect") >= 0 Then
                MessageBox.Show(Me, "Connection failed - incorrect login", "FTP Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(Me, "Connection failed", "FTP Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        End Try
        Cursor = Windows.Forms.Cursors.Default
        MessageBox.Show(Me, "Connected successfully", "FTP Test", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' JobData is left untouched, so the caller keeps its previous settings.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
