Public Class RenameDialog
    Inherits System.Windows.Forms.Form

    Public Event RenameArchive(ByVal newName As String)

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The OK button's DialogResult closes the dialog after this event is raised. The text is
        ' passed as typed, including empty text or the default.
        RaiseEvent RenameArchive(txtName.Text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
