Imports Xceed.Zip
Imports Xceed.FileSystem
Imports Xceed.Compression
Imports Xceed.Tar
Imports Xceed.GZip
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.IO
Imports System
Imports Microsoft.VisualBasic
Imports System.Threading
Imports System.Security.Permissions

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.imglFilesLargeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.imglFilesSmallIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.mainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.menufile = New System.Windows.Forms.MenuItem
        Me.menuNew = New System.Windows.Forms.MenuItem
        Me.menuOpen = New System.Windows.Forms.MenuItem
        Me.menuFavourites = New System.Windows.Forms.MenuItem
        Me.menuClose = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.menuManage = New System.Windows.Forms.MenuItem
        Me.menuMove = New System.Windows.Forms.MenuItem
        Me.menuCopy = New System.Windows.Forms.MenuItem
        Me.menuRename = New System.Windows.Forms.MenuItem
        Me.menuDelar = New System.Windows.Forms.MenuItem
        Me.menuMail = New System.Windows.Forms.MenuItem
        Me.menuPrint = New System.Windows.Forms.MenuItem
        Me.menuSepar = New System.Windows.Forms.MenuItem
        Me.menuProperties = New System.Windows.Forms.MenuItem
        Me.menuShortcut = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.menuHistory = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.menuExit = New System.Windows.Forms.MenuItem
        Me.menuActions = New System.Windows.Forms.MenuItem
        Me.menuAdd = New System.Windows.Forms.MenuItem
        Me.menuDelete = New System.Windows.Forms.MenuItem
        Me.menuExtract = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.menuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuInvert = New System.Windows.Forms.MenuItem
        Me.menuDeselect = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.menuExe = New System.Windows.Forms.MenuItem
        Me.menuComment = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuMultiExtract = New System.Windows.Forms.MenuItem
        Me.mnuJobs = New System.Windows.Forms.MenuItem
        Me.mnuCreate = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuRun = New System.Windows.Forms.MenuItem
        Me.menuOptions = New System.Windows.Forms.MenuItem
        Me.menuConfiguration = New System.Windows.Forms.MenuItem
        Me.menuSort = New System.Windows.Forms.MenuItem
        Me.menuSortName = New System.Windows.Forms.MenuItem
        Me.menuSortModified = New System.Windows.Forms.MenuItem
        Me.menuSortSize = New System.Windows.Forms.MenuItem
        Me.menuSortPacked = New System.Windows.Forms.MenuItem
        Me.menuSortRatio = New System.Windows.Forms.MenuItem
        Me.menuSortCRC = New System.Windows.Forms.MenuItem
        Me.menuSortAttributes = New System.Windows.Forms.MenuItem
        Me.menuSortPath = New System.Windows.Forms.MenuItem
        Me.menuHelp = New System.Windows.Forms.MenuItem
        Me.MenuItemHelp = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItemAbout = New System.Windows.Forms.MenuItem
        Me.statBar = New System.Windows.Forms.StatusBar
        Me.statMain = New System.Windows.Forms.StatusBarPanel
        Me.statSec = New System.Windows.Forms.StatusBarPanel
        Me.OpenArchiveDialog = New System.Windows.Forms.OpenFileDialog
        Me.btnOpen = New System.Windows.Forms.ToolBarButton
        Me.toolbar = New System.Windows.Forms.ToolBar
        Me.btnNew = New System.Windows.Forms.ToolBarButton
        Me.btnFavorites = New System.Windows.Forms.ToolBarButton
        Me.btnAdd = New System.Windows.Forms.ToolBarButton
        Me.btnExtract = New System.Windows.Forms.ToolBarButton
        Me.btnProperties = New System.Windows.Forms.ToolBarButton
        Me.btnPrint = New System.Windows.Forms.ToolBarButton
        Me.btnMail = New System.Windows.Forms.ToolBarButton
        Me.btnDelete = New System.Windows.Forms.ToolBarButton
        Me.btnHistory = New System.Windows.Forms.ToolBarButton
        Me.contextMenuHistory = New System.Windows.Forms.ContextMenu
        Me.btnComment = New System.Windows.Forms.ToolBarButton
        Me.btnExe = New System.Windows.Forms.ToolBarButton
        Me.btnHelp = New System.Windows.Forms.ToolBarButton
        Me.btnConfig = New System.Windows.Forms.ToolBarButton
        Me.btnClose = New System.Windows.Forms.ToolBarButton
        Me.btnExit = New System.Windows.Forms.ToolBarButton
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tempImages = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveNewArchiveDialog = New System.Windows.Forms.SaveFileDialog
        Me.lwFiles = New System.Windows.Forms.ListView
        Me.clnName = New System.Windows.Forms.ColumnHeader
        Me.clnModified = New System.Windows.Forms.ColumnHeader
        Me.clnSize = New System.Windows.Forms.ColumnHeader
        Me.clnPacked = New System.Windows.Forms.ColumnHeader
        Me.clnRatio = New System.Windows.Forms.ColumnHeader
        Me.clnCrc = New System.Windows.Forms.ColumnHeader
        Me.clnAttributes = New System.Windows.Forms.ColumnHeader
        Me.clnPath = New System.Windows.Forms.ColumnHeader
        Me.launchedFilesTimer = New System.Windows.Forms.Timer(Me.components)
        Me.dlgSaveJob = New System.Windows.Forms.SaveFileDialog
        Me.dlgOpenJob = New System.Windows.Forms.OpenFileDialog
        Me.trayMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.mnuTray = New System.Windows.Forms.ContextMenu
        Me.mnuTrayExit = New System.Windows.Forms.MenuItem
        Me.timerSchedule = New System.Windows.Forms.Timer(Me.components)
        CType(Me.statMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.statSec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imglFilesLargeIcons
        '
        Me.imglFilesLargeIcons.ImageStream = CType(resources.GetObject("imglFilesLargeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglFilesLargeIcons.TransparentColor = System.Drawing.Color.Black
        Me.imglFilesLargeIcons.Images.SetKeyName(0, "")
        '
        'imglFilesSmallIcons
        '
        Me.imglFilesSmallIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imglFilesSmallIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglFilesSmallIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'mainMenu
        '
        Me.mainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menufile, Me.menuActions, Me.MenuItem1, Me.mnuJobs, Me.menuOptions, Me.menuHelp})
        '
        'menufile
        '
        Me.menufile.Index = 0
        Me.menufile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuNew, Me.menuOpen, Me.menuFavourites, Me.menuClose, Me.MenuItem3, Me.menuManage, Me.menuMail, Me.menuPrint, Me.menuSepar, Me.menuProperties, Me.menuShortcut, Me.MenuItem2, Me.menuHistory, Me.MenuItem12, Me.menuExit})
        Me.menufile.Text = "&File"
        '
        'menuNew
        '
        Me.menuNew.Index = 0
        Me.menuNew.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.menuNew.Text = "&New Archive..."
        '
        'menuOpen
        '
        Me.menuOpen.Index = 1
        Me.menuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.menuOpen.Text = "&Open Archive..."
        '
        'menuFavourites
        '
        Me.menuFavourites.Index = 2
        Me.menuFavourites.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.menuFavourites.Text = "Favourite zip folders..."
        '
        'menuClose
        '
        Me.menuClose.Enabled = False
        Me.menuClose.Index = 3
        Me.menuClose.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.menuClose.Text = "C&lose Archive"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'menuManage
        '
        Me.menuManage.Enabled = False
        Me.menuManage.Index = 5
        Me.menuManage.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuMove, Me.menuCopy, Me.menuRename, Me.menuDelar})
        Me.menuManage.Text = "Manage Archive"
        '
        'menuMove
        '
        Me.menuMove.Enabled = False
        Me.menuMove.Index = 0
        Me.menuMove.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.menuMove.Text = "&Move ..."
        '
        'menuCopy
        '
        Me.menuCopy.Enabled = False
        Me.menuCopy.Index = 1
        Me.menuCopy.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.menuCopy.Text = "&Copy..."
        '
        'menuRename
        '
        Me.menuRename.Enabled = False
        Me.menuRename.Index = 2
        Me.menuRename.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.menuRename.Text = "&Rename..."
        '
        'menuDelar
        '
        Me.menuDelar.Enabled = False
        Me.menuDelar.Index = 3
        Me.menuDelar.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.menuDelar.Text = "&Delete..."
        '
        'menuMail
        '
        Me.menuMail.Enabled = False
        Me.menuMail.Index = 6
        Me.menuMail.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.menuMail.Text = "&Mail Archive..."
        '
        'menuPrint
        '
        Me.menuPrint.Enabled = False
        Me.menuPrint.Index = 7
        Me.menuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.menuPrint.Text = "Print..."
        '
        'menuSepar
        '
        Me.menuSepar.Index = 8
        Me.menuSepar.Text = "-"
        '
        'menuProperties
        '
        Me.menuProperties.Enabled = False
        Me.menuProperties.Index = 9
        Me.menuProperties.Text = "Properties..."
        '
        'menuShortcut
        '
        Me.menuShortcut.Enabled = False
        Me.menuShortcut.Index = 10
        Me.menuShortcut.Text = "Create Shortcut"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 11
        Me.MenuItem2.Text = "-"
        '
        'menuHistory
        '
        Me.menuHistory.Index = 12
        Me.menuHistory.Text = "Recent (History)"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 13
        Me.MenuItem12.Text = "-"
        '
        'menuExit
        '
        Me.menuExit.Index = 14
        Me.menuExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.menuExit.Text = "&Exit"
        '
        'menuActions
        '
        Me.menuActions.Index = 1
        Me.menuActions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuAdd, Me.menuDelete, Me.menuExtract, Me.MenuItem7, Me.menuSelectAll, Me.MenuInvert, Me.menuDeselect, Me.MenuItem10, Me.menuExe, Me.menuComment})
        Me.menuActions.Text = "&Actions"
        '
        'menuAdd
        '
        Me.menuAdd.Enabled = False
        Me.menuAdd.Index = 0
        Me.menuAdd.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftA
        Me.menuAdd.Text = "&Add..."
        '
        'menuDelete
        '
        Me.menuDelete.Enabled = False
        Me.menuDelete.Index = 1
        Me.menuDelete.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftD
        Me.menuDelete.Text = "&Delete..."
        '
        'menuExtract
        '
        Me.menuExtract.Enabled = False
        Me.menuExtract.Index = 2
        Me.menuExtract.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftE
        Me.menuExtract.Text = "&Extract..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "-"
        '
        'menuSelectAll
        '
        Me.menuSelectAll.Enabled = False
        Me.menuSelectAll.Index = 4
        Me.menuSelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.menuSelectAll.Text = "&Select All"
        '
        'MenuInvert
        '
        Me.MenuInvert.Enabled = False
        Me.MenuInvert.Index = 5
        Me.MenuInvert.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.MenuInvert.Text = "&Invert Selection"
        '
        'menuDeselect
        '
        Me.menuDeselect.Enabled = False
        Me.menuDeselect.Index = 6
        Me.menuDeselect.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.menuDeselect.Text = "De&select"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 7
        Me.MenuItem10.Text = "-"
        '
        'menuExe
        '
        Me.menuExe.Enabled = False
        Me.menuExe.Index = 8
        Me.menuExe.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftK
        Me.menuExe.Text = "Make .Exe File..."
        '
        'menuComment
        '
        Me.menuComment.Enabled = False
        Me.menuComment.Index = 9
        Me.menuComment.Shortcut = System.Windows.Forms.Shortcut.CtrlK
        Me.menuComment.Text = "&Comment..."
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMultiExtract})
        Me.MenuItem1.Text = "&Tools"
        '
        'mnuMultiExtract
        '
        Me.mnuMultiExtract.Index = 0
        Me.mnuMultiExtract.Text = "&Multi Extract ..."
        '
        'mnuJobs
        '
        Me.mnuJobs.Index = 3
        Me.mnuJobs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCreate, Me.mnuEdit, Me.mnuRun})
        Me.mnuJobs.Text = "&Jobs"
        '
        'mnuCreate
        '
        Me.mnuCreate.Index = 0
        Me.mnuCreate.Text = "&Create..."
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.Text = "&Edit..."
        '
        'mnuRun
        '
        Me.mnuRun.Index = 2
        Me.mnuRun.Text = "&Run..."
        '
        'menuOptions
        '
        Me.menuOptions.Index = 4
        Me.menuOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuConfiguration, Me.menuSort})
        Me.menuOptions.Text = "&Options"
        '
        'menuConfiguration
        '
        Me.menuConfiguration.Index = 0
        Me.menuConfiguration.Text = "&Configuration"
        '
        'menuSort
        '
        Me.menuSort.Index = 1
        Me.menuSort.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuSortName, Me.menuSortModified, Me.menuSortSize, Me.menuSortPacked, Me.menuSortRatio, Me.menuSortCRC, Me.menuSortAttributes, Me.menuSortPath})
        Me.menuSort.Text = "Sort"
        '
        'menuSortName
        '
        Me.menuSortName.Checked = True
        Me.menuSortName.Index = 0
        Me.menuSortName.RadioCheck = True
        Me.menuSortName.Text = "by &Name"
        '
        'menuSortModified
        '
        Me.menuSortModified.Index = 1
        Me.menuSortModified.RadioCheck = True
        Me.menuSortModified.Text = "by &Modified"
        '
        'menuSortSize
        '
        Me.menuSortSize.Index = 2
        Me.menuSortSize.RadioCheck = True
        Me.menuSortSize.Text = "by &Size"
        '
        'menuSortPacked
        '
        Me.menuSortPacked.Index = 3
        Me.menuSortPacked.RadioCheck = True
        Me.menuSortPacked.Text = "by &Packed"
        '
        'menuSortRatio
        '
        Me.menuSortRatio.Index = 4
        Me.menuSortRatio.RadioCheck = True
        Me.menuSortRatio.Text = "by &Ratio"
        '
        'menuSortCRC
        '
        Me.menuSortCRC.Index = 5
        Me.menuSortCRC.RadioCheck = True
        Me.menuSortCRC.Text = "by &CRC"
        '
        'menuSortAttributes
        '
        Me.menuSortAttributes.Index = 6
        Me.menuSortAttributes.RadioCheck = True
        Me.menuSortAttributes.Text = "by &Attributes"
        '
        'menuSortPath
        '
        Me.menuSortPath.Index = 7
        Me.menuSortPath.RadioCheck = True
        Me.menuSortPath.Text = "by Pa&th"
        '
        'menuHelp
        '
        Me.menuHelp.Index = 5
        Me.menuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemHelp, Me.MenuItem4, Me.MenuItemAbout})
        Me.menuHelp.Text = "Help"
        '
        'MenuItemHelp
        '
        Me.MenuItemHelp.Index = 0
        Me.MenuItemHelp.Text = "Help"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'MenuItemAbout
        '
        Me.MenuItemAbout.Index = 2
        Me.MenuItemAbout.Text = "About"
        '
        'statBar
        '
        Me.statBar.Location = New System.Drawing.Point(0, 299)
        Me.statBar.Name = "statBar"
        Me.statBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.statMain, Me.statSec})
        Me.statBar.ShowPanels = True
        Me.statBar.Size = New System.Drawing.Size(557, 24)
        Me.statBar.TabIndex = 2
        '
        'statMain
        '
        Me.statMain.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.statMain.MinWidth = 100
        Me.statMain.Name = "statMain"
        Me.statMain.Text = "Click ""New"" to create new or ""Open"" to open an archive"
        Me.statMain.Width = 540
        '
        'statSec
        '
        Me.statSec.MinWidth = 0
        Me.statSec.Name = "statSec"
        Me.statSec.Text = "statSec"
        Me.statSec.Width = 0
        '
        'OpenArchiveDialog
        '
        Me.OpenArchiveDialog.Filter = "Zip Files (*.zip)|*.zip|Tar Files (*.tar)|*.tar|GZip Files (*.gz)|*.gz|All Formats" & _
            "|*.zip;*.tar;*.gz"
        Me.OpenArchiveDialog.FilterIndex = 4
        '
        'btnOpen
        '
        Me.btnOpen.ImageIndex = 8
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open existing archive"
        '
        'toolbar
        '
        Me.toolbar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnNew, Me.btnOpen, Me.btnFavorites, Me.btnAdd, Me.btnExtract, Me.btnProperties, Me.btnPrint, Me.btnMail, Me.btnDelete, Me.btnHistory, Me.btnComment, Me.btnExe, Me.btnHelp, Me.btnConfig, Me.btnClose, Me.btnExit})
        Me.toolbar.ButtonSize = New System.Drawing.Size(50, 48)
        Me.toolbar.DropDownArrows = True
        Me.toolbar.ImageList = Me.imgIcons
        Me.toolbar.Location = New System.Drawing.Point(0, 0)
        Me.toolbar.Name = "toolbar"
        Me.toolbar.ShowToolTips = True
        Me.toolbar.Size = New System.Drawing.Size(557, 76)
        Me.toolbar.TabIndex = 0
        Me.toolbar.Wrappable = False
        '
        'btnNew
        '
        Me.btnNew.ImageIndex = 0
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New"
        Me.btnNew.ToolTipText = "Create new archive"
        '
        'btnFavorites
        '
        Me.btnFavorites.ImageIndex = 9
        Me.btnFavorites.Name = "btnFavorites"
        Me.btnFavorites.Text = "Favorites"
        Me.btnFavorites.ToolTipText = "List archives in your favourite folders"
        '
        'btnAdd
        '
        Me.btnAdd.ImageIndex = 1
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Text = "Add"
        Me.btnAdd.ToolTipText = "Add files to the archive"
        '
        'btnExtract
        '
        Me.btnExtract.ImageIndex = 13
        Me.btnExtract.Name = "btnExtract"
        Me.btnExtract.Text = "Extract"
        Me.btnExtract.ToolTipText = "Extract files from archive"
        '
        'btnProperties
        '
        Me.btnProperties.ImageIndex = 15
        Me.btnProperties.Name = "btnProperties"
        Me.btnProperties.Text = "Info"
        Me.btnProperties.ToolTipText = "Display properties of the archive"
        '
        'btnPrint
        '
        Me.btnPrint.ImageIndex = 12
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "Print"
        Me.btnPrint.ToolTipText = "Print archives files"
        '
        'btnMail
        '
        Me.btnMail.ImageIndex = 6
        Me.btnMail.Name = "btnMail"
        Me.btnMail.Text = "Mail"
        Me.btnMail.ToolTipText = "Mail archive"
        '
        'btnDelete
        '
        Me.btnDelete.ImageIndex = 5
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.ToolTipText = "Delete files from archive"
        '
        'btnHistory
        '
        Me.btnHistory.DropDownMenu = Me.contextMenuHistory
        Me.btnHistory.ImageIndex = 11
        Me.btnHistory.Name = "btnHistory"
        Me.btnHistory.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.btnHistory.Text = "History"
        Me.btnHistory.ToolTipText = "View history of recent opened archives"
        '
        'btnComment
        '
        Me.btnComment.ImageIndex = 3
        Me.btnComment.Name = "btnComment"
        Me.btnComment.Text = "Comment"
        Me.btnComment.ToolTipText = "Edit archives comment"
        '
        'btnExe
        '
        Me.btnExe.ImageIndex = 14
        Me.btnExe.Name = "btnExe"
        Me.btnExe.Text = "Make Exe"
        Me.btnExe.ToolTipText = "Make self-extracting archive"
        '
        'btnHelp
        '
        Me.btnHelp.ImageIndex = 10
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Text = "Help"
        Me.btnHelp.ToolTipText = "Display help topics"
        '
        'btnConfig
        '
        Me.btnConfig.ImageIndex = 4
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Text = "Config"
        Me.btnConfig.ToolTipText = "Set configuration options"
        '
        'btnClose
        '
        Me.btnClose.ImageIndex = 2
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Text = "Close"
        Me.btnClose.ToolTipText = "Close archive"
        '
        'btnExit
        '
        Me.btnExit.ImageIndex = 7
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Text = "Exit"
        Me.btnExit.ToolTipText = "Exit EasyZip"
        '
        'imgIcons
        '
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.White
        Me.imgIcons.Images.SetKeyName(0, "")
        Me.imgIcons.Images.SetKeyName(1, "")
        Me.imgIcons.Images.SetKeyName(2, "")
        Me.imgIcons.Images.SetKeyName(3, "")
        Me.imgIcons.Images.SetKeyName(4, "")
        Me.imgIcons.Images.SetKeyName(5, "")
        Me.imgIcons.Images.SetKeyName(6, "")
        Me.imgIcons.Images.SetKeyName(7, "")
        Me.imgIcons.Images.SetKeyName(8, "")
        Me.imgIcons.Images.SetKeyName(9, "")
        Me.imgIcons.Images.SetKeyName(10, "")
        Me.imgIcons.Images.SetKeyName(11, "")
        Me.imgIcons.Images.SetKeyName(12, "")
        Me.imgIcons.Images.SetKeyName(13, "")
        Me.imgIcons.Images.SetKeyName(14, "")
        Me.imgIcons.Images.SetKeyName(15, "")
        '
        'tempImages
        '
        Me.tempImages.ImageStream = CType(resources.GetObject("tempImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.tempImages.TransparentColor = System.Drawing.Color.Transparent
        Me.tempImages.Images.SetKeyName(0, "")
        Me.tempImages.Images.SetKeyName(1, "")
        '
        'SaveNewArchiveDialog
        '
        Me.SaveNewArchiveDialog.Filter = "Zip Files (*.zip)|*.zip|Tar Files (*.tar)|*.tar|GZip Files (*.gz)|*.gz"
        Me.SaveNewArchiveDialog.OverwritePrompt = False
        '
        'lwFiles
        '
        Me.lwFiles.Alignment = System.Windows.Forms.ListViewAlignment.Default
        Me.lwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnName, Me.clnModified, Me.clnSize, Me.clnPacked, Me.clnRatio, Me.clnCrc, Me.clnAttributes, Me.clnPath})
        Me.lwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lwFiles.FullRowSelect = True
        Me.lwFiles.GridLines = True
        Me.lwFiles.LargeImageList = Me.imglFilesLargeIcons
        Me.lwFiles.Location = New System.Drawing.Point(0, 76)
        Me.lwFiles.Name = "lwFiles"
        Me.lwFiles.Size = New System.Drawing.Size(557, 223)
        Me.lwFiles.SmallImageList = Me.imglFilesSmallIcons
        Me.lwFiles.TabIndex = 3
        Me.lwFiles.UseCompatibleStateImageBehavior = False
        Me.lwFiles.View = System.Windows.Forms.View.Details
        '
        'clnName
        '
        Me.clnName.Text = "Name"
        Me.clnName.Width = 158
        '
        'clnModified
        '
        Me.clnModified.Text = "Modified"
        Me.clnModified.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.clnModified.Width = 75
        '
        'clnSize
        '
        Me.clnSize.Text = "Size"
        Me.clnSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'clnPacked
        '
        Me.clnPacked.Text = "Packed"
        Me.clnPacked.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'clnRatio
        '
        Me.clnRatio.Text = "Ratio"
        Me.clnRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'clnCrc
        '
        Me.clnCrc.Text = "CRC"
        Me.clnCrc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'clnAttributes
        '
        Me.clnAttributes.Text = "Attributes"
        Me.clnAttributes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'clnPath
        '
        Me.clnPath.Text = "Path"
        Me.clnPath.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.clnPath.Width = 124
        '
        'launchedFilesTimer
        '
        Me.launchedFilesTimer.Interval = 60000
        '
        'dlgSaveJob
        '
        Me.dlgSaveJob.Filter = "EasyZip Job File (*.ezj)|*.ezj|All Files (*.*)|*.*"
        '
        'dlgOpenJob
        '
        Me.dlgOpenJob.Filter = "EasyZip Job File (*.ezj)|*.ezj|All Files (*.*)|*.*"
        '
        'trayMain
        '
        Me.trayMain.ContextMenu = Me.mnuTray
        Me.trayMain.Icon = CType(resources.GetObject("trayMain.Icon"), System.Drawing.Icon)
        Me.trayMain.Text = "EasyZip 3.0"
        '
        'mnuTray
        '
        Me.mnuTray.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTrayExit})
        '
        'mnuTrayExit
        '
        Me.mnuTrayExit.Index = 0
        Me.mnuTrayExit.Text = "E&xit"
        '
        'timerSchedule
        '
        Me.timerSchedule.Enabled = True
        Me.timerSchedule.Interval = 1000
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(557, 323)
        Me.Controls.Add(Me.lwFiles)
        Me.Controls.Add(Me.statBar)
        Me.Controls.Add(Me.toolbar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mainMenu
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EasyZip"
        CType(Me.statMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.statSec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private Sub EnableSecStatPanel()

        ' The Close menu item doubles as the "archive open" flag, so whatever enables or disables
        ' it must call this afterwards.
        If Not Me.menuClose.Enabled Then

            ' Width 0 hides this panel, which needs its MinWidth to stay 0.
            Me.statSec.Width = 0
            Me.statMain.Width = Me.statBar.Width
            Me.statMain.Text = "Click ""New"" to create new or ""Open"" to open an archive"

        Else

            ' CInt rounds half to even, so a 557-pixel bar gives 278.5, rounded to 278 for each
            ' panel.
            Me.statSec.Width = CInt(Me.statBar.Width / 2)
            Me.statMain.Width = CInt(Me.statBar.Width / 2)
            Me.statSec.Text = "Total " + Me.lwFiles.Items.Count.ToString() + " files"
            Me.statMain.Text = "No files selected"

        End If

    End Sub


End Class
