' Stand-in for the archive part of the Xceed archive library (Xceed.Zip, Xceed.Tar, Xceed.GZip and
' Xceed.Compression; commercial, served by no registry). Only the members the project calls. Zip,
' tar and gzip files are read and written by SharpZipLib. Zip entries are written Stored or
' Deflated: a method SharpZipLib can't write (Deflated64, BZip2, BWT, PPMd) is written as Deflated.
' A split zip is written as name.z01, name.z02, ... and name.zip, parts that joined end to end
' give the whole zip again.
Imports System.IO
Imports SZip = ICSharpCode.SharpZipLib.Zip
Imports STar = ICSharpCode.SharpZipLib.Tar
Imports SGZip = ICSharpCode.SharpZipLib.GZip
Imports Xceed.FileSystem

Namespace Xceed.Compression
    Public Enum CompressionLevel
        None = 0
        Lowest = 1
        Normal = 6
        Highest = 9
    End Enum

    Public Enum CompressionMethod
        Stored = 0
        Deflated = 8
        Deflated64 = 9
        BZip2 = 12
        BWT = 18
        PPMd = 98
    End Enum
End Namespace

Namespace Xceed.FileSystem

    Friend Enum ArchiveKind
        Zip
        Tar
        GZip
    End Enum

    Friend Class ArchiveEntry
        Public Name As String
        Public IsFolder As Boolean
        Public Modified As Date = Date.Now
        Public Size, CompressedSize, Crc As Long
        Public Encrypted As Boolean
        ''' <summary>Content written since the archive was read; Nothing keeps what the file holds.</summary>
        Public Data As Byte()
    End Class

    ''' <summary>
    ''' One archive file on disk, shared by every item that names it: its entries, its settings and
    ''' the changes made to it, written at once or, inside BeginUpdate/EndUpdate, at EndUpdate.
    ''' Entry names are kept as "docs\a.txt".
    ''' </summary>
    Friend Class ArchiveStore
        Private Shared ReadOnly stores As New Dictionary(Of String, ArchiveStore)(StringComparer.Ordinal)

        Public ReadOnly Path As String
        Public ReadOnly Kind As ArchiveKind
        Public Entries As New Dictionary(Of String, ArchiveEntry)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly removed As New List(Of String)
        Private stamp As String
        ''' <summary>The archive's bytes as Load last read them, which the entries read from.</summary>
        Private onDisk As Byte()
        Private dirty, commentChanged As Boolean
        Public UpdateDepth As Integer
        Public Comment As String = ""
        Public Level As Xceed.Compression.CompressionLevel = Xceed.Compression.CompressionLevel.Normal
        Public Method As Xceed.Compression.CompressionMethod = Xceed.Compression.CompressionMethod.Deflated
        Public EncryptionPassword As String = ""
        Public DecryptionPassword As String = ""
        Public SplitSize As Long

        Private Sub New(ByVal path As String, ByVal kind As ArchiveKind)
            Me.Path = path : Me.Kind = kind
        End Sub

        Public Shared Function [Get](ByVal file As AbstractFile, ByVal kind As ArchiveKind) As ArchiveStore
            Dim path As String = IO.Path.GetFullPath(DiskPaths.Local(file.FullName))
            SyncLock stores
                Dim store As ArchiveStore = Nothing
                If Not stores.TryGetValue(path, store) OrElse store.Kind <> kind Then
                    store = New ArchiveStore(path, kind)
                    stores(path) = store
                End If
                Return store
            End SyncLock
        End Function

        Public Shared Function Key(ByVal name As String) As String
            Return DiskPaths.Local(name).Replace("/", "\").Trim("\"c)
        End Function

        Private Function Parts() As List(Of String)
            Dim list As New List(Of String)
            Dim i As Integer = 1
            Dim part As String = IO.Path.ChangeExtension(Path, ".z" & i.ToString("00"))
            While Kind = ArchiveKind.Zip AndAlso File.Exists(part)
                list.Add(part)
                i += 1
                part = IO.Path.ChangeExtension(Path, ".z" & i.ToString("00"))
            End While
            Return list
        End Function

        ''' <summary>The whole archive's bytes, its split parts joined; Nothing for a missing or empty file.</summary>
        Private Function ReadWhole() As Byte()
            If Not File.Exists(Path) Then Return Nothing
            Dim all As New MemoryStream
            For Each part As String In Parts()
                Dim bytes As Byte() = File.ReadAllBytes(part)
                all.Write(bytes, 0, bytes.Length)
            Next
            Dim last As Byte() = File.ReadAllBytes(Path)
            all.Write(last, 0, last.Length)
            If all.Length = 0 Then Return Nothing
            Return all.ToArray()
        End Function

        Private Function CurrentStamp() As String
            If Not File.Exists(Path) Then Return "none"
            Dim info As New FileInfo(Path)
            Return info.Length & "/" & info.LastWriteTimeUtc.Ticks & "/" & Parts().Count
        End Function

        ''' <summary>Drops what was read, so the next read of the archive reads the file again.</summary>
        Public Sub Forget()
            stamp = Nothing
        End Sub

        ''' <summary>Reads the entries again when the file changed and no update is pending.</summary>
        Public Sub Load()
            If UpdateDepth > 0 AndAlso stamp IsNot Nothing Then Return
            If dirty Then Return
            Dim now As String = CurrentStamp()
            If now = stamp Then Return
            Entries.Clear() : removed.Clear() : Comment = "" : commentChanged = False
            onDisk = ReadWhole()
            Dim whole As Byte() = onDisk
            If whole IsNot Nothing Then
                Select Case Kind
                    Case ArchiveKind.Zip
                        Using zf As New SZip.ZipFile(New MemoryStream(whole))
                            Comment = zf.ZipFileComment
                            For Each z As SZip.ZipEntry In zf
                                Dim e As ArchiveEntry = Add(z.Name, z.IsDirectory, z.DateTime)
                                e.Size = z.Size : e.CompressedSize = z.CompressedSize : e.Crc = z.Crc : e.Encrypted = z.IsCrypted
                            Next
                        End Using
                    Case ArchiveKind.Tar
                        Using tar As New STar.TarInputStream(New MemoryStream(whole), Text.Encoding.UTF8)
                            Dim t As STar.TarEntry = tar.GetNextEntry()
                            While t IsNot Nothing
                                Dim e As ArchiveEntry = Add(t.Name, t.IsDirectory, t.ModTime.ToLocalTime())
                                e.Size = t.Size : e.CompressedSize = t.Size
                                t = tar.GetNextEntry()
                            End While
                        End Using
                    Case ArchiveKind.GZip
                        For Each member As KeyValuePair(Of String, Byte()) In GZipMembers(whole)
                            Dim e As ArchiveEntry = Add(member.Key, False, File.GetLastWriteTime(Path))
                            e.Data = member.Value : e.Size = member.Value.Length
                        Next
                End Select
            End If
            stamp = now
        End Sub

        ''' <summary>Adds an entry and the folders above it.</summary>
        Public Function Add(ByVal name As String, ByVal isFolder As Boolean, ByVal modified As Date) As ArchiveEntry
            name = Key(name)
            ' A gzip file holds no folders: its members keep their file names alone.
            If Kind = ArchiveKind.GZip Then name = IO.Path.GetFileName(name)
            Dim slash As Integer = name.LastIndexOf("\"c)
            If slash > 0 AndAlso Not Entries.ContainsKey(name.Substring(0, slash)) Then Add(name.Substring(0, slash), True, modified)
            Dim e As New ArchiveEntry With {.Name = name, .IsFolder = isFolder, .Modified = modified}
            Entries(name) = e
            Return e
        End Function

        Public Function Find(ByVal name As String) As ArchiveEntry
            Load()
            Dim e As ArchiveEntry = Nothing
            Entries.TryGetValue(Key(name), e)
            Return e
        End Function

        Public Function Children(ByVal folder As String) As List(Of ArchiveEntry)
            Load()
            folder = Key(folder)
            Return New List(Of ArchiveEntry)(Entries.Values).FindAll(Function(e) ParentOf(e.Name) = folder)
        End Function

        Public Shared Function ParentOf(ByVal name As String) As String
            Dim slash As Integer = name.LastIndexOf("\"c)
            If slash < 0 Then Return ""
            Return name.Substring(0, slash)
        End Function

        ''' <summary>Returns an entry's content; a wrong password raises InvalidDecryptionPasswordException.</summary>
        Public Function Read(ByVal e As ArchiveEntry) As Byte()
            If e.Data IsNot Nothing Then Return e.Data
            Dim whole As Byte() = onDisk
            Dim result As New MemoryStream
            Select Case Kind
                Case ArchiveKind.Zip
                    Using zf As New SZip.ZipFile(New MemoryStream(whole))
                        If DecryptionPassword <> "" Then zf.Password = DecryptionPassword
                        Dim z As SZip.ZipEntry = zf.GetEntry(e.Name.Replace("\", "/"))
                        Try
                            zf.GetInputStream(z).CopyTo(result)
                        Catch ex As SZip.ZipException When e.Encrypted
                            Throw New Xceed.Zip.InvalidDecryptionPasswordException(ex.Message)
                        End Try
                    End Using
                Case ArchiveKind.Tar
                    Using tar As New STar.TarInputStream(New MemoryStream(whole), Text.Encoding.UTF8)
                        Dim t As STar.TarEntry = tar.GetNextEntry()
                        While t IsNot Nothing AndAlso Key(t.Name) <> e.Name
                            t = tar.GetNextEntry()
                        End While
                        tar.CopyEntryContents(result)
                    End Using
            End Select
            Return result.ToArray()
        End Function

        Public Sub PutFile(ByVal name As String, ByVal data As Byte(), ByVal modified As Date)
            Load()
            Dim e As ArchiveEntry = Add(name, False, modified)
            e.Data = data : e.Size = data.Length : e.CompressedSize = data.Length
            e.Encrypted = Kind = ArchiveKind.Zip AndAlso EncryptionPassword <> ""
            Changed()
        End Sub

        Public Sub PutFolder(ByVal name As String)
            If Kind = ArchiveKind.GZip Then Return
            Load()
            Dim e As ArchiveEntry = Add(name, True, Date.Now)
            e.Data = New Byte() {}
            Changed()
        End Sub

        Public Sub Remove(ByVal name As String)
            Load()
            name = Key(name)
            For Each k As String In New List(Of String)(Entries.Keys)
                If String.Equals(k, name, StringComparison.OrdinalIgnoreCase) OrElse k.StartsWith(name & "\", StringComparison.OrdinalIgnoreCase) Then
                    Entries.Remove(k)
                    removed.Add(k)
                End If
            Next
            Changed()
        End Sub

        Public Sub SetComment(ByVal text As String)
            Load()
            Comment = text : commentChanged = True
            Changed()
        End Sub

        Private Sub Changed()
            dirty = True
            If UpdateDepth = 0 Then Save()
        End Sub

        Public Sub EndUpdate()
            If UpdateDepth > 0 Then UpdateDepth -= 1
            If UpdateDepth = 0 AndAlso dirty Then Save()
        End Sub

        ''' <summary>Writes the pending changes into the archive file.</summary>
        Public Sub Save()
            Load()
            Dim whole As Byte() = onDisk
            Dim output As New MemoryStream
            Select Case Kind
                Case ArchiveKind.Zip
                    SaveZip(whole, output)
                Case ArchiveKind.Tar
                    Using tar As New STar.TarOutputStream(output, Text.Encoding.UTF8)
                        tar.IsStreamOwner = False
                        For Each e As ArchiveEntry In Entries.Values
                            Dim t As STar.TarEntry = STar.TarEntry.CreateTarEntry(e.Name.Replace("\", "/") & If(e.IsFolder, "/", ""))
                            t.ModTime = e.Modified.ToUniversalTime()
                            Dim data As Byte() = If(e.IsFolder, New Byte() {}, Read(e))
                            t.Size = data.Length
                            If e.IsFolder Then t.TarHeader.TypeFlag = STar.TarHeader.LF_DIR
                            tar.PutNextEntry(t)
                            tar.Write(data, 0, data.Length)
                            tar.CloseEntry()
                        Next
                    End Using
                Case ArchiveKind.GZip
                    For Each e As ArchiveEntry In Entries.Values
                        If e.IsFolder Then Continue For
                        Using gz As New SGZip.GZipOutputStream(output)
                            gz.IsStreamOwner = False
                            gz.FileName = IO.Path.GetFileName(e.Name)
                            gz.ModifiedTime = e.Modified
                            gz.Write(e.Data, 0, e.Data.Length)
                        End Using
                    Next
            End Select
            For Each part As String In Parts()
                File.Delete(part)
            Next
            Dim bytes As Byte() = output.ToArray()
            If Kind = ArchiveKind.Zip AndAlso SplitSize > 0 AndAlso bytes.Length > SplitSize Then
                Dim offset As Long = 0, number As Integer = 1
                While bytes.Length - offset > SplitSize
                    Using part As FileStream = File.Create(IO.Path.ChangeExtension(Path, ".z" & number.ToString("00")))
                        part.Write(bytes, CInt(offset), CInt(SplitSize))
                    End Using
                    offset += SplitSize : number += 1
                End While
                Using last As FileStream = File.Create(Path)
                    last.Write(bytes, CInt(offset), CInt(bytes.Length - offset))
                End Using
            Else
                File.WriteAllBytes(Path, bytes)
            End If
            dirty = False : stamp = Nothing
            Load()
        End Sub

        Private Class DataSource
            Implements SZip.IStaticDataSource
            Private ReadOnly data As Byte()
            Public Sub New(ByVal data As Byte())
                Me.data = data
            End Sub
            Public Function GetSource() As Stream Implements SZip.IStaticDataSource.GetSource
                Return New MemoryStream(data)
            End Function
        End Class

        ''' <summary>Updates the zip through SharpZipLib, which copies unchanged entries as they are.</summary>
        Private Sub SaveZip(ByVal whole As Byte(), ByVal output As MemoryStream)
            Dim work As String = IO.Path.GetTempFileName()
            Try
                Dim zf As SZip.ZipFile
                If whole Is Nothing Then
                    zf = SZip.ZipFile.Create(work)
                Else
                    File.WriteAllBytes(work, whole)
                    zf = New SZip.ZipFile(work)
                End If
                zf.BeginUpdate()
                For Each name As String In removed
                    For Each n As String In New String() {name.Replace("\", "/"), name.Replace("\", "/") & "/"}
                        Dim z As SZip.ZipEntry = zf.GetEntry(n)
                        If z IsNot Nothing Then zf.Delete(z)
                    Next
                Next
                zf.Password = If(EncryptionPassword = "", Nothing, EncryptionPassword)
                ' The level only chooses between Stored, for None, and Deflated at SharpZipLib's
                ' default strength, so Lowest, Normal and Highest give the same output here, while
                ' Xceed compresses at the level asked.
                Dim stored As Boolean = Method = Xceed.Compression.CompressionMethod.Stored OrElse Level = Xceed.Compression.CompressionLevel.None
                For Each e As ArchiveEntry In Entries.Values
                    If e.Data Is Nothing Then Continue For
                    Dim n As String = e.Name.Replace("\", "/") & If(e.IsFolder, "/", "")
                    If zf.GetEntry(n) IsNot Nothing Then zf.Delete(zf.GetEntry(n))
                    If e.IsFolder Then
                        zf.AddDirectory(n)
                    Else
                        Dim z As New SZip.ZipEntry(n) With {.DateTime = e.Modified}
                        z.CompressionMethod = If(stored, SZip.CompressionMethod.Stored, SZip.CompressionMethod.Deflated)
                        zf.Add(New DataSource(e.Data), z)
                    End If
                Next
                If commentChanged Then zf.SetComment(Comment)
                zf.CommitUpdate()
                zf.Close()
                Dim bytes As Byte() = File.ReadAllBytes(work)
                output.Write(bytes, 0, bytes.Length)
            Finally
                File.Delete(work)
            End Try
        End Sub

        ''' <summary>The members of a gzip file, each with its name (the archive's own name without .gz when it has none).</summary>
        Private Function GZipMembers(ByVal whole As Byte()) As List(Of KeyValuePair(Of String, Byte()))
            Dim list As New List(Of KeyValuePair(Of String, Byte()))
            Dim pos As Integer = 0
            While pos + 18 <= whole.Length AndAlso whole(pos) = &H1F AndAlso whole(pos + 1) = &H8B
                Dim flags As Integer = whole(pos + 3)
                Dim p As Integer = pos + 10
                If (flags And 4) <> 0 Then p += 2 + whole(p) + whole(p + 1) * 256
                Dim name As String = IO.Path.GetFileNameWithoutExtension(Path)
                If (flags And 8) <> 0 Then
                    Dim start As Integer = p
                    While whole(p) <> 0 : p += 1 : End While
                    name = Text.Encoding.GetEncoding(28591).GetString(whole, start, p - start)
                    p += 1
                End If
                If (flags And 16) <> 0 Then
                    While whole(p) <> 0 : p += 1 : End While
                    p += 1
                End If
                If (flags And 2) <> 0 Then p += 2
                Dim inflater As New SZip.Compression.Inflater(True)
                inflater.SetInput(whole, p, whole.Length - p)
                Dim data As New MemoryStream
                Dim buffer(65535) As Byte
                While Not inflater.IsFinished
                    Dim count As Integer = inflater.Inflate(buffer)
                    If count = 0 AndAlso (inflater.IsNeedingInput OrElse inflater.IsNeedingDictionary) Then Exit While
                    data.Write(buffer, 0, count)
                End While
                pos = whole.Length - inflater.RemainingInput + 8
                list.Add(New KeyValuePair(Of String, Byte())(name, data.ToArray()))
            End While
            Return list
        End Function
    End Class

    ''' <summary>A file inside an archive.</summary>
    Public MustInherit Class ArchivedFile
        Inherits AbstractFile
        Friend ReadOnly Store As ArchiveStore
        Friend ReadOnly EntryName As String
        Private ReadOnly host As DiskFile

        Friend Sub New(ByVal zipFile As AbstractFile, ByVal name As String, ByVal kind As ArchiveKind)
            host = New DiskFile(zipFile.FullName)
            Store = ArchiveStore.Get(zipFile, kind)
            EntryName = ArchiveStore.Key(name)
        End Sub

        Friend ReadOnly Property Entry() As ArchiveEntry
            Get
                Dim e As ArchiveEntry = Store.Find(EntryName)
                If e Is Nothing OrElse e.IsFolder Then Throw New FileSystemIOException("The file """ & FullName & """ does not exist in the archive.")
                Return e
            End Get
        End Property

        Public Overrides ReadOnly Property HostFile() As AbstractFile
            Get
                Return host
            End Get
        End Property
        Public Overrides ReadOnly Property HostedFullName() As String
            Get
                Return Store.Path & FullName
            End Get
        End Property
        ''' <summary>
        ''' Every archived file reports Archive alone, and a value set is dropped, whereas Xceed's
        ''' zipped items keep the attributes stored with each entry.
        ''' </summary>
        Protected Overrides Property DoAttributes() As FileAttributes
            Get
                Return FileAttributes.Archive
            End Get
            Set(ByVal value As FileAttributes)
            End Set
        End Property
        Protected Overrides Sub DoCreate(ByVal session As FileSystemEventsSession)
            Store.PutFile(EntryName, New Byte() {}, Date.Now)
        End Sub
        Protected Overrides Property DoCreationDateTime() As Date
            Get
                Return Entry.Modified
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Friend Overrides Sub DoDelete(ByVal session As FileSystemEventsSession)
            Store.Remove(EntryName)
        End Sub
        Protected Overrides ReadOnly Property DoExists() As Boolean
            Get
                Dim e As ArchiveEntry = Store.Find(EntryName)
                Return e IsNot Nothing AndAlso Not e.IsFolder
            End Get
        End Property
        Protected Overrides ReadOnly Property DoFullName() As String
            Get
                Return "\" & EntryName
            End Get
        End Property
        Protected Overrides Property DoLastAccessDateTime() As Date
            Get
                Return Entry.Modified
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Overrides Property DoLastWriteDateTime() As Date
            Get
                Return Entry.Modified
            End Get
            Set(ByVal value As Date)
                Entry.Modified = value
            End Set
        End Property
        Protected Overrides Property DoName() As String
            Get
                Return Path.GetFileName(EntryName)
            End Get
            Set(ByVal value As String)
                ' Renaming throws NotSupportedException in this stub; Xceed renames the entry
                ' inside the archive when Name is set.
                Throw New NotSupportedException()
            End Set
        End Property
        Protected Overrides ReadOnly Property DoParentFolder() As AbstractFolder
            Get
                Return ArchivedFolder.Make(host, ArchiveStore.ParentOf(EntryName), Store.Kind)
            End Get
        End Property
        Protected Overrides Sub DoRefresh(ByVal session As FileSystemEventsSession)
            Store.Forget()
        End Sub
        Protected Overrides ReadOnly Property DoRootFolder() As AbstractFolder
            Get
                Return ArchivedFolder.Make(host, "", Store.Kind)
            End Get
        End Property
        Public Overrides Function IsSameAs(ByVal target As FileSystemItem) As Boolean
            Dim other As ArchivedFile = TryCast(target, ArchivedFile)
            Return other IsNot Nothing AndAlso other.Store Is Store AndAlso String.Equals(other.EntryName, EntryName, StringComparison.OrdinalIgnoreCase)
        End Function
        Protected Overrides ReadOnly Property DoSize() As Long
            Get
                Return Entry.Size
            End Get
        End Property
        Friend Overrides Function OpenReadStream() As Stream
            Return New MemoryStream(Store.Read(Entry), False)
        End Function
        Friend Overrides Function OpenWriteStream(ByVal lastWrite As Date) As Stream
            Return New ClosingStream(Sub(data) Store.PutFile(EntryName, data, lastWrite))
        End Function
    End Class

    ''' <summary>A folder inside an archive; the name "" is the archive's root, "\", and the others end in "\".</summary>
    Public MustInherit Class ArchivedFolder
        Inherits AbstractFolder
        Friend ReadOnly Store As ArchiveStore
        Friend ReadOnly EntryName As String
        Private ReadOnly host As DiskFile

        Friend Sub New(ByVal zipFile As AbstractFile, ByVal name As String, ByVal kind As ArchiveKind)
            host = New DiskFile(zipFile.FullName)
            Store = ArchiveStore.Get(zipFile, kind)
            EntryName = ArchiveStore.Key(name)
            ' A folder below the root is looked up in the archive, so a broken archive fails here.
            If EntryName <> "" Then Store.Load()
        End Sub

        Friend Shared Function Make(ByVal host As DiskFile, ByVal name As String, ByVal kind As ArchiveKind) As ArchivedFolder
            Dim root As Boolean = ArchiveStore.Key(name) = ""
            Select Case kind
                Case ArchiveKind.Zip
                    If root Then Return New Xceed.Zip.ZipArchive(host)
                    Return New Xceed.Zip.ZippedFolder(host, name)
                Case ArchiveKind.Tar
                    If root Then Return New Xceed.Tar.TarArchive(host)
                    Return New Xceed.Tar.TarredFolder(host, name)
                Case Else
                    Return New Xceed.GZip.GZipArchive(host)
            End Select
        End Function

        Friend Function MakeFile(ByVal name As String) As AbstractFile
            Select Case Store.Kind
                Case ArchiveKind.Zip
                    Return New Xceed.Zip.ZippedFile(host, name)
                Case ArchiveKind.Tar
                    Return New Xceed.Tar.TarredFile(host, name)
                Case Else
                    Return New Xceed.GZip.GZippedFile(host, name)
            End Select
        End Function

        Private Function Combine(ByVal name As String) As String
            name = ArchiveStore.Key(name)
            If EntryName = "" Then Return name
            Return EntryName & "\" & name
        End Function

        Public Overrides ReadOnly Property HostFile() As AbstractFile
            Get
                Return host
            End Get
        End Property
        Public Overrides ReadOnly Property HostedFullName() As String
            Get
                Return Store.Path & FullName
            End Get
        End Property
        Protected Overrides Property DoAttributes() As FileAttributes
            Get
                Return FileAttributes.Directory
            End Get
            Set(ByVal value As FileAttributes)
            End Set
        End Property
        Protected Overrides Sub DoCreate(ByVal session As FileSystemEventsSession)
            If EntryName = "" Then
                If Not File.Exists(Store.Path) Then Store.Save()
            Else
                Store.PutFolder(EntryName)
            End If
        End Sub
        Protected Overrides Property DoCreationDateTime() As Date
            Get
                Return DoLastWriteDateTime
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Friend Overrides Sub DoDelete(ByVal session As FileSystemEventsSession)
            If EntryName = "" Then
                File.Delete(Store.Path)
            Else
                Store.Remove(EntryName)
            End If
        End Sub
        Protected Overrides ReadOnly Property DoExists() As Boolean
            Get
                If EntryName = "" Then Return File.Exists(Store.Path)
                Dim e As ArchiveEntry = Store.Find(EntryName)
                Return e IsNot Nothing AndAlso e.IsFolder
            End Get
        End Property
        Protected Overrides ReadOnly Property DoFullName() As String
            Get
                Return "\" & EntryName & If(EntryName = "", "", "\")
            End Get
        End Property
        Protected Overrides Property DoLastAccessDateTime() As Date
            Get
                Return DoLastWriteDateTime
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Overrides Property DoLastWriteDateTime() As Date
            Get
                Dim e As ArchiveEntry = If(EntryName = "", Nothing, Store.Find(EntryName))
                If e Is Nothing Then Return File.GetLastWriteTime(Store.Path)
                Return e.Modified
            End Get
            Set(ByVal value As Date)
            End Set
        End Property
        Protected Overrides Property DoName() As String
            Get
                If EntryName = "" Then Return Path.GetFileName(Store.Path)
                Return Path.GetFileName(EntryName)
            End Get
            Set(ByVal value As String)
                Throw New NotSupportedException()
            End Set
        End Property
        Protected Overrides ReadOnly Property DoParentFolder() As AbstractFolder
            Get
                If EntryName = "" Then Return Nothing
                Return Make(host, ArchiveStore.ParentOf(EntryName), Store.Kind)
            End Get
        End Property
        Protected Overrides Sub DoRefresh(ByVal session As FileSystemEventsSession)
            Store.Forget()
        End Sub
        Protected Overrides ReadOnly Property DoRootFolder() As AbstractFolder
            Get
                Return Make(host, "", Store.Kind)
            End Get
        End Property
        Public Overrides Function IsSameAs(ByVal target As FileSystemItem) As Boolean
            Dim other As ArchivedFolder = TryCast(target, ArchivedFolder)
            Return other IsNot Nothing AndAlso other.Store Is Store AndAlso String.Equals(other.EntryName, EntryName, StringComparison.OrdinalIgnoreCase)
        End Function
        Protected Overrides Function DoGetChildItems(ByVal session As FileSystemEventsSession) As FileSystemItem()
            Dim items As New List(Of FileSystemItem)
            For Each e As ArchiveEntry In Store.Children(EntryName)
                If e.IsFolder Then items.Add(Make(host, e.Name, Store.Kind)) Else items.Add(MakeFile(e.Name))
            Next
            Return items.ToArray()
        End Function
        Protected Overrides Function DoGetFile(ByVal session As FileSystemEventsSession, ByVal fileName As String) As AbstractFile
            Return MakeFile(Combine(fileName))
        End Function
        Protected Overrides Function DoGetFolder(ByVal session As FileSystemEventsSession, ByVal folderName As String) As AbstractFolder
            Return Make(host, Combine(folderName), Store.Kind)
        End Function

        Public Sub BeginUpdate()
            Store.Load()
            Store.UpdateDepth += 1
        End Sub
        Public Sub BeginUpdate(ByVal events As FileSystemEvents, ByVal userData As Object)
            BeginUpdate()
        End Sub
        Public Sub EndUpdate()
            Store.EndUpdate()
        End Sub
        Public Sub EndUpdate(ByVal events As FileSystemEvents, ByVal userData As Object)
            EndUpdate()
        End Sub
    End Class

End Namespace

Namespace Xceed.Zip
    Public Enum SplitNameFormat
        AutoNumber
    End Enum

    Public Enum DiskRequiredAction
        Fail
        [Continue]
    End Enum

    Public Class DiskRequiredEventArgs
        Inherits EventArgs
        Public Action As DiskRequiredAction = DiskRequiredAction.Fail
        Public ReadOnly DiskNumber As Integer
    End Class

    ''' <summary>The archive events plus DiskRequired, which split files on disk never need here.</summary>
    Public Class ZipEvents
        Inherits FileSystemEvents
        Public Event DiskRequired(ByVal sender As Object, ByVal e As DiskRequiredEventArgs)
    End Class

    Public Class InvalidDecryptionPasswordException
        Inherits FileSystemIOException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ZipArchive
        Inherits ArchivedFolder
        ''' <summary>
        ''' Never read here: SaveZip works in a system temp file whatever this holds, whereas
        ''' Xceed's ZipArchive does its update work in this folder.
        ''' </summary>
        Public TempFolder As AbstractFolder
        Public SplitNameFormat As SplitNameFormat

        Public Sub New(ByVal zipFile As AbstractFile)
            MyBase.New(zipFile, "", ArchiveKind.Zip)
        End Sub

        Public Property Comment() As String
            Get
                Store.Load()
                Return Store.Comment
            End Get
            Set(ByVal value As String)
                Store.SetComment(value)
            End Set
        End Property
        Public Property DefaultCompressionLevel() As Xceed.Compression.CompressionLevel
            Get
                Return Store.Level
            End Get
            Set(ByVal value As Xceed.Compression.CompressionLevel)
                Store.Level = value
            End Set
        End Property
        Public Property DefaultCompressionMethod() As Xceed.Compression.CompressionMethod
            Get
                Return Store.Method
            End Get
            Set(ByVal value As Xceed.Compression.CompressionMethod)
                Store.Method = value
            End Set
        End Property
        Public Property DefaultEncryptionPassword() As String
            Get
                Return Store.EncryptionPassword
            End Get
            Set(ByVal value As String)
                Store.EncryptionPassword = If(value, "")
            End Set
        End Property
        Public Property DefaultDecryptionPassword() As String
            Get
                Return Store.DecryptionPassword
            End Get
            Set(ByVal value As String)
                Store.DecryptionPassword = If(value, "")
            End Set
        End Property
        Public Property SplitSize() As Long
            Get
                Return Store.SplitSize
            End Get
            Set(ByVal value As Long)
                Store.SplitSize = value
            End Set
        End Property
    End Class

    Public Class ZippedFolder
        Inherits ArchivedFolder
        Public Sub New(ByVal zipFile As AbstractFile, ByVal folderName As String)
            MyBase.New(zipFile, folderName, ArchiveKind.Zip)
        End Sub
    End Class

    Public Class ZippedFile
        Inherits ArchivedFile
        Public Sub New(ByVal zipFile As AbstractFile, ByVal fileName As String)
            MyBase.New(zipFile, fileName, ArchiveKind.Zip)
        End Sub
        Public ReadOnly Property Encrypted() As Boolean
            Get
                Return Entry.Encrypted
            End Get
        End Property
        Public ReadOnly Property CompressedSize() As Long
            Get
                Return Entry.CompressedSize
            End Get
        End Property
        Public ReadOnly Property Crc32() As Long
            Get
                Return Entry.Crc
            End Get
        End Property
    End Class

    Public Class QuickZip
        ''' <summary>Extracts the entries that match the names or masks given, all of them when none is.</summary>
        Public Shared Sub Unzip(ByVal zipFileName As String, ByVal destinationFolder As String, ByVal password As String, ByVal replaceExistingFiles As Boolean, ByVal recursive As Boolean, ByVal preservePaths As Boolean, ByVal ParamArray filesToUnzip() As String)
            Dim archive As New ZipArchive(New DiskFile(zipFileName))
            archive.DefaultDecryptionPassword = password
            Dim filters() As Object = New Object() {}
            ' Only the first of filesToUnzip becomes a filter, so later names or masks are ignored
            ' here; Xceed's QuickZip.Unzip matches each name or mask given.
            If filesToUnzip IsNot Nothing AndAlso filesToUnzip.Length > 0 Then filters = New Object() {New NameFilter(filesToUnzip(0))}
            Dim destination As New DiskFolder(destinationFolder)
            If Not destination.Exists Then destination.Create()
            ' GetFiles is always asked to recurse, so the recursive argument changes nothing in
            ' this stub, unlike QuickZip.Unzip, which stays in the root folder when it is False.
            For Each f As AbstractFile In archive.GetFiles(True, filters)
                Dim target As AbstractFolder = destination
                If preservePaths AndAlso Not f.ParentFolder.IsRoot Then target = destination.CreateFolder(f.ParentFolder.FullName)
                f.CopyTo(target, replaceExistingFiles)
            Next
        End Sub
    End Class
End Namespace

Namespace Xceed.Tar
    Public Class TarArchive
        Inherits ArchivedFolder
        Public Sub New(ByVal tarFile As AbstractFile)
            MyBase.New(tarFile, "", ArchiveKind.Tar)
        End Sub
    End Class

    Public Class TarredFolder
        Inherits ArchivedFolder
        Public Sub New(ByVal tarFile As AbstractFile, ByVal folderName As String)
            MyBase.New(tarFile, folderName, ArchiveKind.Tar)
        End Sub
    End Class

    Public Class TarredFile
        Inherits ArchivedFile
        Public Sub New(ByVal tarFile As AbstractFile, ByVal fileName As String)
            MyBase.New(tarFile, fileName, ArchiveKind.Tar)
        End Sub
    End Class
End Namespace

Namespace Xceed.GZip
    ''' <summary>A gzip file: one member per file, names taken from the members' headers.</summary>
    Public Class GZipArchive
        Inherits ArchivedFolder
        ''' <summary>
        ''' Read nowhere in this stub, which keeps every member of a gzip file whatever its value;
        ''' in Xceed, a gzip archive holds more than one file only when this is True.
        ''' </summary>
        Public Shared AllowMultipleFiles As Boolean

        Public Sub New(ByVal gzipFile As AbstractFile)
            MyBase.New(gzipFile, "", ArchiveKind.GZip)
        End Sub
    End Class

    Public Class GZippedFile
        Inherits ArchivedFile
        Public Sub New(ByVal gzipFile As AbstractFile, ByVal fileName As String)
            MyBase.New(gzipFile, fileName, ArchiveKind.GZip)
        End Sub
    End Class
End Namespace
