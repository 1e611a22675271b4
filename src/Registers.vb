Imports Microsoft.Win32

Public Class Registers

    Dim UserKey As RegistryKey
    Dim FavoritesKey As RegistryKey
    Dim RegisterNameValues() As String
    'Sub New
    Sub New()
        UserKey = Registry.CurrentUser
        InitializeAttributes()
    End Sub
    'Sub InitializeAttributes
    Private Sub InitializeAttributes()

        ' CreateSubKey makes sure the key path exists before OpenRegister opens it; given the
        ' whole path, it leaves no handle open on the keys above.
        FavoritesKey = UserKey.CreateSubKey("Software\WinZip\Favorites")
        CloseRegister()
        OpenRegister()
    End Sub
    'Sub CloseRegister
    Private Sub CloseRegister()

        UserKey.Close()
        FavoritesKey.Close()
    End Sub
    'Sub OpenRegister
    Private Sub OpenRegister()

        ' The key is reopened for writing on each call, so the value names are read fresh before
        ' every change. The key opened before is closed first.
        FavoritesKey.Close()
        FavoritesKey = UserKey.OpenSubKey("Software\WinZip\Favorites", True)
        RegisterNameValues = FavoritesKey.GetValueNames()
    End Sub
    'Function WriteFavorite
    Public Function WriteFavorite(ByVal DirectoryName As String) As Boolean
        Dim i As Integer = 0
        Dim NewRegisterName As String

        OpenRegister()
        If RegisterNameValues.Length > 0 Then
            For j As Integer = 0 To RegisterNameValues.Length - 1
                ' A directory that is already stored returns False and writes nothing.
                If (DirectoryName = FavoritesKey.GetValue(RegisterNameValues(j))) Then
                    MsgBox("Such directory already exists", MsgBoxStyle.Information, "Adding to favorite")
                    CloseRegister()
                    Return False
                End If
                ' Str adds a leading space, so names look like "WIZDIR 3". Skipping 7 characters
                ' leaves "3"; the next name is one above the highest of all, "WIZDIR 4".
                Dim temp As String = RegisterNameValues(j).Substring(7)
                If Int(temp) > i Then
                    i = Int(temp)
                End If
            Next j
        Else
            i = 0
        End If
        i = i + 1
        NewRegisterName = "WIZDIR" + Str(i)
        FavoritesKey.SetValue(NewRegisterName, DirectoryName)
        CloseRegister()
        Return True
    End Function
    'Sub DeleteFavorite
    Public Sub DeleteFavorite(ByVal FavoriteName As String)

        OpenRegister()
        If RegisterNameValues.Length > 0 Then
            For i As Integer = 0 To RegisterNameValues.Length - 1
                ' Every value whose data matches is removed, not just the first.
                If FavoritesKey.GetValue(RegisterNameValues(i)) = FavoriteName Then
                    FavoritesKey.DeleteValue(RegisterNameValues(i))
                End If
            Next i
        End If
        CloseRegister()
    End Sub
    'Function GetFavorites
    Public Function GetFavorites() As String()
        Dim i As Integer
        Dim Favorites() As String

        OpenRegister()
        ' With no values this is ReDim(-1), which gives an empty array.
        ReDim Favorites(RegisterNameValues.Length - 1)
        If RegisterNameValues.Length > 0 Then
            For i = 0 To RegisterNameValues.Length - 1
                Favorites(i) = New String(FavoritesKey.GetValue(RegisterNameValues(i)))
            Next i
        End If
        CloseRegister()
        Return Favorites
    End Function
End Class
