' Hosts the main archive window: it builds the form and restores settings, menu state, sort menus
' and scheduled jobs when asked for a full load, and holds the shared state used while browsing an
' archive. That state includes the open folder, sort column and direction, visible columns,
' navigation history, launched files and the scheduled job list. A separate check reads the
' licence status through NETLock and shows a status dialog when the product is not registered.
' Option Compare Text makes every string comparison in this file case-insensitive, including the
' registration status test.
Option Compare Text
Option Explicit On

Imports Xceed.Zip
Imports XceedFtp = Xceed.Ftp
Imports Xceed.FileSystem
Imports System.Security.Cryptography
Imports ExpTreeLib
Imports Microsoft.Win32
Imports NETLock
Imports System.Net.Mail


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Win32 entry points used through P/Invoke; the Alias selects the ANSI versions, so string
    ''' arguments are marshalled as ANSI text.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As Long, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Long) As Long
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Long

    Dim Archive As AbstractFolder
    Dim priorSort As MenuItem
    ''' <summary>
    ''' Created at construction so Xceed file system operations can report progress through its
    ''' events to handlers on this form.
    ''' </summary>
    Dim WithEvents archiveEvents As New FileSystemEvents
    Dim WithEvents comDial As CommentDialog
    Friend WithEvents frmConf As frmProperties
    Dim WithEvents frmNewArchive As SelectFilesToAdd
    Dim WithEvents deleteForm As DeleteOptionsForm
    Dim fileIndex As Integer
    Dim archiveOffset As String
    ''' <summary>
    ''' Starts at -1, meaning no list column has been chosen for sorting yet; together with
    ''' sortByAscending it gives the current sort order.
    ''' </summary>
    Dim sortColumn As Integer = -1
    Dim sortByAscending As Boolean = True
    ''' <summary>
    ''' A Visual Basic Collection, so its items are indexed from 1, not 0.
    ''' </summary>
    Dim folders As Microsoft.VisualBasic.Collection
    Dim WithEvents rd As RenameDialog
    ''' <summary>
    ''' One flag per archive column; the constructor sizes it to eight, matching the eight column
    ''' headers from name through path.
    ''' </summary>
    Friend EnableArchColumns() As Boolean
    Friend updateArchiveList As Boolean = False
    ''' <summary>
    ''' The 9 is only the starting capacity; the stack grows if more entries are pushed.
    ''' </summary>
    Dim history As New System.Collections.Stack(9)
    Dim masterLock As NETLock.Master

    ''' <summary>
    ''' With FullLoad False nothing runs, so every designer control stays Nothing and priorSort is
    ''' not set; callers must not touch the UI of such an instance.
    ''' </summary>
    Public Sub New(ByVal FullLoad As Boolean)
        If FullLoad Then
            InitializeComponent()
            ' Every column starts visible before LoadSettings runs.
            EnableArchColumns = New Boolean() {True, True, True, True, True, True, True, True}
            LoadSettings()
            RefreshMenuStatus()
            RefreshSortMenus()
            ' Must follow InitializeComponent, or menuSortName would still be Nothing and
            ' priorSort would hold no menu item.
            priorSort = menuSortName
            ResetJobsSchedules()
        End If
    End Sub

    ''' <summary>
    ''' Builds a NETLock master with the product name, version and a code decoded by Dec, queries
    ''' its registration status, and blocks on a modal frmStatus dialog when the status is anything
    ''' other than Registered.
    ''' </summary>
    Public Sub Trialware()
        Dim strdata As String = "386.391.2CB.21B.210.226.23C.294.386.391.2CB.339.457.533.3B2.42B.4A4.507.457.2AA.294.34F.4C5.44C.507.4A4.507.4F1.2AA.51D.46D.3B2.478.4DB.4DB.252.4E6.231.2D6.370.2F7.42B.3A7.1D9.4D0.205.3A7.2EC.247.35A.48E.3BD.4DB.4E6.32E.46D.365.25D.48E.205.2F7.512.4DB.2EC.44C.30D.205.499.4FC.21B.48E.2CB.32E.436.35A.210.4D0.462.528.25D.4A4.252.268.42B.4D0.23C.323.4C5.34F.2EC.35A.478.2EC.30D.386.499.2EC.46D.39C.391.2D6.205.3BD.3C8.3B2.4A4.4C5.3B2.3D3.4DB.391.4E6.4AF.44C.273.3BD.323.3A7.30D.23C.3B2.4F1.4F1.273.268.252.370.2CB.441.37B.23C.4E6.391.46D.2CB.2E1.53E.273.483.39C.35A.528.4A4.3DE.252.4BA.2EC.462.365.4C5.273.273.528.39C.4F1.4C5.2CB.3C8.231.344.499.339.391.25D.23C.53E.318.252.48E.4C5.4E6.512.4C5.441.3D3.365.205.302.365.4F1.4D0.210.339.4FC.226.386.370.391.273.247.3D3.436.436.35A.2D6.273.4BA.247.268.3A7.29F.294.205.34F.4C5.44C.507.4A4.507.4F1.2AA.294.2F7.528.4D0.4C5.4BA.457.4BA.4FC.2AA.2CB.37B.2CB.2D6.294.205.2F7.528.4D0.4C5.4BA.457.4BA.4FC.2AA.294.205.386.391.2CB.339.457.533.3B2.42B.4A4.507.457.2AA"
        strdata = Dec(strdata)
        masterLock = New NETLock.Master
        masterLock.SoftwareName = "EasyZip"
        masterLock.SoftwareVersion = "3.3"
        masterLock.SoftwareCode = strdata
        masterLock.GetRegistrationStatus()
        ' Because of Option Compare Text this test ignores case, so a status of registered in any
        ' casing counts as registered.
        If masterLock.strRegStatus <> "Registered" Then
            Dim frmStat As New frmStatus(masterLock)
            frmStat.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Splits the input on dots, reads each token as a hexadecimal number, divides it by 11 and
    ''' appends the matching character. For example, a token B0 is 176, and 176 / 11 = 16 gives
    ''' Chr(16). CInt rounds a quotient that is not whole to the nearest integer, with halves going
    ''' to the even neighbour. The input is passed ByRef but is never changed.
    ''' </summary>
    Function Dec(ByRef strdata As String) As String
        Dim strEnc() As String = Nothing
        strEnc = Split(strdata, ".", , CompareMethod.Text)
        Dim i As Integer
        ' Starts as Nothing; Visual Basic treats Nothing as an empty string in concatenation, so
        ' the first append works without initialisation.
        Dim strDec As String = Nothing
        For i = LBound(strEnc) To UBound(strEnc)
            ' The "&h" prefix makes CInt parse the token as hexadecimal; a token that is not valid
            ' hex makes CInt throw.
            strDec = strDec & Chr(CInt(CInt("&h" & strEnc(i)) / 11))
        Next
        Return strDec
    End Function

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents menuExit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Disposes the designer component container only when called from Dispose, not from
    ''' finalisation, then lets the base form release its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls below are created by InitializeComponent and wired through WithEvents, so their
    ''' Handles clauses start working once they are assigned.
    ''' </summary>
    Friend WithEvents mainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents menuMail As System.Windows.Forms.MenuItem
    Friend WithEvents OpenArchiveDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents menuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents imglFilesSmallIcons As System.Windows.Forms.ImageList
    Friend WithEvents btnOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbar As System.Windows.Forms.ToolBar
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents menuSepar As System.Windows.Forms.MenuItem
    Friend WithEvents menuClose As System.Windows.Forms.MenuItem
    Friend WithEvents menuNew As System.Windows.Forms.MenuItem
    Friend WithEvents statMain As System.Windows.Forms.StatusBarPanel
    Friend WithEvents statSec As System.Windows.Forms.StatusBarPanel
    Friend WithEvents statBar As System.Windows.Forms.StatusBar
    Friend WithEvents tempImages As System.Windows.Forms.ImageList
    Friend WithEvents btnNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExtract As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents menuActions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents menuExtract As System.Windows.Forms.MenuItem
    Friend WithEvents menuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuInvert As System.Windows.Forms.MenuItem
    Friend WithEvents menuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents menuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents menuDeselect As System.Windows.Forms.MenuItem
    Friend WithEvents menuComment As System.Windows.Forms.MenuItem
    Friend WithEvents menuExe As System.Windows.Forms.MenuItem
    Friend WithEvents menuFavourites As System.Windows.Forms.MenuItem
    Friend WithEvents menuOptions As System.Windows.Forms.MenuItem
    Friend WithEvents menuConfiguration As System.Windows.Forms.MenuItem
    Friend WithEvents SaveNewArchiveDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents menuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents menuProperties As System.Windows.Forms.MenuItem
    Friend WithEvents menuShortcut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents menuHistory As System.Windows.Forms.MenuItem
    Friend WithEvents menuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents menuMove As System.Windows.Forms.MenuItem
    Friend WithEvents menuRename As System.Windows.Forms.MenuItem
    Friend WithEvents menuDelar As System.Windows.Forms.MenuItem
    Friend WithEvents menuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents menuManage As System.Windows.Forms.MenuItem
    Friend WithEvents menufile As System.Windows.Forms.MenuItem
    Friend WithEvents menuSort As System.Windows.Forms.MenuItem
    Friend WithEvents menuSortName As System.Windows.Forms.MenuItem
    Friend WithEvents menuSortModified As System.Windows.Forms.MenuItem
    Friend WithEvents menuSortRatio As System.Windows.Forms.MenuItem
    Friend WithEvents menuSortCRC As System.Windows.Forms.MenuItem
    Friend WithEvents menuSortAttributes As System.Windows.Forms.MenuItem
    Friend WithEvents menuSortPath As System.Windows.Forms.MenuItem
    Friend WithEvents lwFiles As System.Windows.Forms.ListView
    Friend WithEvents clnName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnModified As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnPacked As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnRatio As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnCrc As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnAttributes As System.Windows.Forms.ColumnHeader
    Friend WithEvents clnPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnFavorites As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnProperties As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnMail As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnHistory As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnComment As System.Windows.Forms.ToolBarButton
    Friend WithEvents contextMenuHistory As System.Windows.Forms.ContextMenu
    Friend WithEvents btnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExe As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnHelp As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnConfig As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    Friend WithEvents menuSortSize As System.Windows.Forms.MenuItem
    Friend WithEvents menuSortPacked As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMultiExtract As System.Windows.Forms.MenuItem
    Friend WithEvents launchedFilesTimer As System.Windows.Forms.Timer
    Friend WithEvents mnuJobs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRun As System.Windows.Forms.MenuItem
    Friend WithEvents dlgSaveJob As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgOpenJob As System.Windows.Forms.OpenFileDialog
    Friend WithEvents trayMain As System.Windows.Forms.NotifyIcon
    Friend WithEvents timerSchedule As System.Windows.Forms.Timer
    Friend WithEvents mnuTray As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuTrayExit As System.Windows.Forms.MenuItem
#End Region

    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, so these are ready
    ''' when the constructor calls ResetJobsSchedules.
    ''' </summary>
    Dim launchedFiles As New System.Collections.Hashtable
    ''' <summary>
    ''' Ends with a backslash so file names can be appended directly, as ScheduleFile does.
    ''' </summary>
    Dim AppPath As String = Application.StartupPath & "\"
    Dim scheduleJobs As New System.Collections.ArrayList
    ''' <summary>
    ''' Depends on AppPath, so it must stay declared after it; moving it earlier would build the
    ''' path from an empty AppPath.
    ''' </summary>
    Dim ScheduleFile As String = AppPath & "schedule.dat"
    Public ShowTray As Boolean = False
End Class
