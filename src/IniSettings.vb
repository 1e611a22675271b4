Imports System.IO

''' <summary>
''' The program's settings, kept in the settings file beside Archiver.exe whose defaults
''' frmMain.LoadDefaultIniFile writes, and the list of recent folders.
''' </summary>
Module IniSettings
    Public ReadOnly iniFilePath As String = Path.Combine(Application.StartupPath, "settings.ini")
    ''' <summary>
    ''' The recent list uses keys "0" to "24" in section RecentFolders.
    ''' </summary>
    Private Const RecentFolderSlots As Integer = 25

    ''' <summary>A value of the settings file, or the default when it cannot be read.</summary>
    Private Function ReadSetting(ByVal key As String, ByVal section As String, ByVal defaultValue As String) As String
        ' The whole file is read for each value; a missing file, section or key, or a commented
        ' key, makes GetKeyValue throw, and the default is returned.
        Try
            Return New IniFile(iniFilePath, False).GetKeyValue(key, section)
        Catch ex As Exception
            Return defaultValue
        End Try
    End Function

    Private Sub WriteSetting(ByVal key As String, ByVal section As String, ByVal value As String)
        ' Reading, changing and saving the whole file keeps the other settings; a missing file is
        ' written anew with only this key, and comment lines in the file are lost on save.
        Dim ini As New IniFile(iniFilePath, False)
        ini.ChangeValue(key, section, value)
        ini.Save(iniFilePath)
    End Sub

    Public ReadOnly Property tempFolder() As String
        Get
            Return ReadSetting("Path", "TempFolder", Path.GetTempPath())
        End Get
    End Property
    Public ReadOnly Property startUpFolder() As String
        Get
            Return ReadSetting("Path", "StartFolder", Application.StartupPath)
        End Get
    End Property
    Public ReadOnly Property startFolderType() As Integer
        Get
            ' Val reads the leading number, so "2x" gives 2 and text with no number gives 0.
            Return CInt(Val(ReadSetting("Type", "StartFolder", "3")))
        End Get
    End Property
    Public ReadOnly Property extractFolderType() As Integer
        Get
            Return CInt(Val(ReadSetting("Type", "ExtractFolder", "3")))
        End Get
    End Property
    Public ReadOnly Property addFolderType() As Integer
        Get
            Return CInt(Val(ReadSetting("Type", "AddFolder", "3")))
        End Get
    End Property
    Public ReadOnly Property newArchiveFolder() As String
        Get
            Return ReadSetting("Path", "NewArchiveFolder", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        End Get
    End Property

    Public Sub SetStartFolderPath(ByVal folder As String)
        WriteSetting("Path", "StartFolder", folder)
    End Sub
    Public Sub SetExploreFolderPath(ByVal folder As String)
        WriteSetting("Path", "ExtractFolder", folder)
    End Sub
    Public Sub SetAddFolderPath(ByVal folder As String)
        WriteSetting("Path", "AddFolder", folder)
    End Sub
    Public Sub SetNewArchiveFolderPath(ByVal folder As String)
        WriteSetting("Path", "NewArchiveFolder", folder)
    End Sub

    ''' <summary>The recent folders, newest first; an empty slot gives "".</summary>
    Public Function LoadRecentFoldersList() As List(Of String)
        Dim list As New List(Of String)
        For i As Integer = 0 To RecentFolderSlots - 1
            ' "?" marks an empty slot, the value SaveRecentFoldersList writes for one, so the list
            ' always has 25 entries.
            Dim folder As String = ReadSetting(i.ToString(), "RecentFolders", "?")
            list.Add(If(folder = "?", "", folder))
        Next
        Return list
    End Function

    ''' <summary>Puts the folder first, once, and keeps the list at its 25 slots.</summary>
    Public Function AddRecentFolder(ByVal list As List(Of String), ByVal folder As String) As List(Of String)
        If String.IsNullOrEmpty(folder) Then Return list
        ' Entries matching without regard to case or trailing separators are removed, so adding
        ' "c:\data" after "C:\Data\" keeps only the new spelling at the front.
        list.RemoveAll(Function(f) SameFolder(f, folder))
        list.Insert(0, folder)
        ' The passed list itself is changed; a full list of 25 grows to 26 here and loses its
        ' oldest entry.
        While list.Count > RecentFolderSlots
            list.RemoveAt(list.Count - 1)
        End While
        Return list
    End Function

    Public Sub SaveRecentFoldersList(ByVal list As List(Of String))
        Dim ini As New IniFile(iniFilePath, False)
        For i As Integer = 0 To RecentFolderSlots - 1
            ' Every slot is rewritten, with "?" for slots past the list's end or holding "", so
            ' older entries do not linger; entries past 25 are not saved.
            Dim folder As String = If(i < list.Count AndAlso list(i) <> "", list(i), "?")
            ini.ChangeValue(i.ToString(), "RecentFolders", folder)
        Next
        ' One save follows all 25 changes instead of one per slot.
        ini.Save(iniFilePath)
    End Sub

    Public Function ListContainsFolder(ByVal list As List(Of String), ByVal folder As String) As Boolean
        Return list.Exists(Function(f) SameFolder(f, folder))
    End Function

    Private Function SameFolder(ByVal a As String, ByVal b As String) As Boolean
        ' Both paths must be non-Nothing, as TrimEnd is called on each.
        Return String.Equals(a.TrimEnd("\"c, "/"c), b.TrimEnd("\"c, "/"c), StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>True for a folder, or for a "folder\*.*" mask that stands for one.</summary>
    Public Function IsDirectory(ByVal path As String) As Boolean
        ' The four characters "\*.*" are cut, so "C:\docs\*.*" is tested as "C:\docs".
        If path.EndsWith("\*.*") Then path = path.Substring(0, path.Length - 4)
        Return Directory.Exists(path)
    End Function

    Public Sub OpenHelp()
        ' Process.Start opens the help file with the program the shell has for .chm files.
        System.Diagnostics.Process.Start(Application.StartupPath & "\help.chm")
    End Sub
End Module
