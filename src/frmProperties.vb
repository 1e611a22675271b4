''' <summary>
''' The configuration dialog. On OK it keeps what changed in the settings file and raises
''' PerformChanges with a command for each change that the main window applies at once.
''' </summary>
Public Class frmProperties

    Friend Event PerformChanges(ByVal changes As ConfigExe.CommandList)

    Private changes As New ConfigExe.CommandList
    Private ini As IniFile
    ''' <summary>The settings keys of list columns 1 to 7, in list column order.</summary>
    Private ReadOnly columnKeys() As String = {"Modified", "Size", "Packed", "Ratio", "CRC", "Attributes", "Path"}
    Private columnChecks() As CheckBox
    Private folderSections() As String = {"StartFolder", "ExtractFolder", "AddFolder"}
    Private folderTypes() As ComboBox
    Private folderPaths() As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        columnChecks = New CheckBox() {chkModified, chkSize, chkPacked, chkRatio, chkCrc, chkAttributes, chkPath}
        folderTypes = New ComboBox() {cboStartType, cboExtractType, cboAddType}
        folderPaths = New TextBox() {txtStartPath, txtExtractPath, txtAddPath}
    End Sub

    Private Sub frmProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ini = New IniFile(iniFilePath, False)
        For i As Integer = 0 To columnKeys.Length - 1
            columnChecks(i).Checked = CBool(ini.GetKeyValue(columnKeys(i), "Columns"))
        Next
        chkFullRow.Checked = CBool(ini.GetKeyValue("FullRow", "General"))
        chkGrid.Checked = CBool(ini.GetKeyValue("Grid", "General"))
        chkTray.Checked = CBool(ini.GetKeyValue("ShowTray", "General"))
        For i As Integer = 0 To folderSections.Length - 1
            folderTypes(i).SelectedIndex = CInt(ini.GetKeyValue("Type", folderSections(i))) - 1
            folderPaths(i).Text = ini.GetKeyValue("Path", folderSections(i))
        Next
        txtTempPath.Text = ini.GetKeyValue("Path", "TempFolder")
    End Sub

    Private Sub btnToolbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToolbar.Click
        Dim buttons As New ChooseButtonsDialog
        buttons.ini = ini
        buttons.Changes = changes
        buttons.ShowDialog(Me)
        buttons.Dispose()
    End Sub

    ''' <summary>Keeps a changed yes/no setting and queues the command that applies it.</summary>
    Private Sub Change(ByVal key As String, ByVal section As String, ByVal value As Boolean, ByVal cmd As ConfigExe.Command)
        If CBool(ini.GetKeyValue(key, section)) = value Then Exit Sub
        ini.ChangeValue(key, section, value.ToString())
        changes.addCmd(cmd)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        For i As Integer = 0 To columnKeys.Length - 1
            Change(columnKeys(i), "Columns", columnChecks(i).Checked, New ConfigExe.ArchiveFilesColumnCmd(i + 1, columnChecks(i).Checked))
        Next
        Change("FullRow", "General", chkFullRow.Checked, New ConfigExe.FullRowCmd(chkFullRow.Checked))
        Change("Grid", "General", chkGrid.Checked, New ConfigExe.ShowGridCmd(chkGrid.Checked))
        Change("ShowTray", "General", chkTray.Checked, New ConfigExe.ShowTrayCmd(chkTray.Checked))
        For i As Integer = 0 To folderSections.Length - 1
            ini.ChangeValue("Type", folderSections(i), (folderTypes(i).SelectedIndex + 1).ToString())
            ini.ChangeValue("Path", folderSections(i), folderPaths(i).Text)
        Next
        ini.ChangeValue("Path", "TempFolder", txtTempPath.Text)
        ' Saved before the commands run, since the toolbar commands write the same file.
        ini.Save(iniFilePath)
        RaiseEvent PerformChanges(changes)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        OpenHelp()
    End Sub
End Class
