' Defines a folder on top of the Xceed AbstractFolder base. Its overrides answer with empty names
' and full names, Nothing for parent, root, children and looked-up items, and default values where
' a getter or function body is empty. The one computed member, HostedFullName, takes the base
' class's hosted path and trims a single trailing backslash, so callers get a path without a
' closing separator.
Option Explicit On
Option Strict On

Imports Xceed.FileSystem
Imports System.IO
#Region "ArchiveFolder"
Public Class ArchiveFolder
    Inherits AbstractFolder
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
    ''' <summary>
    ''' Callers receive Nothing, not an empty array, so they must test for it before iterating.
    ''' </summary>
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
#Region "Access to properties"
    ''' <summary>
    ''' Overloads hides the base HostedFullName by name and signature. Only calls made through an
    ''' ArchiveFolder-typed reference get the trimmed value; a reference typed as the base class
    ''' reaches the base property.
    ''' </summary>
    Public Overloads ReadOnly Property HostedFullName() As String
        Get
            Dim _fullName As String = MyBase.HostedFullName
            ' Only one backslash is removed: "C:\data\" becomes "C:\data", "C:\" becomes "C:", and
            ' "C:\data\\" keeps one. The length check guards the index on an empty string, which
            ' is returned unchanged.
            If _fullName.Length > 0 AndAlso _fullName(_fullName.Length - 1) = "\" Then
                _fullName = _fullName.Substring(0, _fullName.Length - 1)
            End If
            Return _fullName
        End Get
    End Property
#End Region
End Class
#End Region
