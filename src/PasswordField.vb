''' <summary>
''' Results reach the caller through events, not DialogResult, because btnOk sets no DialogResult.
''' </summary>
Public Class PasswordField
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


    Public Event InputFailled()
    ''' <summary>
    ''' Cancel raises InputFailled before disposing, so handlers run while the form still exists.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent InputFailled()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The event has a parameter which is the correct password button
    ''' has to return if OK is clicked.
    ''' </summary>
    ''' <param name="pass">The string containing the password of the archive
    ''' that has to be evaluated.</param>
    ''' <remarks></remarks>
    Public Event PasswordOk(ByVal pass As String)
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' An empty password never raises PasswordOk; the form stays open for another try.
        If txtPassword.Text <> "" Then
            RaiseEvent PasswordOk(txtPassword.Text)
            Me.Close()
        Else
            MsgBox("Input password please.", MsgBoxStyle.Exclamation, "LS Archiver")
        End If
    End Sub

End Class
