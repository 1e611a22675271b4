' Stand-in for Xceed.Ftp, the FTP part of the Xceed library (commercial, served by no registry):
' a connection to a server, its folders and the upload of a disk file into one, done by the
' framework's FtpWebRequest. Only the members the project calls. A refused login raises an
' FtpException whose message holds "Login incorrect".
Imports System.IO
Imports System.Net
Imports Xceed.FileSystem

Namespace Xceed.Ftp

    Public Class FtpException
        Inherits FileSystemIOException
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class FtpConnection
        Friend ReadOnly Server As String
        Friend ReadOnly Port As Integer
        Friend ReadOnly Credentials As NetworkCredential

        Public Sub New(ByVal hostName As String, ByVal port As Integer)
            Me.New(hostName, port, "anonymous", "guest")
        End Sub

        Public Sub New(ByVal hostName As String, ByVal port As Integer, ByVal userName As String, ByVal password As String)
            Server = hostName : Me.Port = port : Credentials = New NetworkCredential(userName, password)
        End Sub

        Friend Function Uri(ByVal path As String) As Uri
            Dim parts() As String = path.Replace("\", "/").Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
            Return New Uri("ftp://" & Server & ":" & Port & "/" & String.Join("/", Array.ConvertAll(parts, AddressOf System.Uri.EscapeDataString)))
        End Function

        ''' <summary>Sends one request; the server's refusal becomes an FtpException.</summary>
        Friend Function Send(ByVal path As String, ByVal method As String, Optional ByVal upload As Byte() = Nothing) As String
            Dim request As FtpWebRequest = CType(WebRequest.Create(Uri(path)), FtpWebRequest)
            request.Method = method
            request.Credentials = Credentials
            request.UsePassive = True
            request.KeepAlive = False
            Try
                If upload IsNot Nothing Then
                    Using s As Stream = request.GetRequestStream()
                        s.Write(upload, 0, upload.Length)
                    End Using
                End If
                Using response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse), reader As New StreamReader(response.GetResponseStream())
                    Return reader.ReadToEnd()
                End Using
            Catch ex As WebException
                Dim response As FtpWebResponse = TryCast(ex.Response, FtpWebResponse)
                If response IsNot Nothing AndAlso response.StatusCode = FtpStatusCode.NotLoggedIn Then
                    Throw New FtpException("530 Login incorrect.", ex)
                End If
                Throw New FtpException(If(response IsNot Nothing, response.StatusDescription, ex.Message), ex)
            End Try
        End Function

        Public Sub TestConnection()
            Send("", WebRequestMethods.Ftp.PrintWorkingDirectory)
        End Sub

        ''' <summary>
        ''' Does nothing in this stub. Send turns KeepAlive off, so each request already closes its
        ''' own connection, while the real library closes its open connections here.
        ''' </summary>
        Public Sub CloseConnections()
        End Sub
    End Class

    Public Class FtpFile
        Inherits AbstractFile
        Private ReadOnly connection As FtpConnection
        Private ReadOnly path As String

        Public Sub New(ByVal connection As FtpConnection, ByVal path As String)
            Me.connection = connection : Me.path = path.Replace("\", "/").Trim("/"c)
        End Sub

        Protected Overrides Property DoAttributes() As FileAttributes
            Get
                Return FileAttributes.Normal
            End Get
            Set(ByVal value As FileAttributes)
            End Set
        End Property
        Protected Overrides Sub DoCreate(ByVal session As FileSystemEventsSession)
            connection.Send(path, WebRequestMethods.Ftp.UploadFile, New Byte() {})
        End Sub
        Protected Overrides Property DoCreationDateTime() As Date
            Get
                Return DoLastWriteDateTime
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Friend Overrides Sub DoDelete(ByVal session As FileSystemEventsSession)
            connection.Send(path, WebRequestMethods.Ftp.DeleteFile)
        End Sub
        Protected Overrides ReadOnly Property DoExists() As Boolean
            Get
                Dim folder As String = IO.Path.GetDirectoryName(path)
                Try
                    Dim names() As String = connection.Send(folder, WebRequestMethods.Ftp.ListDirectory).Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                    Return Array.Exists(names, Function(n) IO.Path.GetFileName(n.Trim()) = DoName)
                Catch ex As FtpException
                    Return False
                End Try
            End Get
        End Property
        Protected Overrides ReadOnly Property DoFullName() As String
            Get
                Return "/" & path
            End Get
        End Property
        Protected Overrides Property DoLastAccessDateTime() As Date
            Get
                Return DoLastWriteDateTime
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        ''' <summary>
        ''' In this stub, every date of an FTP file is the current time and setting one is ignored,
        ''' unlike the real library, which reports the date the server lists.
        ''' </summary>
        Protected Overrides Property DoLastWriteDateTime() As Date
            Get
                Return Date.Now
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Overrides Property DoName() As String
            Get
                Return IO.Path.GetFileName(path)
            End Get
            Set(ByVal value As String)
                Throw New NotSupportedException()
            End Set
        End Property
        Protected Overrides ReadOnly Property DoParentFolder() As AbstractFolder
            Get
                Return New FtpFolder(connection, IO.Path.GetDirectoryName(path))
            End Get
        End Property
        Protected Overrides Sub DoRefresh(ByVal session As FileSystemEventsSession)
        End Sub
        Protected Overrides ReadOnly Property DoRootFolder() As AbstractFolder
            Get
                Return New FtpFolder(connection)
            End Get
        End Property
        Public Overrides Function IsSameAs(ByVal target As FileSystemItem) As Boolean
            Return TypeOf target Is FtpFile AndAlso target.FullName = FullName
        End Function
        ''' <summary>
        ''' Always 0 in this stub, unlike the real library, which gives the file's size on the
        ''' server. CopyTo therefore sets a byte total of zero for an FTP file.
        ''' </summary>
        Protected Overrides ReadOnly Property DoSize() As Long
            Get
                Return 0
            End Get
        End Property
        ''' <summary>
        ''' An FTP file cannot be downloaded in this stub: copying one away fails with
        ''' NotSupportedException, while the real library reads it from the server.
        ''' </summary>
        Friend Overrides Function OpenReadStream() As Stream
            Throw New NotSupportedException()
        End Function
        Friend Overrides Function OpenWriteStream(ByVal lastWrite As Date) As Stream
            Return New ClosingStream(Sub(data) connection.Send(path, WebRequestMethods.Ftp.UploadFile, data))
        End Function
    End Class

    Public Class FtpFolder
        Inherits AbstractFolder
        Private ReadOnly connection As FtpConnection
        Private ReadOnly path As String

        Public Sub New(ByVal connection As FtpConnection)
            Me.New(connection, "")
        End Sub

        Public Sub New(ByVal connection As FtpConnection, ByVal folderName As String)
            Me.connection = connection : path = If(folderName, "").Replace("\", "/").Trim("/"c)
        End Sub

        Private Function Combine(ByVal name As String) As String
            Return (path & "/" & name.Replace("\", "/")).Trim("/"c)
        End Function

        Protected Overrides Property DoAttributes() As FileAttributes
            Get
                Return FileAttributes.Directory
            End Get
            Set(ByVal value As FileAttributes)
            End Set
        End Property
        Protected Overrides Sub DoCreate(ByVal session As FileSystemEventsSession)
            connection.Send(path, WebRequestMethods.Ftp.MakeDirectory)
        End Sub
        Protected Overrides Property DoCreationDateTime() As Date
            Get
                Return Date.Now
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Friend Overrides Sub DoDelete(ByVal session As FileSystemEventsSession)
            connection.Send(path, WebRequestMethods.Ftp.RemoveDirectory)
        End Sub
        Protected Overrides ReadOnly Property DoExists() As Boolean
            Get
                Try
                    connection.Send(path & "/", WebRequestMethods.Ftp.ListDirectory)
                    Return True
                Catch ex As FtpException
                    Return False
                End Try
            End Get
        End Property
        Protected Overrides ReadOnly Property DoFullName() As String
            Get
                Return "/" & path
            End Get
        End Property
        Protected Overrides Property DoLastAccessDateTime() As Date
            Get
                Return Date.Now
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Overrides Property DoLastWriteDateTime() As Date
            Get
                Return Date.Now
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Overrides Property DoName() As String
            Get
                Return IO.Path.GetFileName(path)
            End Get
            Set(ByVal value As String)
                Throw New NotSupportedException()
            End Set
        End Property
        Protected Overrides ReadOnly Property DoParentFolder() As AbstractFolder
            Get
                If path = "" Then Return Nothing
                Return New FtpFolder(connection, IO.Path.GetDirectoryName(path))
            End Get
        End Property
        Protected Overrides Sub DoRefresh(ByVal session As FileSystemEventsSession)
        End Sub
        Protected Overrides ReadOnly Property DoRootFolder() As AbstractFolder
            Get
                Return New FtpFolder(connection)
            End Get
        End Property
        Public Overrides Function IsSameAs(ByVal target As FileSystemItem) As Boolean
            Return TypeOf target Is FtpFolder AndAlso target.FullName = FullName
        End Function
        ''' <summary>
        ''' Listing an FTP folder always gives nothing in this stub, unlike the real library, which
        ''' lists the server folder. GetFiles and GetFolders on it therefore return empty arrays,
        ''' and CopyFilesTo or MoveFilesTo from it does nothing.
        ''' </summary>
        Protected Overrides Function DoGetChildItems(ByVal session As FileSystemEventsSession) As FileSystemItem()
            Return New FileSystemItem() {}
        End Function
        Protected Overrides Function DoGetFile(ByVal session As FileSystemEventsSession, ByVal fileName As String) As AbstractFile
            Return New FtpFile(connection, Combine(fileName))
        End Function
        Protected Overrides Function DoGetFolder(ByVal session As FileSystemEventsSession, ByVal folderName As String) As AbstractFolder
            Return New FtpFolder(connection, Combine(folderName))
        End Function
    End Class
End Namespace
