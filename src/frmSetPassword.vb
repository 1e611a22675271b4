''' <summary>
''' The password dialog of the Add and compress dialogs is PasswordField; its OK keeps the password
''' in ArchiverAttributes.PasswordProperty for the archive that is made next.
''' </summary>
Public Class frmSetPassword
    Inherits PasswordField

    Private Sub frmSetPassword_PasswordOk(ByVal pass As String) Handles MyBase.PasswordOk
        ArchiverAttributes.PasswordProperty = pass
    End Sub
End Class
