''' <summary>Path helpers for building archives, and the archive types the program reads.</summary>
Public Class General
    Private Shared Function Parts(ByVal path As String) As String()
        Return path.Split(New Char() {"\"c, "/"c})
    End Function

    ''' <summary>The deepest folder that holds both paths, "" when they share none.</summary>
    Public Shared Function GetRootFolder(ByVal path As String, ByVal root As String) As String
        Dim a() As String = Parts(path.TrimEnd("\"c, "/"c)), b() As String = Parts(root.TrimEnd("\"c, "/"c))
        Dim n As Integer = 0
        While n < a.Length AndAlso n < b.Length AndAlso String.Equals(a(n), b(n), StringComparison.OrdinalIgnoreCase)
            n += 1
        End While
        If n = 0 Then Return ""
        Dim separator As String = If(path.Contains(IO.Path.DirectorySeparatorChar), IO.Path.DirectorySeparatorChar, "\")
        Dim common As String = String.Join(separator, a, 0, n)
        ' Paths that share only the root "/" keep it.
        If common = "" Then common = separator
        Return common
    End Function

    ''' <summary>
    ''' The folder of an item below root, as an archive path such as "\docs": for a file its folder,
    ''' for a "folder\*.*" mask the folder itself; "" when that is root.
    ''' </summary>
    Public Shared Function GetRelativePath(ByVal root As String, ByVal path As String) As String
        Dim folder As String = If(path.EndsWith("\*.*"), path.Substring(0, path.Length - 4), IO.Path.GetDirectoryName(path.Replace("\", IO.Path.DirectorySeparatorChar)))
        Dim rootParts As Integer = Parts(root.TrimEnd("\"c, "/"c)).Length
        Dim folderParts() As String = Parts(folder.TrimEnd("\"c, "/"c))
        If folderParts.Length <= rootParts Then Return ""
        Return "\" & String.Join("\", folderParts, rootParts, folderParts.Length - rootParts)
    End Function

    ''' <summary>The file masks of the archives the program opens.</summary>
    Public Shared Function GetFormats() As String()
        Return New String() {"*.zip", "*.tar", "*.gz"}
    End Function
End Class
