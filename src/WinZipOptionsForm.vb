''' <summary>
''' A Windows form that keeps a list of favorite folders stored through a Registers object and
''' records a three-way choice (automatically, ask, nothing) in shared flags. Folders chosen in a
''' folder browser are saved through Reg and then listed, and removal deletes the selected entries
''' from both Reg and the list. The list is filled from Reg only when ShowFavorites is called. The
''' flags can be read through GetAutomatical and GetAsk without a form instance.
''' </summary>
Public Class WinZipOptionsForm
    Inherits System.Windows.Forms.Form
    Dim Reg As New Registers

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim fbDlg As New FolderBrowserDialog
        fbDlg.ShowNewFolderButton = False
        Dim DiagResult As DialogResult = fbDlg.ShowDialog
        If DiagResult = DialogResult.OK Then
            Write(fbDlg.SelectedPath)
        End If
    End Sub

    Private Sub Write(ByVal DirectoryName As String)
        ' The list view gains the entry only when WriteFavorite reports success, so it shows only
        ' what Reg accepted.
        If Reg.WriteFavorite(DirectoryName) Then lvFavorites.Items.Add(DirectoryName)
    End Sub

    Public Sub ShowFavorites()
        Dim Favorites() As String
        Favorites = Reg.GetFavorites
        Dim I As Integer
        ' An image index of -1 shows the items without an icon.
        Dim ImageIndex As Integer = -1
        For I = 0 To Favorites.Length - 1
            lvFavorites.Items.Add(Favorites(I), ImageIndex)
        Next
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim i, Differ As Integer
        Differ = 0
        ' The For bound is evaluated once, so Differ shifts the index back past removed rows: with
        ' A and B selected out of A, B, C, index 0 goes twice and C is checked at index 0.
        For i = 0 To lvFavorites.Items.Count - 1
            If lvFavorites.Items.Item(i - Differ).Selected Then
                DeleteRegister(lvFavorites.Items.Item(i - Differ).Text)
                lvFavorites.Items.RemoveAt(i - Differ)
                Differ += 1
            End If
        Next
    End Sub

    Private Sub DeleteRegister(ByVal Item As String)
        Reg.DeleteFavorite(Item)
    End Sub

    Public Function GetFavorites() As String()
        Return Reg.GetFavorites
    End Function

    Private Sub WinZipOptionsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Checking rbAsk raises its CheckedChanged handler, so every load resets the flags to Ask.
        rbAsk.Checked = True
    End Sub
    ''' <summary>
    ''' Being Shared, these flags are common to every instance and stay readable after the form
    ''' closes.
    ''' </summary>
    Private Shared Automatical As Boolean = False
    Private Shared Ask As Boolean = True

    Private Sub rbAutomatically_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAutomatically.CheckedChanged
        If rbAutomatically.Checked Then
            Automatical = True
            Ask = False
        End If
    End Sub

    Private Sub rbNothing_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbNothing.CheckedChanged
        If rbNothing.Checked Then
            Automatical = False
            Ask = False
        End If
    End Sub

    Private Sub rbAsk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAsk.CheckedChanged
        If rbAsk.Checked Then
            Automatical = False
            Ask = True
        End If
    End Sub
    Public Shared ReadOnly Property GetAutomatical() As Boolean
        Get
            Return Automatical
        End Get
    End Property
    Public Shared ReadOnly Property GetAsk() As Boolean
        Get
            Return Ask
        End Get
    End Property

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The help file is opened from the application's startup folder through the shell.
        Process.Start(Application.StartupPath & "\help.chm")
    End Sub
End Class
