' Stand-in for the Xceed.FileSystem part of the Xceed archive library (commercial, served by no
' registry): items on disk and in archives, copy operations with their events, name filters and
' the library's exceptions. Only the members the project calls; the work is done by System.IO
' here and by SharpZipLib in Xceed.Archives.vb.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Xceed.FileSystem

    Public Enum FilterScope
        File
        Folder
    End Enum

    Public Enum ItemExceptionAction
        Abort
        Ignore
    End Enum

    Public Class FileSystemIOException
        Inherits IOException
        Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class ItemIsReadOnlyException
        Inherits IOException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ItemAlreadyExistsException
        Inherits FileSystemIOException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>Chooses items by name, with * and ? as wildcards; "*.*" takes every name.</summary>
    Public MustInherit Class Filter
        Friend MustOverride Function IsMatch(ByVal item As FileSystemItem) As Boolean
    End Class

    Public Class NameFilter
        Inherits Filter
        Private ReadOnly pattern As Regex
        Private ReadOnly scope As FilterScope
        Private ReadOnly matchPath As Boolean

        Public Sub New(ByVal mask As String)
            Me.New(mask, FilterScope.File)
        End Sub

        Public Sub New(ByVal mask As String, ByVal scope As FilterScope)
            Me.scope = scope
            If mask = "*.*" Then mask = "*"
            ' A mask with a folder part, such as "\docs\a.txt", is matched against the whole path.
            matchPath = mask.IndexOfAny(New Char() {"\"c, "/"c}) >= 0
            mask = mask.Replace("/", "\").TrimStart("\"c)
            pattern = New Regex("^" & Regex.Escape(mask).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
        End Sub

        Friend Overrides Function IsMatch(ByVal item As FileSystemItem) As Boolean
            If (scope = FilterScope.Folder) <> (TypeOf item Is AbstractFolder) Then Return True
            If matchPath Then Return pattern.IsMatch(item.FullName.Replace("/", "\").Trim("\"c))
            Return pattern.IsMatch(item.Name)
        End Function

        Friend Shared Function AllMatch(ByVal item As FileSystemItem, ByVal filters() As Object) As Boolean
            If filters Is Nothing Then Return True
            For Each f As Object In filters
                If f Is Nothing Then Continue For
                Dim flt As Filter = TryCast(f, Filter)
                If flt Is Nothing Then flt = New NameFilter(CStr(f))
                If Not flt.IsMatch(item) Then Return False
            Next
            Return True
        End Function
    End Class

#Region "Events"
    Public Class ItemProgressionInfo
        Friend ProcessedCount, TotalCount As Long
        Public ReadOnly Property Processed() As Long
            Get
                Return ProcessedCount
            End Get
        End Property
        Public ReadOnly Property Total() As Long
            Get
                Return TotalCount
            End Get
        End Property
        Public ReadOnly Property Percent() As Integer
            Get
                If TotalCount <= 0 Then Return 100
                Return CInt(ProcessedCount * 100 \ TotalCount)
            End Get
        End Property
    End Class

    Public Class ItemProgressionEventArgs
        Inherits EventArgs
        Public ReadOnly CurrentItem As FileSystemItem
        Public ReadOnly AllItems As ItemProgressionInfo
        Public ReadOnly UserData As Object
        Friend Sub New(ByVal item As FileSystemItem, ByVal all As ItemProgressionInfo, ByVal userData As Object)
            CurrentItem = item : AllItems = all : Me.UserData = userData
        End Sub
    End Class

    Public Class ByteProgressionEventArgs
        Inherits EventArgs
        Public ReadOnly CurrentItem As FileSystemItem
        Public ReadOnly AllFilesBytes As ItemProgressionInfo
        Public ReadOnly UserData As Object
        Friend Sub New(ByVal item As FileSystemItem, ByVal all As ItemProgressionInfo, ByVal userData As Object)
            CurrentItem = item : AllFilesBytes = all : Me.UserData = userData
        End Sub
    End Class

    Public Class ItemExceptionEventArgs
        Inherits EventArgs
        Public ReadOnly CurrentItem As FileSystemItem
        Public ReadOnly Exception As Exception
        Public ReadOnly UserData As Object
        Public Action As ItemExceptionAction = ItemExceptionAction.Abort
        Friend Sub New(ByVal item As FileSystemItem, ByVal ex As Exception, ByVal userData As Object)
            CurrentItem = item : Exception = ex : Me.UserData = userData
        End Sub
    End Class

    Public Class FileSystemEvents
        Public Event ItemProgression(ByVal sender As Object, ByVal e As ItemProgressionEventArgs)
        Public Event ByteProgression(ByVal sender As Object, ByVal e As ByteProgressionEventArgs)
        Public Event ItemException(ByVal sender As Object, ByVal e As ItemExceptionEventArgs)

        Friend Sub OnItemProgression(ByVal e As ItemProgressionEventArgs)
            RaiseEvent ItemProgression(Me, e)
        End Sub
        Friend Sub OnByteProgression(ByVal e As ByteProgressionEventArgs)
            RaiseEvent ByteProgression(Me, e)
        End Sub
        Friend Sub OnItemException(ByVal e As ItemExceptionEventArgs)
            RaiseEvent ItemException(Me, e)
        End Sub
    End Class

    ''' <summary>One operation: its events, user data and the items and bytes it has done.</summary>
    Public Class FileSystemEventsSession
        Friend ReadOnly Events As FileSystemEvents
        Friend ReadOnly UserData As Object
        Friend ReadOnly Items As New ItemProgressionInfo
        Friend ReadOnly Bytes As New ItemProgressionInfo

        Public Sub New(ByVal events As FileSystemEvents, ByVal userData As Object)
            Me.Events = events : Me.UserData = userData
        End Sub

        Friend Sub ItemDone(ByVal item As FileSystemItem)
            Items.ProcessedCount += 1
            If Events IsNot Nothing Then Events.OnItemProgression(New ItemProgressionEventArgs(item, Items, UserData))
        End Sub

        Friend Sub BytesDone(ByVal item As FileSystemItem, ByVal count As Long)
            Bytes.ProcessedCount += count
            If Events IsNot Nothing Then Events.OnByteProgression(New ByteProgressionEventArgs(item, Bytes, UserData))
        End Sub

        ''' <summary>Runs one item's work; a failure goes to ItemException, whose Ignore skips the item.</summary>
        Friend Sub Run(ByVal item As FileSystemItem, ByVal work As Action)
            Try
                work()
            Catch ex As Exception When Events IsNot Nothing
                Dim e As New ItemExceptionEventArgs(item, ex, UserData)
                Events.OnItemException(e)
                If e.Action <> ItemExceptionAction.Ignore Then Throw
            End Try
        End Sub
    End Class
#End Region

#Region "Items"
    Public MustInherit Class FileSystemItem
        Protected MustOverride Property DoAttributes() As FileAttributes
        Protected MustOverride Sub DoCreate(ByVal session As FileSystemEventsSession)
        Protected MustOverride Property DoCreationDateTime() As Date
        Protected Friend MustOverride Sub DoDelete(ByVal session As FileSystemEventsSession)
        Protected MustOverride ReadOnly Property DoExists() As Boolean
        Protected MustOverride ReadOnly Property DoFullName() As String
        Protected MustOverride Property DoLastAccessDateTime() As Date
        Protected MustOverride Property DoLastWriteDateTime() As Date
        Protected MustOverride Property DoName() As String
        Protected MustOverride ReadOnly Property DoParentFolder() As AbstractFolder
        Protected MustOverride Sub DoRefresh(ByVal session As FileSystemEventsSession)
        Protected MustOverride ReadOnly Property DoRootFolder() As AbstractFolder
        Public MustOverride Function IsSameAs(ByVal target As FileSystemItem) As Boolean

        Protected Overridable Function IsPathRooted(ByVal path As String) As Boolean
            Return System.IO.Path.IsPathRooted(path)
        End Function

        ''' <summary>Copies a file to a file or into a folder; a folder with all it holds.</summary>
        Protected Friend Overridable Sub DoCopyTo(ByVal session As FileSystemEventsSession, ByVal destination As FileSystemItem, ByVal replaceExistingFiles As Boolean)
            If TypeOf Me Is AbstractFolder Then
                Dim target As AbstractFolder = CType(destination, AbstractFolder).GetFolder(Name)
                If Not target.Exists Then target.Create()
                CType(Me, AbstractFolder).CopyFiles(session, target, True, replaceExistingFiles, False, Nothing)
                Return
            End If
            Dim source As AbstractFile = CType(Me, AbstractFile)
            Dim targetFile As AbstractFile = TryCast(destination, AbstractFile)
            If targetFile Is Nothing Then targetFile = CType(destination, AbstractFolder).GetFile(Name)
            If targetFile.Exists AndAlso Not replaceExistingFiles Then
                Throw New ItemAlreadyExistsException("The item """ & targetFile.FullName & """ already exists.")
            End If
            Dim stamp As Date = LastWriteDateTime
            Using input As Stream = source.OpenReadStream(), output As Stream = targetFile.OpenWriteStream(stamp)
                Dim buffer(65535) As Byte
                Dim count As Integer = input.Read(buffer, 0, buffer.Length)
                While count > 0
                    output.Write(buffer, 0, count)
                    session.BytesDone(Me, count)
                    count = input.Read(buffer, 0, buffer.Length)
                End While
            End Using
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return DoName
            End Get
        End Property
        Public ReadOnly Property FullName() As String
            Get
                Return DoFullName
            End Get
        End Property
        Public ReadOnly Property Exists() As Boolean
            Get
                Return DoExists
            End Get
        End Property
        Public Property Attributes() As FileAttributes
            Get
                Return DoAttributes
            End Get
            Set(ByVal value As FileAttributes)
                DoAttributes = value
            End Set
        End Property
        Public Property LastWriteDateTime() As Date
            Get
                Return DoLastWriteDateTime
            End Get
            Set(ByVal value As Date)
                DoLastWriteDateTime = value
            End Set
        End Property
        Public ReadOnly Property ParentFolder() As AbstractFolder
            Get
                Return DoParentFolder
            End Get
        End Property
        Public ReadOnly Property RootFolder() As AbstractFolder
            Get
                Return DoRootFolder
            End Get
        End Property
        Public ReadOnly Property IsRoot() As Boolean
            Get
                Return DoParentFolder Is Nothing
            End Get
        End Property
        ''' <summary>The archive file an item lies in; Nothing on disk.</summary>
        Public Overridable ReadOnly Property HostFile() As AbstractFile
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>The host file's path followed by the item's full name inside it.</summary>
        Public Overridable ReadOnly Property HostedFullName() As String
            Get
                Return DoFullName
            End Get
        End Property

        Public Sub Refresh()
            DoRefresh(New FileSystemEventsSession(Nothing, Nothing))
        End Sub
        Public Sub Create()
            DoCreate(New FileSystemEventsSession(Nothing, Nothing))
        End Sub
        Public Sub Delete()
            Delete(Nothing, Nothing)
        End Sub
        Public Sub Delete(ByVal events As FileSystemEvents, ByVal userData As Object)
            Dim session As New FileSystemEventsSession(events, userData)
            session.Items.TotalCount = 1
            session.Run(Me, Sub() DoDelete(session))
            session.ItemDone(Me)
        End Sub
        Public Sub CopyTo(ByVal destination As FileSystemItem, ByVal replaceExistingFiles As Boolean)
            CopyTo(Nothing, Nothing, destination, replaceExistingFiles)
        End Sub
        Public Sub CopyTo(ByVal events As FileSystemEvents, ByVal userData As Object, ByVal destination As FileSystemItem, ByVal replaceExistingFiles As Boolean)
            Dim session As New FileSystemEventsSession(events, userData)
            session.Items.TotalCount = 1
            If TypeOf Me Is AbstractFile Then session.Bytes.TotalCount = CType(Me, AbstractFile).Size
            session.Run(Me, Sub() DoCopyTo(session, destination, replaceExistingFiles))
            session.ItemDone(Me)
        End Sub
    End Class

    Public MustInherit Class AbstractFile
        Inherits FileSystemItem
        Protected MustOverride ReadOnly Property DoSize() As Long
        Friend MustOverride Function OpenReadStream() As Stream
        ''' <summary>A stream whose content becomes the file's when it is closed.</summary>
        Friend MustOverride Function OpenWriteStream(ByVal lastWrite As Date) As Stream

        Public ReadOnly Property Size() As Long
            Get
                Return DoSize
            End Get
        End Property
    End Class

    Public MustInherit Class AbstractFolder
        Inherits FileSystemItem
        Protected MustOverride Function DoGetChildItems(ByVal session As FileSystemEventsSession) As FileSystemItem()
        Protected MustOverride Function DoGetFile(ByVal session As FileSystemEventsSession, ByVal fileName As String) As AbstractFile
        Protected MustOverride Function DoGetFolder(ByVal session As FileSystemEventsSession, ByVal folderName As String) As AbstractFolder

        Protected Overridable Sub BuildList(ByVal session As FileSystemEventsSession, ByVal destination As FileSystemItem, ByVal forward As Boolean, ByVal recursive As Boolean, ByVal includeFolders As Boolean, ByVal filters() As Filter)
        End Sub

        Public Function GetFile(ByVal fileName As String) As AbstractFile
            Return DoGetFile(New FileSystemEventsSession(Nothing, Nothing), fileName)
        End Function
        Public Function GetFolder(ByVal folderName As String) As AbstractFolder
            Return DoGetFolder(New FileSystemEventsSession(Nothing, Nothing), folderName)
        End Function
        Public Function CreateFolder(ByVal folderName As String) As AbstractFolder
            Dim folder As AbstractFolder = GetFolder(folderName)
            If Not folder.Exists Then folder.Create()
            Return folder
        End Function

        ''' <summary>The items below this folder, each with the path relative to it.</summary>
        Private Sub Collect(ByVal recursive As Boolean, ByVal relative As String, ByVal list As List(Of KeyValuePair(Of String, FileSystemItem)))
            Dim children() As FileSystemItem = DoGetChildItems(New FileSystemEventsSession(Nothing, Nothing))
            For Each item As FileSystemItem In children
                If TypeOf item Is AbstractFile Then list.Add(New KeyValuePair(Of String, FileSystemItem)(relative, item))
            Next
            For Each item As FileSystemItem In children
                If TypeOf item Is AbstractFolder Then
                    list.Add(New KeyValuePair(Of String, FileSystemItem)(relative, item))
                    If recursive Then CType(item, AbstractFolder).Collect(True, relative & item.Name & "\", list)
                End If
            Next
        End Sub

        Private Function Gather(ByVal recursive As Boolean, ByVal files As Boolean, ByVal filters() As Object) As List(Of KeyValuePair(Of String, FileSystemItem))
            Dim all As New List(Of KeyValuePair(Of String, FileSystemItem))
            Collect(recursive, "", all)
            Return all.FindAll(Function(p) (TypeOf p.Value Is AbstractFile) = files AndAlso NameFilter.AllMatch(p.Value, filters))
        End Function

        Public Function GetFiles(ByVal recursive As Boolean, ByVal ParamArray filters() As Object) As AbstractFile()
            Return Gather(recursive, True, filters).ConvertAll(Function(p) CType(p.Value, AbstractFile)).ToArray()
        End Function
        Public Function GetFiles(ByVal events As FileSystemEvents, ByVal userData As Object, ByVal recursive As Boolean, ByVal ParamArray filters() As Object) As AbstractFile()
            Return GetFiles(recursive, filters)
        End Function
        Public Function GetFolders(ByVal recursive As Boolean, ByVal ParamArray filters() As Object) As AbstractFolder()
            Return Gather(recursive, False, filters).ConvertAll(Function(p) CType(p.Value, AbstractFolder)).ToArray()
        End Function

        Friend Sub CopyFiles(ByVal session As FileSystemEventsSession, ByVal destination As AbstractFolder, ByVal recursive As Boolean, ByVal replace As Boolean, ByVal move As Boolean, ByVal filters() As Object)
            Dim files As List(Of KeyValuePair(Of String, FileSystemItem)) = Gather(recursive, True, filters)
            session.Items.TotalCount += files.Count
            For Each p As KeyValuePair(Of String, FileSystemItem) In files
                session.Bytes.TotalCount += CType(p.Value, AbstractFile).Size
            Next
            For Each p As KeyValuePair(Of String, FileSystemItem) In files
                Dim item As FileSystemItem = p.Value
                session.Run(item, Sub()
                                      Dim target As AbstractFolder = destination
                                      If p.Key <> "" Then target = destination.CreateFolder(p.Key.TrimEnd("\"c))
                                      item.DoCopyTo(session, target, replace)
                                      If move Then item.DoDelete(session)
                                  End Sub)
                session.ItemDone(item)
            Next
        End Sub

        Public Sub CopyFilesTo(ByVal events As FileSystemEvents, ByVal userData As Object, ByVal destinationFolder As AbstractFolder, ByVal recursive As Boolean, ByVal replaceExistingFiles As Boolean, ByVal ParamArray filters() As Object)
            CopyFiles(New FileSystemEventsSession(events, userData), destinationFolder, recursive, replaceExistingFiles, False, filters)
        End Sub
        Public Sub MoveFilesTo(ByVal events As FileSystemEvents, ByVal userData As Object, ByVal destinationFolder As AbstractFolder, ByVal recursive As Boolean, ByVal replaceExistingFiles As Boolean, ByVal ParamArray filters() As Object)
            CopyFiles(New FileSystemEventsSession(events, userData), destinationFolder, recursive, replaceExistingFiles, True, filters)
        End Sub
    End Class

    ''' <summary>A stream kept in memory that hands its bytes on when it is closed.</summary>
    Friend Class ClosingStream
        Inherits MemoryStream
        Private ReadOnly onClose As Action(Of Byte())
        Private closed As Boolean
        Public Sub New(ByVal onClose As Action(Of Byte()))
            Me.onClose = onClose
        End Sub
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso Not closed Then
                closed = True
                onClose(ToArray())
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Friend Module DiskPaths
        ''' <summary>A path as this system writes it: "\" becomes "/" where that is the separator.</summary>
        Friend Function Local(ByVal path As String) As String
            If path Is Nothing Then Return ""
            If IO.Path.DirectorySeparatorChar = "/"c Then Return path.Replace("\", "/")
            Return path
        End Function

        Friend Function Parent(ByVal path As String) As DiskFolder
            Dim dir As String = IO.Path.GetDirectoryName(Local(path).TrimEnd("/"c, "\"c))
            If String.IsNullOrEmpty(dir) Then Return Nothing
            Return New DiskFolder(dir)
        End Function
    End Module

    Public Class DiskFile
        Inherits AbstractFile
        Private ReadOnly path As String

        Public Sub New(ByVal fullName As String)
            path = DiskPaths.Local(fullName)
        End Sub

        Protected Overrides Property DoAttributes() As FileAttributes
            Get
                Return File.GetAttributes(path)
            End Get
            Set(ByVal value As FileAttributes)
                File.SetAttributes(path, value)
            End Set
        End Property
        Protected Overrides Sub DoCreate(ByVal session As FileSystemEventsSession)
            File.Create(path).Close()
        End Sub
        Protected Overrides Property DoCreationDateTime() As Date
            Get
                Return File.GetCreationTime(path)
            End Get
            Set(ByVal value As Date)
                File.SetCreationTime(path, value)
            End Set
        End Property
        Protected Friend Overrides Sub DoDelete(ByVal session As FileSystemEventsSession)
            File.Delete(path)
        End Sub
        Protected Overrides ReadOnly Property DoExists() As Boolean
            Get
                Return File.Exists(path)
            End Get
        End Property
        Protected Overrides ReadOnly Property DoFullName() As String
            Get
                Return path
            End Get
        End Property
        Protected Overrides Property DoLastAccessDateTime() As Date
            Get
                Return File.GetLastAccessTime(path)
            End Get
            Set(ByVal value As Date)
                File.SetLastAccessTime(path, value)
            End Set
        End Property
        Protected Overrides Property DoLastWriteDateTime() As Date
            Get
                Return File.GetLastWriteTime(path)
            End Get
            Set(ByVal value As Date)
                File.SetLastWriteTime(path, value)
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
                Return DiskPaths.Parent(path)
            End Get
        End Property
        ''' <summary>
        ''' Refresh does nothing in this stub. Every disk property here reads the file system anew
        ''' on each call, so there is no cached information to reload. The real library's items keep
        ''' their information until Refresh is called.
        ''' </summary>
        Protected Overrides Sub DoRefresh(ByVal session As FileSystemEventsSession)
        End Sub
        Protected Overrides ReadOnly Property DoRootFolder() As AbstractFolder
            Get
                Return New DiskFolder(IO.Path.GetPathRoot(IO.Path.GetFullPath(path)))
            End Get
        End Property
        Public Overrides Function IsSameAs(ByVal target As FileSystemItem) As Boolean
            Return TypeOf target Is DiskFile AndAlso String.Equals(IO.Path.GetFullPath(path), IO.Path.GetFullPath(target.FullName))
        End Function
        Protected Overrides ReadOnly Property DoSize() As Long
            Get
                Return New FileInfo(path).Length
            End Get
        End Property
        Friend Overrides Function OpenReadStream() As Stream
            Return File.OpenRead(path)
        End Function
        Friend Overrides Function OpenWriteStream(ByVal lastWrite As Date) As Stream
            Return New ClosingStream(Sub(data)
                                         Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(path)))
                                         File.WriteAllBytes(path, data)
                                         File.SetLastWriteTime(path, lastWrite)
                                     End Sub)
        End Function
    End Class

    Public Class DiskFolder
        Inherits AbstractFolder
        Private ReadOnly path As String

        Public Sub New(ByVal fullName As String)
            path = DiskPaths.Local(fullName)
            If path.Length > 1 Then path = path.TrimEnd("/"c, "\"c)
        End Sub

        Protected Overrides Property DoAttributes() As FileAttributes
            Get
                Return File.GetAttributes(path)
            End Get
            Set(ByVal value As FileAttributes)
                File.SetAttributes(path, value)
            End Set
        End Property
        Protected Overrides Sub DoCreate(ByVal session As FileSystemEventsSession)
            Directory.CreateDirectory(path)
        End Sub
        Protected Overrides Property DoCreationDateTime() As Date
            Get
                Return Directory.GetCreationTime(path)
            End Get
            Set(ByVal value As Date)
                Directory.SetCreationTime(path, value)
            End Set
        End Property
        Protected Friend Overrides Sub DoDelete(ByVal session As FileSystemEventsSession)
            Directory.Delete(path, True)
        End Sub
        Protected Overrides ReadOnly Property DoExists() As Boolean
            Get
                Return Directory.Exists(path)
            End Get
        End Property
        Protected Overrides ReadOnly Property DoFullName() As String
            Get
                Return path
            End Get
        End Property
        Protected Overrides Property DoLastAccessDateTime() As Date
            Get
                Return Directory.GetLastAccessTime(path)
            End Get
            Set(ByVal value As Date)
                Directory.SetLastAccessTime(path, value)
            End Set
        End Property
        Protected Overrides Property DoLastWriteDateTime() As Date
            Get
                Return Directory.GetLastWriteTime(path)
            End Get
            Set(ByVal value As Date)
                Directory.SetLastWriteTime(path, value)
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
                Return DiskPaths.Parent(path)
            End Get
        End Property
        ''' <summary>
        ''' Refresh does nothing in this stub, as for disk files: each folder property queries the
        ''' disk on every call, so there is nothing to reload.
        ''' </summary>
        Protected Overrides Sub DoRefresh(ByVal session As FileSystemEventsSession)
        End Sub
        Protected Overrides ReadOnly Property DoRootFolder() As AbstractFolder
            Get
                Return New DiskFolder(IO.Path.GetPathRoot(IO.Path.GetFullPath(path)))
            End Get
        End Property
        Public Overrides Function IsSameAs(ByVal target As FileSystemItem) As Boolean
            Return TypeOf target Is DiskFolder AndAlso String.Equals(IO.Path.GetFullPath(path), IO.Path.GetFullPath(target.FullName))
        End Function
        Protected Overrides Function DoGetChildItems(ByVal session As FileSystemEventsSession) As FileSystemItem()
            Dim items As New List(Of FileSystemItem)
            For Each d As String In Directory.GetDirectories(path)
                items.Add(New DiskFolder(d))
            Next
            For Each f As String In Directory.GetFiles(path)
                items.Add(New DiskFile(f))
            Next
            Return items.ToArray()
        End Function
        Protected Overrides Function DoGetFile(ByVal session As FileSystemEventsSession, ByVal fileName As String) As AbstractFile
            Return New DiskFile(IO.Path.Combine(path, DiskPaths.Local(fileName).TrimStart("/"c, "\"c)))
        End Function
        Protected Overrides Function DoGetFolder(ByVal session As FileSystemEventsSession, ByVal folderName As String) As AbstractFolder
            Return New DiskFolder(IO.Path.Combine(path, DiskPaths.Local(folderName).TrimStart("/"c, "\"c)))
        End Function
    End Class
#End Region

End Namespace
