' Picks one of three archive formats, Zip, Tar or GZip, either from a file's extension or from the
' exact runtime type of an opened archive, and routes open, update and item lookups to the
' matching Xceed class. Option Compare Text makes the extension tests in each Select Case
' case-insensitive, so "DATA.ZIP" is still Zip, and an unknown or missing extension falls back to
' Zip. ArchiveBeginUpdate and ArchiveEndUpdate bracket changes and cast the archive to the type
' GetArchiveType(AbstractFolder) reports, so both must receive the same object. The remaining
' helpers read per-entry details that only zipped entries carry and copy single entries to disk.
Option Compare Text
' ArchiveOperations.vb: Used methods to compress/extract/add files to the archives
Option Explicit On
Option Strict On

Imports Xceed.FileSystem
Imports Xceed.Zip
Imports Xceed.Tar
Imports Xceed.GZip
Imports System.IO
#Region "ArchiveClass"
''' <summary>
''' Records at construction which format a file name implies and exposes it through ArchiveType; its
''' file-system overrides return empty strings, Nothing or default values.
''' </summary>
Public Class ArchiveClass
    Inherits AbstractFolder

    ''' <summary>
    ''' Numbered Zip 0, GZip 1, Tar 2, which differs from ArchiveModule.ArchiveTypeEnum (Zip 0, Tar
    ''' 1, GZip 2), so values of the two enums must not be converted into each other through their
    ''' integers.
    ''' </summary>
    Enum ArchiveTypeEnum
        Zip
        GZip
        Tar
    End Enum
    Private _archiveType As ArchiveTypeEnum
    ' Get exact Archive Type
    Function GetArchiveType(File As String) As ArchiveTypeEnum
        ' Path.GetExtension keeps only the last extension, so "logs.tar.gz" gives ".gz" and is
        ' GZip, while a name with no dot gives an empty string and reaches Case Else.
        Dim Extension As String = Path.GetExtension(File)
        Select Case Extension
            Case ".zip"
                Return ArchiveTypeEnum.Zip
            Case ".tar"
                Return ArchiveTypeEnum.Tar
            Case ".gz"
                Return ArchiveTypeEnum.GZip
            Case Else
                Return ArchiveTypeEnum.Zip
        End Select
    End Function
    ' Create new ArchiveClass based on FileName
    Public Sub New(File As String)
        ' Only the name is inspected and no path is handed to the base class, so the file need not
        ' exist yet.
        _archiveType = GetArchiveType(File)
    End Sub
#Region "Access to Properties"
    Public ReadOnly Property ArchiveType() As ArchiveTypeEnum
        Get
            Return _archiveType
        End Get
    End Property
#End Region
#Region "Overriden Methods"
    Protected Overrides Sub BuildList _
    (ByVal session As FileSystemEventsSession, ByVal destination As FileSystemItem, ByVal forward As Boolean, ByVal recursive As Boolean, ByVal includeFolders As Boolean, ByVal filters() As Filter)
    End Sub
    Protected Overrides Property DoAttributes() As FileAttributes
        Get
        End Get
        Set(ByVal value As FileAttributes)
        End Set
    End Property
    Protected Overrides Sub DoCopyTo _
    (ByVal session As FileSystemEventsSession, ByVal destination As FileSystemItem, ByVal replaceExistingFiles As Boolean)
    End Sub
    Protected Overrides Sub DoCreate(ByVal session As FileSystemEventsSession)
    End Sub
    Protected Overrides Property DoCreationDateTime() As Date
        Get
        End Get
        Set(ByVal value As Date)
        End Set
    End Property
    Protected Overrides Sub DoDelete(ByVal session As FileSystemEventsSession)
    End Sub
    Protected Overrides ReadOnly Property DoExists() As Boolean
        Get
        End Get
    End Property
    Protected Overrides ReadOnly Property DoFullName() As String
        Get
            Return ""
        End Get
    End Property
    Protected Overrides Function DoGetChildItems(ByVal session As FileSystemEventsSession) As FileSystemItem()
        Return Nothing
    End Function
    Protected Overrides Function DoGetFile(ByVal session As FileSystemEventsSession, ByVal fileName As String) As AbstractFile
        Return Nothing
    End Function
    Protected Overrides Function DoGetFolder(ByVal session As FileSystemEventsSession, ByVal folderName As String) As AbstractFolder
        Return Nothing
    End Function
    Protected Overrides Property DoLastAccessDateTime() As Date
        Get
        End Get
        Set(ByVal value As Date)
        End Set
    End Property
    Protected Overrides Property DoLastWriteDateTime() As Date
        Get
        End Get
        Set(ByVal value As Date)
        End Set
    End Property
    Protected Overrides Property DoName() As String
        Get
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property
    Protected Overrides ReadOnly Property DoParentFolder() As AbstractFolder
        Get
            Return Nothing
        End Get
    End Property
    Protected Overrides Sub DoRefresh(ByVal session As FileSystemEventsSession)
    End Sub
    Protected Overrides ReadOnly Property DoRootFolder() As AbstractFolder
        Get
            Return Nothing
        End Get
    End Property
    Protected Overrides Function IsPathRooted(ByVal path As String) As Boolean
    End Function
    Public Overrides Function IsSameAs(ByVal target As FileSystemItem) As Boolean
    End Function
#End Region
End Class
#End Region

#Region "ArchiveModule"
Module ArchiveModule
    ' Begin an Update Transaction in the Archive
    Public Sub ArchiveBeginUpdate(ByVal Archive As AbstractFolder)
        ' Dispatch uses the exact runtime type, so Archive should be a ZipArchive, TarArchive or
        ' GZipArchive itself. Any other folder is reported as Zip, and unless it is a ZipArchive
        ' the cast below throws InvalidCastException.
        Dim FileType = GetArchiveType(Archive)
        Select Case FileType
            Case ArchiveTypeEnum.Zip
                CType(Archive, ZipArchive).BeginUpdate()
                Exit Select
            Case ArchiveTypeEnum.Tar
                CType(Archive, TarArchive).BeginUpdate()
                Exit Select
            Case ArchiveTypeEnum.GZip
                CType(Archive, GZipArchive).BeginUpdate()
                Exit Select
        End Select
    End Sub

    ' Begin an Update Transaction in the Archive. Expand events are triggered
    Public Sub ArchiveBeginUpdate(ByVal Archive As AbstractFolder, ByVal events As FileSystemEvents, ByVal userData As Object)
        ' Same dispatch as the overload above; events and userData are handed to the library's
        ' BeginUpdate as they are.
        Dim FileType = GetArchiveType(Archive)
        Select Case FileType
            Case ArchiveTypeEnum.Zip
                CType(Archive, ZipArchive).BeginUpdate(events, userData)
                Exit Select
            Case ArchiveTypeEnum.Tar
                CType(Archive, TarArchive).BeginUpdate(events, userData)
                Exit Select
            Case ArchiveTypeEnum.GZip
                CType(Archive, GZipArchive).BeginUpdate(events, userData)
                Exit Select
        End Select
    End Sub

    ' End an Update Transaction in the Archive and apply changes
    Public Sub ArchiveEndUpdate(ByVal Archive As AbstractFolder)
        ' Must follow an ArchiveBeginUpdate on the same archive object. GetArchiveType runs again
        ' here, so the cast chosen depends only on the object passed now.
        Dim FileType = GetArchiveType(Archive)
        Select Case FileType
            Case ArchiveTypeEnum.Zip
                CType(Archive, ZipArchive).EndUpdate()
                Exit Select
            Case ArchiveTypeEnum.Tar
                CType(Archive, TarArchive).EndUpdate()
                Exit Select
            Case ArchiveTypeEnum.GZip
                CType(Archive, GZipArchive).EndUpdate()
                Exit Select
        End Select
    End Sub

    ' End an Update Transaction in the Archive and apply changes. Expand events are triggered
    Public Sub ArchiveEndUpdate(ByVal Archive As AbstractFolder, ByVal events As FileSystemEvents, ByVal userData As Object)
        Dim FileType = GetArchiveType(Archive)
        Select Case FileType
            Case ArchiveTypeEnum.Zip
                CType(Archive, ZipArchive).EndUpdate(events, userData)
                Exit Select
            Case ArchiveTypeEnum.Tar
                CType(Archive, TarArchive).EndUpdate(events, userData)
                Exit Select
            Case ArchiveTypeEnum.GZip
                CType(Archive, GZipArchive).EndUpdate(events, userData)
                Exit Select
        End Select
    End Sub

    ' Get Archive type using the FileSystemItem
    Enum ArchiveTypeEnum
        ''' <summary>
        ''' Integer values are Zip 0, Tar 1, GZip 2. OpenArchiveFile(String, Integer) casts 0 to 2
        ''' onto exactly these, so 1 opens a Tar archive.
        ''' </summary>
        Zip
        Tar
        GZip
    End Enum
    Public Function GetArchiveType(ByVal Archive As AbstractFolder) As ArchiveTypeEnum
        ' GetType gives the concrete class and Is compares Type objects for identity, so a
        ' subclass of TarArchive or GZipArchive does not match and falls to the Zip default.
        Dim FileType = Archive.GetType()
        If FileType Is GetType(ZipArchive) Then
            Return ArchiveTypeEnum.Zip
        ElseIf FileType Is GetType(TarArchive) Then
            Return ArchiveTypeEnum.Tar
        ElseIf FileType Is GetType(GZipArchive) Then
            Return ArchiveTypeEnum.GZip
        Else
            Return ArchiveTypeEnum.Zip
        End If
    End Function

    ' Get Archive type using file name
    Public Function GetArchiveType(ByVal File As String) As ArchiveTypeEnum
        ' Follows the same rules as ArchiveClass.GetArchiveType but returns this module's enum,
        ' whose numbers differ.
        Dim Extension As String = System.IO.Path.GetExtension(File)
        Select Case Extension
            Case ".zip"
                Return ArchiveTypeEnum.Zip
            Case ".tar"
                Return ArchiveTypeEnum.Tar
            Case ".gz"
                Return ArchiveTypeEnum.GZip
            Case Else
                Return ArchiveTypeEnum.Zip
        End Select
    End Function

    ' Open/Create Archive using the specified file name
    Public Function OpenArchiveFile(ByVal file As String) As AbstractFolder
        ' Wraps the path in a DiskFile and defers to the DiskFile overload, which chooses the
        ' format from the hosted full name.
        Return OpenArchiveFile(New DiskFile(file))
    End Function
    Public Function OpenArchiveFile(ByVal file As DiskFile) As AbstractFolder
        ' Retrieve the archive file type.
        Dim ArchiveType = GetArchiveType(file.HostedFullName)
        Select Case ArchiveType
            Case ArchiveTypeEnum.Zip
                Return New ZipArchive(file)
            Case ArchiveTypeEnum.GZip
                Dim _GZIPArchive As New GZipArchive(file)
                ' AllowMultipleFiles is set through the class name, so it is a shared setting:
                ' after the first GZip open it stays True for every GZipArchive in the process,
                ' including ones created elsewhere.
                GZipArchive.AllowMultipleFiles = True
                Return _GZIPArchive
            Case ArchiveTypeEnum.Tar
                Return New TarArchive(file)
            Case Else
                Return Nothing
        End Select
    End Function

    ' Open/Create Archive using the Archive type
    Public Function OpenArchiveFile(ByVal file As String, ByVal archiveType As ArchiveTypeEnum) As AbstractFolder
        ' The caller's archiveType wins over the file's extension here, so "a.zip" opened with Tar
        ' yields a TarArchive over that file.
        Dim archiveFile As New DiskFile(file)
        Select Case archiveType
            Case ArchiveTypeEnum.Zip
                Return New ZipArchive(archiveFile)
            Case ArchiveTypeEnum.GZip
                Dim _gzipArchive As New GZipArchive(archiveFile)
                GZipArchive.AllowMultipleFiles = True
                Return _gzipArchive
            Case ArchiveTypeEnum.Tar
                Return New TarArchive(archiveFile)
            Case Else
                Return Nothing
        End Select
    End Function

    ' Open/Create Archive using Archive Type (non-enumerable)
    Public Function OpenArchiveFile(ByVal file As String, ByVal archiveType As Integer) As AbstractFolder
        ' Accepts exactly 0, 1 and 2 (Zip, Tar, GZip in this module's enum). Any other number,
        ' including -1, uses the extension-based overload instead.
        If archiveType >= 0 AndAlso archiveType <= 2 Then
            Return OpenArchiveFile(file, CType(archiveType, ArchiveTypeEnum))
        Else
            ' If the archive type does not exist, open using the default filename-based method.
            Return OpenArchiveFile(file)
        End If
    End Function

    ' Get a folder inside an archive that exists
    Public Function GetArchivedFolder(ByVal file As DiskFile, ByVal folderName As String) As AbstractFolder
        ' Zip and Tar return a folder object addressed by folderName inside the archive. For GZip,
        ' folderName is not used and the whole archive is returned with AllowMultipleFiles
        ' switched on.
        Dim ArchiveType = GetArchiveType(file.HostedFullName)
        Select Case ArchiveType
            Case ArchiveTypeEnum.Zip
                Return New ZippedFolder(file, folderName)
            Case ArchiveTypeEnum.GZip
                Dim _gzipArchive As New GZipArchive(file)
                GZipArchive.AllowMultipleFiles = True
                Return _gzipArchive
            Case ArchiveTypeEnum.Tar
                Return New TarredFolder(file, folderName)
            Case Else
                Return Nothing
        End Select
    End Function

    ' Get a file inside an archive that exists
    Public Function GetArchivedFile(ByVal file As DiskFile, ByVal fileName As String) As AbstractFile
        ' Picks the entry wrapper from the archive's extension; for example, "pack.tar" gives a
        ' TarredFile for fileName.
        Dim ArchiveType = GetArchiveType(file.HostedFullName)
        Select Case ArchiveType
            Case ArchiveTypeEnum.Zip
                Return New ZippedFile(file, fileName)
            Case ArchiveTypeEnum.GZip
                Return New GZippedFile(file, fileName)
            Case ArchiveTypeEnum.Tar
                Return New TarredFile(file, fileName)
            Case Else
                Return Nothing
        End Select
    End Function

    ' Get the path of a file inside an archive
    Public Function GetPath(ByVal Path As String) As String
        Dim PathFolder As String = Path
        ' Strips every trailing backslash, not just one: "docs\\" and "docs\" both give "docs",
        ' and a path made only of backslashes becomes an empty string. The length test also stops
        ' the loop on empty input.
        While PathFolder.Length > 0 AndAlso PathFolder(PathFolder.Length - 1) = "\"
            PathFolder = PathFolder.Substring(0, PathFolder.Length - 1)
        End While
        Return PathFolder
    End Function

    ' Returns True if an archive file is encrypted, False otherwise
    Public Function IsEncrypted(ByVal File As AbstractFile) As Boolean
        ' AndAlso evaluates the cast only after the exact-type test passes, so Tar and GZip
        ' entries, and ZippedFile subclasses, give False without a cast.
        If File.GetType Is GetType(ZippedFile) AndAlso
        CType(File, ZippedFile).Encrypted Then
            Return True
        Else Return False
        End If
    End Function
    ' Returns a String containing size of a file inside an archive
    Public Function GetCompressedSizeStr(ByVal File As AbstractFile) As String
        ' Compressed size is read only from ZippedFile entries; every other type yields an empty
        ' string.
        If File.GetType Is GetType(ZippedFile) Then
            Return CType(File, ZippedFile).CompressedSize.ToString
        Else Return ""
        End If
    End Function

    ' Returns a String containing the ratio of a file inside an archive
    Public Function GetCompressedPercents(ByVal File As AbstractFile) As String
        If File.GetType Is GetType(ZippedFile) Then
            Dim ratio As Double
            Dim compressedSize = CType(File, ZippedFile).CompressedSize
            Dim FileSize = File.Size
            ' Example: size 1000 and packed 250 give 75%, while packed 1100 gives -10%. An empty
            ' file has nothing to compress and shows 0%. Math.Round rounds halves to even, so 62.5
            ' shows as 62%.
            ratio = If(FileSize = 0, 0, (100.0 - (CDbl(compressedSize) / FileSize) * 100.0))
            Return Math.Round(ratio).ToString + "%"
        Else Return ""
        End If
    End Function

    ' Returns a Crc32 of a file inside an archive
    Public Function GetCrc(ByVal File As AbstractFile) As String
        If File.GetType Is GetType(ZippedFile) Then
            ' Only ZippedFile entries give a checksum; others give an empty string.
            Return CType(File, ZippedFile).Crc32.ToString
        Else Return ""
        End If
    End Function

    ' Unzip a file
    Public Sub UnzipFile(ByVal File As AbstractFile, ByVal destFolder As String)
        ' Appends a separator when it is missing, so "C:\out" and "C:\out\" both yield
        ' "C:\out\a.txt" for an entry named a.txt. An empty destFolder becomes "\", the root of
        ' the current drive.
        If destFolder.Length = 0 OrElse destFolder(destFolder.Length - 1) <> "\" Then
            destFolder = destFolder + "\"
        End If
        ' Only File.Name is appended to the folder, and True lets CopyTo replace a file of that
        ' name already in destFolder.
        File.CopyTo(New DiskFile(destFolder + File.Name), True)
    End Sub

End Module
#End Region
