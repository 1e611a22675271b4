Imports System.Collections
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Module ModuleGUI

  Private Structure SHFILEINFO
    Public hIcon As IntPtr
    Public iIcon As Integer
    Public dwAttributes As Integer
    ''' <summary>
    ''' These fixed buffers of 260 and 80 characters match the native SHFILEINFO layout for an Auto
    ''' declare.
    ''' </summary>
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
  End Structure

  Private Const SHGFI_ICON = &H100
  Private Const SHGFI_SMALLICON = &H1
  Private Const SHGFI_LARGEICON = &H0

  Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr

  Public Ico As New clsIcon
  Private nIndex As Integer = 0

  Public Class clsIcon
    ''' <summary>
    ''' The names are fixed buffers of 260 and 80 characters in the declare's character set, as in
    ''' the native SHFILEINFO.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Private Structure SHFILEINFO
      Public hIcon As IntPtr
      Public iIcon As Integer
      Public dwAttributes As Integer
      <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
      <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
      Public Sub New(ByVal B As Boolean)
        hIcon = IntPtr.Zero
        iIcon = 0
        dwAttributes = 0
        szDisplayName = Nothing
        szTypeName = Nothing
      End Sub
    End Structure

    Enum IconSize
      SmallIcon = &H1
      LargeIcon = &H0
    End Enum

    <Flags()> _
    Private Enum SHGFI
      SmallIcon = &H1
      LargeIcon = &H0
      Icon = &H100
      DisplayName = &H200
      Typename = &H400
      SysIconIndex = &H4000
      UseFileAttributes = &H10
    End Enum

    Private Declare Auto Function SHGetFileInfo Lib "shell32" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlagsn As SHGFI) As Integer
    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Boolean


    ''' <summary>
    ''' UseFileAttributes makes the shell choose the icon from the name and extension alone, so Path
    ''' need not exist.
    ''' </summary>
    Public Shared Function GetDefaultIcon(ByVal Path As String, Optional ByVal IconSize As IconSize = Archiver.ModuleGUI.clsIcon.IconSize.SmallIcon, Optional ByVal SaveIconPath As String = "") As System.Drawing.Icon
      Dim FI As New SHFILEINFO(True)
      Dim Size As Integer
      Dim FullFlags As SHGFI
      Dim Ico As System.Drawing.Icon

      Size = Runtime.InteropServices.Marshal.SizeOf(FI)
      FullFlags = SHGFI.Icon Or SHGFI.UseFileAttributes
      ' Adding the size acts as Or because bit 0 is clear: &H110 + 1 = &H111 for a small icon, and
      ' &H110 for a large one.
      FullFlags += IconSize
      SHGetFileInfo(Path, IO.FileAttributes.Normal, FI, Size, FullFlags)
      ' The icon is copied, so the shell's handle can be destroyed at once.
      Ico = CType(Icon.FromHandle(FI.hIcon).Clone(), System.Drawing.Icon)
      DestroyIcon(FI.hIcon)

      ' An empty SaveIconPath skips saving. Otherwise FileMode.Create overwrites any existing
      ' file.
      If SaveIconPath <> "" Then
        Dim FS As New IO.FileStream(SaveIconPath, IO.FileMode.Create)
        Ico.Save(FS)
        FS.Close()
      End If
      Return Ico
    End Function

    Public Shared Function ImageToIcon(ByVal SourceImage As System.Drawing.Image) As System.Drawing.Icon
      Dim Bmp As New System.Drawing.Bitmap(SourceImage), Ico As System.Drawing.Icon
      ' GetHicon creates its own handle, so the bitmap can be disposed while the icon stays
      ' usable. The icon is a copy, and that handle is destroyed too.
      Dim hIcon As IntPtr = Bmp.GetHicon
      Ico = CType(System.Drawing.Icon.FromHandle(hIcon).Clone(), System.Drawing.Icon)
      DestroyIcon(hIcon)
      Bmp.Dispose()
      Return Ico
    End Function

  End Class
  ''' <summary>
  ''' sortType 0 sorts as text, 1 as whole numbers and 2 as dates, all on column col.
  ''' </summary>
  Public Class ListItemSorter
    Implements IComparer

    Private col As Integer = 0
    Dim order As SortOrder
    Private sortType As Integer

    Sub New()
      'Constructor
    End Sub

    Sub New(ByVal column As Integer, ByVal ord As SortOrder, ByVal type As Integer)

      col = column
      order = ord
      sortType = type
    End Sub

    Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
      ' A sortType other than 0, 1 or 2 leaves -1.
      Dim iComp As Integer = -1
      ' The "..." row, known by its own name, returns before the Descending negation, so it comes
      ' first in every mode and order.
      If CType(x, ListViewItem).Text = "..." Then Return -1
      If CType(y, ListViewItem).Text = "..." Then Return 1

      ' A row lacking the column is sorted as text in every mode, before a row that has it.
      Select Case If(CType(x, ListViewItem).SubItems.Count <= col OrElse CType(y, ListViewItem).SubItems.Count <= col, 0, sortType)
        'Text sort
        Case 0
          ' A row lacking the column sorts before a row that has it; two such rows are equal.
          If CType(x, ListViewItem).SubItems.Count <= col Then
            iComp = If(CType(y, ListViewItem).SubItems.Count <= col, 0, -1)
          ElseIf CType(y, ListViewItem).SubItems.Count <= col Then
            iComp = 1
          Else
            iComp = String.Compare(CType(x, ListViewItem).SubItems.Item(col).Text, CType(y, ListViewItem).SubItems.Item(col).Text)
          End If
          ''Integer sort
        Case 1
          ' A single-space cell returns -1 directly, so the sort order does not flip it.
          If CType(x, ListViewItem).SubItems.Item(col).Text = " " Or CType(y, ListViewItem).SubItems.Item(col).Text = " " Then
            Return -1
          End If
          Try
            ' A ratio such as "48%" is read as its number.
            Dim iX As Integer = Int32.Parse(CType(x, ListViewItem).SubItems.Item(col).Text.TrimEnd("%"c))
            Dim iY As Integer = Int32.Parse(CType(y, ListViewItem).SubItems.Item(col).Text.TrimEnd("%"c))
            If iX > iY Then
              iComp = 1
            ElseIf iX < iY Then
              iComp = -1
            ElseIf iX = iY Then
              iComp = 0
            End If
          Catch ex As Exception
            ' Text that fails to parse or falls outside the Int32 range sorts before a number, and
            ' two such cells are equal.
            iComp = If(Int32.TryParse(CType(x, ListViewItem).SubItems.Item(col).Text.TrimEnd("%"c), 0), 1, If(Int32.TryParse(CType(y, ListViewItem).SubItems.Item(col).Text.TrimEnd("%"c), 0), -1, 0))
          End Try
        Case 2
          If CType(x, ListViewItem).SubItems.Item(col).Text = " " Or CType(y, ListViewItem).SubItems.Item(col).Text = " " Then
            Return -1
          End If
          ' The dates are parsed with the current culture. Text that cannot be parsed throws out
          ' of Compare.
          If Convert.ToDateTime(CType(x, ListViewItem).SubItems.Item(col).Text) > Convert.ToDateTime(CType(y, ListViewItem).SubItems.Item(col).Text) Then
            iComp = 1
          ElseIf Convert.ToDateTime(CType(x, ListViewItem).SubItems.Item(col).Text) = Convert.ToDateTime(CType(y, ListViewItem).SubItems.Item(col).Text) Then
            iComp = 0
          Else
            iComp = -1
          End If
      End Select
      ' Only results that reach this point are reversed for a descending sort.
      If order = SortOrder.Descending Then
        Return -iComp
      End If
      Return iComp
    End Function
  End Class
End Module
