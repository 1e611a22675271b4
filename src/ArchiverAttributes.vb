' Holds the settings for one compression run: level, method, action, file list, subfolder and
' spanning options, and an archive type, each behind a read-write property. SetAttributes fills
' most of them in one call. Password and ArchiveName are Shared, so each is one value for the
' whole process rather than per instance.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Public Class ArchiverAttributes
    Private CompressionLevel As Integer
    Private CompressionMethod As Integer
    Private CompressionAction As Integer
    ''' <summary>
    ''' Shared, so setting PasswordProperty through the class changes it for every instance.
    ''' </summary>
    Private Shared Password As String = ""
    ''' <summary>
    ''' Also Shared, and SetAttributes writes it, so each SetAttributes call replaces the archive
    ''' name seen by every other ArchiverAttributes.
    ''' </summary>
    Private Shared ArchiveName As String
    Private FilesToCompress As System.Collections.ArrayList
    Private IncludeSubfolders As Boolean = False
    Private SpanningValue As Long
    Private AllowSpanning As Boolean
    ''' <summary>
    ''' Starts at -1, outside 0 to 2, which OpenArchiveFile(String, Integer) treats as "choose by
    ''' file name". SetAttributes leaves it untouched.
    ''' </summary>
    Private arcType As Integer = -1
    Public Property ArchiveType() As Integer
        Get
            Return arcType
        End Get
        Set(ByVal Value As Integer)
            arcType = Value
        End Set
    End Property
    Public Property CompressionLevelProperty() As Integer
        Get
            Return CompressionLevel
        End Get
        Set(ByVal Value As Integer)
            CompressionLevel = Value
        End Set
    End Property
    Public Property CompressionMethodProperty() As Integer
        Get
            Return CompressionMethod
        End Get
        Set(ByVal Value As Integer)
            CompressionMethod = Value
        End Set
    End Property
    Public Shared Property PasswordProperty() As String
        Get
            Return Password
        End Get
        Set(ByVal Value As String)
            Password = Value
        End Set
    End Property
    Public Shared Property ArchiveNameProperty() As String
        Get
            Return ArchiveName
        End Get
        Set(ByVal Value As String)
            ArchiveName = Value
        End Set
    End Property
    Public Property CompressionActionProperty() As Integer
        Get
            Return CompressionAction
        End Get
        Set(ByVal Value As Integer)
            CompressionAction = Value
        End Set
    End Property
    Public Property FilesToCompressProperty() As System.Collections.ArrayList
        Get
            Return FilesToCompress
        End Get
        Set(ByVal Value As System.Collections.ArrayList)
            FilesToCompress = Value
        End Set
    End Property
    Public Property IncludeSubfoldersProperty() As Boolean
        Get
            Return IncludeSubfolders
        End Get
        Set(ByVal Value As Boolean)
            IncludeSubfolders = Value
        End Set
    End Property
    Public Property SpanningValueProperty() As Long
        Get
            Return SpanningValue
        End Get
        Set(ByVal Value As Long)
            SpanningValue = Value
        End Set
    End Property
    Public Property AllowSpanningProperty() As Boolean
        Get
            Return AllowSpanning
        End Get
        Set(ByVal Value As Boolean)
            AllowSpanning = Value
        End Set
    End Property
    ''' <summary>
    ''' Sets everything except Password and the archive type. The list is stored by reference, so
    ''' later changes to the caller's ArrayList are visible through FilesToCompressProperty.
    ''' </summary>
    Public Sub SetAttributes(ByVal Level As Integer, ByVal Method As Integer, ByVal Action As Integer, ByVal Name As String, ByVal _FilesToCompress As System.Collections.ArrayList, ByVal _IncludeSubfolders As Boolean, ByVal _Spanningvalue As Long, ByVal _AllowSpanning As Boolean)
        CompressionLevel = Level
        CompressionMethod = Method
        CompressionAction = Action
        ArchiveName = Name
        FilesToCompress = _FilesToCompress
        IncludeSubfolders = _IncludeSubfolders
        SpanningValue = _Spanningvalue
        AllowSpanning = _AllowSpanning
    End Sub
End Class
