Imports System.IO

Namespace Global.ArchivePartsLib
    ''' <summary>The bytes of a list of files and "folder\*.*" masks, a folder counted with all it holds.</summary>
    Public Class DirectorySize
        ''' <summary>
        ''' The caller's list itself is kept, so entries it gains before ScanDirectory are counted
        ''' too; each entry must be a String.
        ''' </summary>
        Private ReadOnly items As ArrayList
        Private size As Long

        Public Sub New(ByVal files As ArrayList)
            items = files
        End Sub

        Public Sub ScanDirectory()
            ' Resetting first makes each scan a fresh total; a mask such as "C:\docs\*.*" loses
            ' its last four characters and counts "C:\docs" with all its subfolders, and a path
            ' that names nothing adds 0.
            size = 0
            For Each item As String In items
                Dim p As String = If(item.EndsWith("\*.*"), item.Substring(0, item.Length - 4), item)
                If Directory.Exists(p) Then
                    For Each f As String In Directory.GetFiles(p, "*", SearchOption.AllDirectories)
                        size += New FileInfo(f).Length
                    Next
                ElseIf File.Exists(p) Then
                    size += New FileInfo(p).Length
                End If
            Next
        End Sub

        ''' <summary>
        ''' Stays 0 until ScanDirectory has run.
        ''' </summary>
        Public Function Getsize() As Long
            Return size
        End Function
    End Class
End Namespace
