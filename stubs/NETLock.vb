' Stand-in for the NETLock licence check that frmMain.Trialware runs. It stands in for a licence
' server and always refuses: the status it reads is never "Registered", so the status dialog
' shows at every start. It makes no key and accepts none.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Archiver.NETLock
    Public Class Master
        Public SoftwareName As String
        Public SoftwareVersion As String
        Public SoftwareCode As String
        Public strRegStatus As String = ""

        Public Sub GetRegistrationStatus()
            strRegStatus = "Unregistered"
        End Sub
    End Class
End Namespace

''' <summary>Shows the registration status of the software that a Master describes.</summary>
Public Class frmStatus
    Inherits Form

    Public Sub New(ByVal master As Archiver.NETLock.Master)
        Text = "Registration status"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 120)
        MaximizeBox = False : MinimizeBox = False
        Dim lblStatus As New Label With {.Location = New Point(12, 12), .Size = New Size(336, 60), _
            .Text = master.SoftwareName & " " & master.SoftwareVersion & Environment.NewLine & "Status: " & master.strRegStatus}
        Dim btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.OK, .Location = New Point(273, 85)}
        Controls.Add(lblStatus)
        Controls.Add(btnClose)
        AcceptButton = btnClose
    End Sub
End Class
