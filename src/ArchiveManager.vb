' ArchiveManager.vb: Helpers to copy, move, delete, rename archives and create shortcuts to them
Option Explicit On
Imports System.Runtime.InteropServices
Module ArchiveManager
#Region "API"
    ' ShellExecute to open URL in browser
    Public Declare Function ShellExecute _
    Lib "shell32.dll" Alias "ShellExecuteA" _
    (ByVal hwnd As Long, _
    ByVal lpOperation As String, _
    ByVal lpFile As String, _
    ByVal lpParameters As String, _
    ByVal lpDirectory As String, _
    ByVal nShowCmd As Long) As Long


    ' Import the function CopyFile, MoveFile and DeleteFile from Win32 API
    ' CharSet = CharSet.Auto allows marshalling Strings to be done automatically
    Declare Auto Function CopyF Lib "KERNEL32.DLL" Alias "CopyFile" _
        (ByVal existingFileName As String, ByVal newFileName As String, ByVal failIfExists As Boolean) As Boolean

    ''' <summary>
    ''' MoveFile fails when the destination already exists.
    ''' </summary>
    Declare Auto Function MoveF Lib "KERNEL32.DLL" Alias "MoveFile" _
        (ByVal existingFileName As String, ByVal newFileName As String) As Boolean

    Declare Auto Function DeleteF Lib "KERNEL32.DLL" Alias "DeleteFile" _
        (ByVal fileName As String) As Boolean
#End Region
    ' Functions that manage the archives
#Region "Rename Archive"
    Sub RenameArchive(OldName As String, NewName As String)
        ' Rename raises an error on failure instead of returning a result.
        Rename(OldName, NewName)
    End Sub
#End Region

#Region "Copy Archive"
    Sub CopyArchive(archive As String, destinationArchive As String, Optional ByVal silent As Boolean = False)
        Dim success As Boolean
        ' False lets CopyFile overwrite an existing destination file.
        success = CopyF(archive, destinationArchive, False)
        If Not silent Then
            If success Then
                MsgBox("The file was copied successfully.", MsgBoxStyle.Information, "Copying file...")
            Else
                MsgBox("The file could not be copied.", MsgBoxStyle.Information, "Copying file...")
            End If
        End If
    End Sub
#End Region

#Region "Create shortcut"
    Sub CreateShortCut(shortCutPath As String, archiveForShortCut As String)
        Dim shell As Object, sc As Object
        shell = CreateObject("WScript.Shell")
        ' The .lnk name is shortCutPath up to the dot of its extension, e.g. "C:\a\data.zip" gives
        ' "C:\a\data.lnk"; a name with no extension keeps all of it.
        Dim dot As Integer = shortCutPath.LastIndexOf(".")
        If dot <= shortCutPath.LastIndexOfAny(New Char() {"\"c, "/"c}) Then dot = shortCutPath.Length
        sc = shell.CreateShortcut(shortCutPath.Substring(0, dot) + ".lnk")
        sc.Description = ""
        sc.TargetPath = archiveForShortCut
        sc.WindowStyle = 3 'A Maximized window.
        sc.Save()
    End Sub
#End Region

#Region "Move Archive"
    ''' <summary>
    ''' Always shows a message box, with no silent option, and returns the MoveFile result.
    ''' </summary>
    Function MoveArchive(archive As String, destinationarchive As String) As Boolean
        Dim success As Boolean
        success = MoveF(archive, destinationarchive)
        If success Then
            MsgBox("The file was moved successfully.", MsgBoxStyle.Information, "Moving file..")
            Return True
        Else
            MsgBox("The file could not be moved.", MsgBoxStyle.Information, "Moving file..")
            Return False
        End If
    End Function
#End Region

#Region "Delete Archive"
    ''' <summary>
    ''' silent only hides the message boxes; the return value is the DeleteFile result either way.
    ''' </summary>
    Function DeleteArchive(archive As String, Optional ByVal silent As Boolean = False) As Boolean
        Dim success As Boolean
        success = DeleteF(archive)
        If success Then
            If Not silent Then MsgBox("The file was deleted successfully.", MsgBoxStyle.Information, "Deleting file...")
            Return True
        Else
            If Not silent Then MsgBox("The file could not be deleted.", MsgBoxStyle.Information, "Deleting file...")
            Return False
        End If
    End Function
#End Region
End Module
