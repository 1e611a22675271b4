' Builds list-view rows for zip archive entries and a case-insensitive name comparer; each new
' ZipContentsItem adds its file size to a shared running total that callers read or reset through
' GetSize.
Option Explicit On 

Imports System.IO
Imports Xceed.FileSystem
Imports Xceed.Zip

Public Class SectionComparer
    Implements IComparer

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Lowercases the late-bound Name of both arguments before comparing, so "Readme" and "readme"
    ''' compare equal.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a, b As String
        a = LCase(x.Name)
        b = LCase(y.Name)
        Return a.CompareTo(b)
    End Function

End Class

Public Class ZipContentsItem
    Inherits System.Windows.Forms.ListViewItem

    ''' <summary>
    ''' Shared by all instances, so it keeps growing until reset through GetSize.
    ''' </summary>
    Private Shared TotalSize As Long

    ' Initializes a new instance of the ZipContentsItem class.
    Public Sub New(ByVal File As AbstractFile)
        ' Columns follow this order: name, last write time, size, compressed size, percentage,
        ' attributes.
        MyBase.New(File.FullName)
        SubItems.Add(File.LastWriteDateTime.ToString)
        SubItems.Add(File.Size.ToString)
        TotalSize += File.Size
        SubItems.Add(GetCompressedSizeStr(File))
        ' Empty files get "0%" directly instead of calling GetCompressedPercents.
        If File.Size = 0 Then
            SubItems.Add("0%")
        Else
            SubItems.Add(GetCompressedPercents(File))
        End If

        SubItems.Add(File.Attributes.ToString)
        ' mark files, that require password with different color
        If IsEncrypted(File) Then ForeColor = Drawing.Color.Red

        ' set item data
        Me.m_file = File
    End Sub ' New

    Private m_file As AbstractFile

    Public ReadOnly Property File() As AbstractFile
        Get
            Return m_file
        End Get
    End Property

    Shared Property GetSize() As Long
        Get
            Return TotalSize
        End Get
        Set(ByVal Value As Long)
            TotalSize = Value
        End Set
    End Property

End Class
