' Stand-in for Simple MAPI, the system's mail client interface. Send writes the message, with its
' attachments, as an .eml file into the pickup folder named by the MAIL_PICKUP_FOLDER environment
' setting; without that folder Logon returns False, as when no mail client is installed.
Imports System.IO
Imports System.Net.Mail

Public Class Mapi
    Private ReadOnly attachments As New List(Of String)
    Private folder As String

    Public Function Logon(ByVal ownerHandle As IntPtr) As Boolean
        folder = Environment.GetEnvironmentVariable("MAIL_PICKUP_FOLDER")
        Return Not String.IsNullOrEmpty(folder) AndAlso Directory.Exists(folder)
    End Function

    Public Sub Reset()
        attachments.Clear()
    End Sub

    Public Sub Attach(ByVal file As String)
        attachments.Add(file.Replace("\", Path.DirectorySeparatorChar))
    End Sub

    ''' <summary>Returns 0 when the message was written, another code when it was not.</summary>
    Public Function Send(ByVal subject As String, ByVal body As String, ByVal showDialog As Boolean) As Integer
        Try
            Dim address As String = Environment.UserName & "@localhost"
            Using message As New MailMessage(address, address, subject, body)
                For Each file As String In attachments
                    message.Attachments.Add(New Attachment(file))
                Next
                Dim client As New SmtpClient("localhost") With {.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = folder}
                client.Send(message)
            End Using
            Return 0
        Catch ex As Exception
            Return 2
        End Try
    End Function

    Public Sub Logoff()
        folder = Nothing
    End Sub
End Class
