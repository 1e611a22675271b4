' Stand-in for the WScript.Shell COM object (Windows Script Host) that ArchiveManager.CreateShortCut
' makes with CreateObject: the desktop folder and a shortcut that names its target. Save writes the
' shortcut as a small text file at the path given.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WScriptShell
    Public ReadOnly Property SpecialFolders(ByVal name As String) As String
        Get
            If name = "Desktop" Then Return Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
            Return Environment.GetFolderPath(CType([Enum].Parse(GetType(Environment.SpecialFolder), name, True), Environment.SpecialFolder))
        End Get
    End Property

    Public Function CreateShortcut(ByVal path As String) As WshShortcut
        Return New WshShortcut(path)
    End Function
End Class

Public Class WshShortcut
    Private ReadOnly path As String
    Public Description As String = ""
    Public TargetPath As String = ""
    Public WindowStyle As Integer = 1

    Public Sub New(ByVal path As String)
        Me.path = path.Replace("\", IO.Path.DirectorySeparatorChar)
    End Sub

    Public Sub Save()
        File.WriteAllText(path, "[Shortcut]" & Environment.NewLine & "Target=" & TargetPath & Environment.NewLine & _
                          "Description=" & Description & Environment.NewLine & "WindowStyle=" & WindowStyle & Environment.NewLine)
    End Sub
End Class
