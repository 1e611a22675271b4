' Stand-in for ExpTreeLib, a shell folder-tree control (served by no registry): a tree of this
' machine's real folders, Desktop being the home folder and My Computer "/", the items it lists and
' a blank icon list. Only the members the Add and Extract dialogs call.
Imports System.IO
Imports System.Windows.Forms

Namespace ExpTreeLib

    ''' <summary>A folder or file on disk as the tree and its lists show it.</summary>
    Public Class CShItem
        Implements IComparable

        Public Shared ReadOnly strMyComputer As String = "My Computer"
        Private ReadOnly itemPath As String
        Private ReadOnly name As String

        Public Sub New(ByVal path As String, Optional ByVal displayName As String = Nothing)
            itemPath = path
            name = If(displayName, IO.Path.GetFileName(path.TrimEnd("/"c)))
            If name = "" Then name = path
        End Sub

        Public ReadOnly Property Path() As String
            Get
                Return itemPath
            End Get
        End Property
        Public ReadOnly Property DisplayName() As String
            Get
                Return name
            End Get
        End Property
        Public ReadOnly Property IsFolder() As Boolean
            Get
                Return Directory.Exists(itemPath)
            End Get
        End Property
        Public ReadOnly Property IsDisk() As Boolean
            Get
                Return IsFolder AndAlso IO.Path.GetPathRoot(itemPath) = itemPath
            End Get
        End Property
        ''' <summary>
        ''' Always True in this stub, since every item is built from a disk path; in ExpTreeLib it
        ''' reflects the shell item, so virtual folders such as Control Panel give False.
        ''' </summary>
        Public ReadOnly Property IsFileSystem() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Built here from the extension, so "a.txt" gives "TXT File" and a name with no extension
        ''' gives "File"; ExpTreeLib reports the type name the shell registers for the file.
        ''' </summary>
        Public ReadOnly Property TypeName() As String
            Get
                If IsFolder Then Return "File Folder"
                Return (IO.Path.GetExtension(itemPath).TrimStart("."c).ToUpper() & " File").Trim()
            End Get
        End Property
        Public ReadOnly Property Length() As Long
            Get
                If IsFolder Then Return 0
                Return New FileInfo(itemPath).Length
            End Get
        End Property
        Public ReadOnly Property LastWriteTime() As Date
            Get
                Return File.GetLastWriteTime(itemPath)
            End Get
        End Property

        Public Function GetDirectories(ByVal includeHidden As Boolean) As ArrayList
            Dim list As New ArrayList
            Try
                For Each d As String In Directory.GetDirectories(itemPath)
                    If includeHidden OrElse Not IO.Path.GetFileName(d).StartsWith(".") Then list.Add(New CShItem(d))
                Next
            Catch ex As UnauthorizedAccessException
            End Try
            Return list
        End Function

        Public Function GetFiles() As ArrayList
            Dim list As New ArrayList
            Try
                For Each f As String In Directory.GetFiles(itemPath)
                    list.Add(New CShItem(f))
                Next
            Catch ex As UnauthorizedAccessException
            End Try
            Return list
        End Function

        ''' <summary>Folders before files, then by name.</summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Dim other As CShItem = CType(obj, CShItem)
            If IsFolder <> other.IsFolder Then Return If(IsFolder, -1, 1)
            Return String.Compare(DisplayName, other.DisplayName, StringComparison.CurrentCultureIgnoreCase)
        End Function
    End Class

    Public Class ExpTree
        Inherits UserControl

        Public Enum StartDir
            Desktop
            MyComputer
        End Enum

        Public Event ExpTreeNodeSelected(ByVal SelPath As String, ByVal Item As CShItem)
        Public Event StartUpDirectoryChanged(ByVal newVal As StartDir)

        Private WithEvents tree As New TreeView With {.Dock = DockStyle.Fill, .HideSelection = False}
        Private startAt As StartDir = StartDir.Desktop

        Public Sub New()
            Controls.Add(tree)
            RefreshTree(Nothing)
        End Sub

        Public Property StartUpDirectory() As StartDir
            Get
                Return startAt
            End Get
            Set(ByVal value As StartDir)
                startAt = value
                RefreshTree(Nothing)
                RaiseEvent StartUpDirectoryChanged(value)
            End Set
        End Property

        Private Shared Function MakeNode(ByVal item As CShItem) As TreeNode
            Dim node As New TreeNode(item.DisplayName) With {.Tag = item}
            node.Nodes.Add("")
            Return node
        End Function

        ''' <summary>Builds the tree again from its start folder.</summary>
        Public Sub RefreshTree(ByVal root As Object)
            tree.Nodes.Clear()
            Dim computer As TreeNode = MakeNode(New CShItem("/", CShItem.strMyComputer))
            If startAt = StartDir.Desktop Then
                Dim desktop As TreeNode = MakeNode(New CShItem(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Desktop"))
                tree.Nodes.Add(desktop)
                desktop.Expand()
                desktop.Nodes.Add(computer)
            Else
                tree.Nodes.Add(computer)
            End If
        End Sub

        ''' <summary>Lists a folder's subfolders the first time it opens, before the nodes it already has.</summary>
        Private Sub tree_BeforeExpand(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles tree.BeforeExpand
            If e.Node.Nodes.Count = 0 OrElse e.Node.Nodes(0).Tag IsNot Nothing Then Return
            e.Node.Nodes.RemoveAt(0)
            Dim dirs As ArrayList = CType(e.Node.Tag, CShItem).GetDirectories(False)
            dirs.Sort()
            For i As Integer = 0 To dirs.Count - 1
                e.Node.Nodes.Insert(i, MakeNode(CType(dirs(i), CShItem)))
            Next
        End Sub

        Private Sub tree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tree.AfterSelect
            Dim item As CShItem = CType(e.Node.Tag, CShItem)
            RaiseEvent ExpTreeNodeSelected(item.Path, item)
        End Sub

        Private Sub tree_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tree.Click
            OnClick(e)
        End Sub

        ''' <summary>Opens the tree down to a folder and selects it; False when there is no such folder.</summary>
        Public Function ExpandANode(ByVal path As String) As Boolean
            If String.IsNullOrEmpty(path) Then Return False
            path = IO.Path.GetFullPath(path.Replace("\", "/")).TrimEnd("/"c)
            If Not Directory.Exists(path) Then Return False
            Dim node As TreeNode = tree.Nodes(0)
            Dim home As String = CType(node.Tag, CShItem).Path.TrimEnd("/"c)
            If startAt <> StartDir.Desktop OrElse Not (path & "/").StartsWith(home & "/") Then
                If startAt = StartDir.Desktop Then
                    node.Expand()
                    node = node.Nodes(node.Nodes.Count - 1)
                End If
                home = ""
            End If
            For Each part As String In path.Substring(home.Length).Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                node.Expand()
                Dim found As TreeNode = Nothing
                For Each child As TreeNode In node.Nodes
                    If child.Tag IsNot Nothing AndAlso CType(child.Tag, CShItem).Path.TrimEnd("/"c) = home & "/" & part Then found = child
                Next
                If found Is Nothing Then Return False
                node = found
                home &= "/" & part
            Next
            node.Expand()
            tree.SelectedNode = node
            Return True
        End Function

        Public Function ExpandANode(ByVal item As CShItem) As Boolean
            Return ExpandANode(item.Path)
        End Function
    End Class

    ''' <summary>A blank icon each for folders and files, in place of the system's image lists.</summary>
    Public Class SystemImageListManager
        Private Shared ReadOnly small As ImageList = MakeList(16)
        Private Shared ReadOnly large As ImageList = MakeList(32)

        Private Shared Function MakeList(ByVal size As Integer) As ImageList
            Dim list As New ImageList With {.ImageSize = New Drawing.Size(size, size)}
            list.Images.Add(New Drawing.Bitmap(size, size))
            list.Images.Add(New Drawing.Bitmap(size, size))
            Return list
        End Function

        Public Shared Sub SetListViewImageList(ByVal listView As ListView, ByVal forLargeIcons As Boolean, ByVal forceLoad As Boolean)
            If forLargeIcons Then listView.LargeImageList = large Else listView.SmallImageList = small
        End Sub

        ''' <summary>
        ''' Gives 0 for any folder and 1 for anything else, the two blank images of the lists above,
        ''' and ignores open; ExpTreeLib returns the item's index in the system image list, which
        ''' differs for an open folder.
        ''' </summary>
        Public Shared Function GetIconIndex(ByVal item As CShItem, ByVal open As Boolean) As Integer
            Return If(item.IsFolder, 0, 1)
        End Function
    End Class
End Namespace
