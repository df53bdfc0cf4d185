Option Explicit On 
Option Strict On 

Imports System
Imports System.IO
Imports System.Drawing
Imports System.Threading
Imports System.Net.Sockets
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports Microsoft.Win32
Imports SHDocVw
Imports mshtml

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    '[DO NOT MODIFY IT WITH THE INTERNAL CODE EDITOR]
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Main))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem_MT_File = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_GetAllNewHeadlines = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Separator0 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_AddFeedsFromDirectory = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_AddFeed = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_AddGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Import = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Export = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Print = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Separator4 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_MinimizeToSystemTray = New System.Windows.Forms.MenuItem
        Me.MenuItem_MF_Exit = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_Edit = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_MarkAsImportant = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_MarkAsRead = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_MarkAsUnread = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_MarkAllAsRead = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_MarkAllAsUnread = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Move = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Rename = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Separator4 = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Clear = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Delete = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Separator5 = New System.Windows.Forms.MenuItem
        Me.MenuItem_ME_Edit = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_View = New System.Windows.Forms.MenuItem
        Me.MenuItem_MV_Toolbar = New System.Windows.Forms.MenuItem
        Me.MenuItem_MV_Feeds = New System.Windows.Forms.MenuItem
        Me.MenuItem_MV_Headlines = New System.Windows.Forms.MenuItem
        Me.MenuItem_MV_Preview = New System.Windows.Forms.MenuItem
        Me.MenuItem_MV_StatusBar = New System.Windows.Forms.MenuItem
        Me.MenuItem_MV_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MV_MaximizePreviewWindow = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_Go = New System.Windows.Forms.MenuItem
        Me.MenuItem_MG_Feeds = New System.Windows.Forms.MenuItem
        Me.MenuItem_MG_Headlines = New System.Windows.Forms.MenuItem
        Me.MenuItem_MG_Preview = New System.Windows.Forms.MenuItem
        Me.MenuItem_MG_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MG_TypeFilter = New System.Windows.Forms.MenuItem
        Me.MenuItem_MG_DateFilter = New System.Windows.Forms.MenuItem
        Me.MenuItem_MG_KeywordFilter = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_Tools = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_OpenInBrowser = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_EmailToFriend = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_History = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_Options = New System.Windows.Forms.MenuItem
        Me.MenuItem_MT_Help = New System.Windows.Forms.MenuItem
        Me.MenuItem_MH_CheckForUpgrades = New System.Windows.Forms.MenuItem
        Me.MenuItem_MH_About = New System.Windows.Forms.MenuItem
        Me.NotifyIcon_SystemTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu_SystemTray = New System.Windows.Forms.ContextMenu
        Me.MenuItem_S_SoundOn = New System.Windows.Forms.MenuItem
        Me.MenuItem_S_ShowPopup = New System.Windows.Forms.MenuItem
        Me.MenuItem_S_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_S_GetAllNewHeadlines = New System.Windows.Forms.MenuItem
        Me.MenuItem_S_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_S_OpenRssReader = New System.Windows.Forms.MenuItem
        Me.MenuItem_S_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_S_Exit = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatBar = New System.Windows.Forms.StatusBarPanel
        Me.StatusText = New System.Windows.Forms.StatusBarPanel
        Me.Label_HeadlinesFeed = New System.Windows.Forms.Label
        Me.TreeView_Feeds = New System.Windows.Forms.TreeView
        Me.ContextMenu_Feed = New System.Windows.Forms.ContextMenu
        Me.MenuItem_F_GetNewFeedHeadlines = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_Separator0 = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_MarkAllAsRead = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_MarkAllAsUnread = New System.Windows.Forms.MenuItem
        Me.MenuItem_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_MoveToGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_Rename = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_ClearHistory = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_Delete = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_ValidateFeed = New System.Windows.Forms.MenuItem
        Me.MenuItem_F_Properties = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenu_Headlines = New System.Windows.Forms.ContextMenu
        Me.MenuItem_H_MarkAsImportant = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Separator0 = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_MarkAsRead = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_MarkAsUnread = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_MarkAllAsRead = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_MarkAllAsUnread = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_OpenInBrowser = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_EmailToFriend = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Print = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Separator4 = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Delete = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Separator5 = New System.Windows.Forms.MenuItem
        Me.MenuItem_H_Options = New System.Windows.Forms.MenuItem
        Me.Textbox_Address = New System.Windows.Forms.TextBox
        Me.Label_Address = New System.Windows.Forms.Label
        Me.Label_AddressImage = New System.Windows.Forms.Label
        Me.AxWebBrowser_Preview = New AxSHDocVw.AxWebBrowser
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton_GetAllNewHeadlines = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Separator1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_AddFeed = New System.Windows.Forms.ToolBarButton
        Me.ToolbarButton_AddGroup = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Edit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Separator2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Clear = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Delete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_AddMultipleFeeds = New System.Windows.Forms.ToolBarButton
        Me.Timer_Startup = New System.Windows.Forms.Timer(Me.components)
        Me.Splitter_Vertical = New System.Windows.Forms.Splitter
        Me.Splitter_Horizontal = New System.Windows.Forms.Splitter
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton_Back = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Next = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Separator = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Maximize = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Separator4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_OpenCurrentHeadline = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Refresh = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Help = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Separator3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_OpenHeadlinesInPreviewWindow = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_OpenHeadlinesInNewBrowserWindow = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_OpenDescriptionOfHeadlineInPreviewWindow = New System.Windows.Forms.ToolBarButton
        Me.Timer_CheckForNewHeadlines = New System.Windows.Forms.Timer(Me.components)
        Me.ColumnHeader_Headlines = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_ReceivedDates = New System.Windows.Forms.ColumnHeader
        Me.ListView_Headlines = New System.Windows.Forms.ListView
        Me.ColumnHeader_Unread = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Important = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_PublishedDates = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Author = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Comments = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_MD5 = New System.Windows.Forms.ColumnHeader
        Me.Label_DateFilter = New System.Windows.Forms.Label
        Me.ComboBox_DateFilter = New System.Windows.Forms.ComboBox
        Me.Label_Keyword = New System.Windows.Forms.Label
        Me.TextBox_Keyword = New System.Windows.Forms.TextBox
        Me.Timer_CheckForUpgradeTimer = New System.Timers.Timer
        Me.ImageList_Address = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon_NewHeadlines = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyIcon_RssReader = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenu_Root = New System.Windows.Forms.ContextMenu
        Me.MenuItem_R_AddFeed = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_AddGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_Separator0 = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_GetAllNewHeadlines = New System.Windows.Forms.MenuItem
        Me.MenuItemR_Seperator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_MarkAllAsRead = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_MarkAllAsUnread = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_ClearAllHistory = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_DeleteAll = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_R_Options = New System.Windows.Forms.MenuItem
        Me.ContextMenu_Group = New System.Windows.Forms.ContextMenu
        Me.MenuItem_G_AddFeed = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_Separator0 = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_GetNewGroupHeadlines = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_Separator1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_MarkGroupAsRead = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_MarkGroupAsUnread = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_Separator2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_RenameGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_Separator3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_ClearGroupHistory = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_DeleteGroup = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_Separator4 = New System.Windows.Forms.MenuItem
        Me.MenuItem_G_GroupProperties = New System.Windows.Forms.MenuItem
        Me.Timer_KeywordFilter = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenu_Preview = New System.Windows.Forms.ContextMenu
        Me.MenuItem_Options = New System.Windows.Forms.MenuItem
        Me.Timer_FlushMemory = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.Timer_SaveFeedData = New System.Windows.Forms.Timer(Me.components)
        Me.ComboBox_TypeFilter = New System.Windows.Forms.ComboBox
        Me.Label_TypeFilter = New System.Windows.Forms.Label
        CType(Me.StatBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxWebBrowser_Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Timer_CheckForUpgradeTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_MT_File, Me.MenuItem_MT_Edit, Me.MenuItem_MT_View, Me.MenuItem_MT_Go, Me.MenuItem_MT_Tools, Me.MenuItem_MT_Help})
        '
        'MenuItem_MT_File
        '
        Me.MenuItem_MT_File.Index = 0
        Me.MenuItem_MT_File.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_MF_GetAllNewHeadlines, Me.MenuItem_MF_Separator0, Me.MenuItem_MF_AddFeedsFromDirectory, Me.MenuItem_MF_Separator1, Me.MenuItem_MF_AddFeed, Me.MenuItem_MF_AddGroup, Me.MenuItem_MF_Separator2, Me.MenuItem_MF_Import, Me.MenuItem_MF_Export, Me.MenuItem_MF_Separator3, Me.MenuItem_MF_Print, Me.MenuItem_MF_Separator4, Me.MenuItem_MF_MinimizeToSystemTray, Me.MenuItem_MF_Exit})
        Me.MenuItem_MT_File.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftV
        Me.MenuItem_MT_File.Text = "&File"
        '
        'MenuItem_MF_GetAllNewHeadlines
        '
        Me.MenuItem_MF_GetAllNewHeadlines.Index = 0
        Me.MenuItem_MF_GetAllNewHeadlines.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftG
        Me.MenuItem_MF_GetAllNewHeadlines.Text = "&Get all new headlines"
        '
        'MenuItem_MF_Separator0
        '
        Me.MenuItem_MF_Separator0.Index = 1
        Me.MenuItem_MF_Separator0.Text = "-"
        '
        'MenuItem_MF_AddFeedsFromDirectory
        '
        Me.MenuItem_MF_AddFeedsFromDirectory.Index = 2
        Me.MenuItem_MF_AddFeedsFromDirectory.Shortcut = System.Windows.Forms.Shortcut.CtrlD
        Me.MenuItem_MF_AddFeedsFromDirectory.Text = "Add feeds from &directory"
        '
        'MenuItem_MF_Separator1
        '
        Me.MenuItem_MF_Separator1.Index = 3
        Me.MenuItem_MF_Separator1.Text = "-"
        '
        'MenuItem_MF_AddFeed
        '
        Me.MenuItem_MF_AddFeed.Index = 4
        Me.MenuItem_MF_AddFeed.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftF
        Me.MenuItem_MF_AddFeed.Text = "Add &feed"
        '
        'MenuItem_MF_AddGroup
        '
        Me.MenuItem_MF_AddGroup.Index = 5
        Me.MenuItem_MF_AddGroup.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.MenuItem_MF_AddGroup.Text = "Add &group"
        '
        'MenuItem_MF_Separator2
        '
        Me.MenuItem_MF_Separator2.Index = 6
        Me.MenuItem_MF_Separator2.Text = "-"
        '
        'MenuItem_MF_Import
        '
        Me.MenuItem_MF_Import.Index = 7
        Me.MenuItem_MF_Import.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.MenuItem_MF_Import.Text = "&Import feeds"
        '
        'MenuItem_MF_Export
        '
        Me.MenuItem_MF_Export.Index = 8
        Me.MenuItem_MF_Export.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftX
        Me.MenuItem_MF_Export.Text = "E&xport feeds"
        '
        'MenuItem_MF_Separator3
        '
        Me.MenuItem_MF_Separator3.Index = 9
        Me.MenuItem_MF_Separator3.Text = "-"
        '
        'MenuItem_MF_Print
        '
        Me.MenuItem_MF_Print.Index = 10
        Me.MenuItem_MF_Print.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.MenuItem_MF_Print.Text = "&Print"
        '
        'MenuItem_MF_Separator4
        '
        Me.MenuItem_MF_Separator4.Index = 11
        Me.MenuItem_MF_Separator4.Text = "-"
        '
        'MenuItem_MF_MinimizeToSystemTray
        '
        Me.MenuItem_MF_MinimizeToSystemTray.Index = 12
        Me.MenuItem_MF_MinimizeToSystemTray.Shortcut = System.Windows.Forms.Shortcut.CtrlT
        Me.MenuItem_MF_MinimizeToSystemTray.Text = "Minimize to system &tray"
        '
        'MenuItem_MF_Exit
        '
        Me.MenuItem_MF_Exit.Index = 13
        Me.MenuItem_MF_Exit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.MenuItem_MF_Exit.Text = "&Exit"
        '
        'MenuItem_MT_Edit
        '
        Me.MenuItem_MT_Edit.Index = 1
        Me.MenuItem_MT_Edit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_ME_MarkAsImportant, Me.MenuItem_ME_Separator1, Me.MenuItem_ME_MarkAsRead, Me.MenuItem_ME_MarkAsUnread, Me.MenuItem_ME_Separator2, Me.MenuItem_ME_MarkAllAsRead, Me.MenuItem_ME_MarkAllAsUnread, Me.MenuItem_ME_Separator3, Me.MenuItem_ME_Move, Me.MenuItem_ME_Rename, Me.MenuItem_ME_Separator4, Me.MenuItem_ME_Clear, Me.MenuItem_ME_Delete, Me.MenuItem_ME_Separator5, Me.MenuItem_ME_Edit})
        Me.MenuItem_MT_Edit.Text = "&Edit"
        '
        'MenuItem_ME_MarkAsImportant
        '
        Me.MenuItem_ME_MarkAsImportant.Index = 0
        Me.MenuItem_ME_MarkAsImportant.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftI
        Me.MenuItem_ME_MarkAsImportant.Text = "Mark as &important"
        '
        'MenuItem_ME_Separator1
        '
        Me.MenuItem_ME_Separator1.Index = 1
        Me.MenuItem_ME_Separator1.Text = "-"
        '
        'MenuItem_ME_MarkAsRead
        '
        Me.MenuItem_ME_MarkAsRead.Index = 2
        Me.MenuItem_ME_MarkAsRead.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftK
        Me.MenuItem_ME_MarkAsRead.Text = "Mar&k as read"
        '
        'MenuItem_ME_MarkAsUnread
        '
        Me.MenuItem_ME_MarkAsUnread.Index = 3
        Me.MenuItem_ME_MarkAsUnread.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftS
        Me.MenuItem_ME_MarkAsUnread.Text = "Mark a&s unread"
        '
        'MenuItem_ME_Separator2
        '
        Me.MenuItem_ME_Separator2.Index = 4
        Me.MenuItem_ME_Separator2.Text = "-"
        '
        'MenuItem_ME_MarkAllAsRead
        '
        Me.MenuItem_ME_MarkAllAsRead.Index = 5
        Me.MenuItem_ME_MarkAllAsRead.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.MenuItem_ME_MarkAllAsRead.Text = "Mark all as &read"
        '
        'MenuItem_ME_MarkAllAsUnread
        '
        Me.MenuItem_ME_MarkAllAsUnread.Index = 6
        Me.MenuItem_ME_MarkAllAsUnread.Shortcut = System.Windows.Forms.Shortcut.CtrlU
        Me.MenuItem_ME_MarkAllAsUnread.Text = "Mark all as &unread"
        '
        'MenuItem_ME_Separator3
        '
        Me.MenuItem_ME_Separator3.Index = 7
        Me.MenuItem_ME_Separator3.Text = "-"
        '
        'MenuItem_ME_Move
        '
        Me.MenuItem_ME_Move.Index = 8
        Me.MenuItem_ME_Move.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftM
        Me.MenuItem_ME_Move.Text = "&Move"
        '
        'MenuItem_ME_Rename
        '
        Me.MenuItem_ME_Rename.Index = 9
        Me.MenuItem_ME_Rename.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftR
        Me.MenuItem_ME_Rename.Text = "Re&name"
        '
        'MenuItem_ME_Separator4
        '
        Me.MenuItem_ME_Separator4.Index = 10
        Me.MenuItem_ME_Separator4.Text = "-"
        '
        'MenuItem_ME_Clear
        '
        Me.MenuItem_ME_Clear.Index = 11
        Me.MenuItem_ME_Clear.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftC
        Me.MenuItem_ME_Clear.Text = "&Clear"
        '
        'MenuItem_ME_Delete
        '
        Me.MenuItem_ME_Delete.Index = 12
        Me.MenuItem_ME_Delete.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftD
        Me.MenuItem_ME_Delete.Text = "&Delete"
        '
        'MenuItem_ME_Separator5
        '
        Me.MenuItem_ME_Separator5.Index = 13
        Me.MenuItem_ME_Separator5.Text = "-"
        '
        'MenuItem_ME_Edit
        '
        Me.MenuItem_ME_Edit.Index = 14
        Me.MenuItem_ME_Edit.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftE
        Me.MenuItem_ME_Edit.Text = "&Edit"
        '
        'MenuItem_MT_View
        '
        Me.MenuItem_MT_View.Index = 2
        Me.MenuItem_MT_View.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_MV_Toolbar, Me.MenuItem_MV_Feeds, Me.MenuItem_MV_Headlines, Me.MenuItem_MV_Preview, Me.MenuItem_MV_StatusBar, Me.MenuItem_MV_Separator3, Me.MenuItem_MV_MaximizePreviewWindow})
        Me.MenuItem_MT_View.Text = "&View"
        '
        'MenuItem_MV_Toolbar
        '
        Me.MenuItem_MV_Toolbar.Checked = True
        Me.MenuItem_MV_Toolbar.Index = 0
        Me.MenuItem_MV_Toolbar.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftT
        Me.MenuItem_MV_Toolbar.Text = "&Toolbar"
        '
        'MenuItem_MV_Feeds
        '
        Me.MenuItem_MV_Feeds.Checked = True
        Me.MenuItem_MV_Feeds.Index = 1
        Me.MenuItem_MV_Feeds.Shortcut = System.Windows.Forms.Shortcut.CtrlF1
        Me.MenuItem_MV_Feeds.Text = "&Feeds"
        '
        'MenuItem_MV_Headlines
        '
        Me.MenuItem_MV_Headlines.Checked = True
        Me.MenuItem_MV_Headlines.Index = 2
        Me.MenuItem_MV_Headlines.Shortcut = System.Windows.Forms.Shortcut.CtrlF2
        Me.MenuItem_MV_Headlines.Text = "&Headlines"
        '
        'MenuItem_MV_Preview
        '
        Me.MenuItem_MV_Preview.Checked = True
        Me.MenuItem_MV_Preview.Index = 3
        Me.MenuItem_MV_Preview.Shortcut = System.Windows.Forms.Shortcut.CtrlF3
        Me.MenuItem_MV_Preview.Text = "&Preview"
        '
        'MenuItem_MV_StatusBar
        '
        Me.MenuItem_MV_StatusBar.Checked = True
        Me.MenuItem_MV_StatusBar.Index = 4
        Me.MenuItem_MV_StatusBar.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuItem_MV_StatusBar.Text = "&Status bar"
        '
        'MenuItem_MV_Separator3
        '
        Me.MenuItem_MV_Separator3.Index = 5
        Me.MenuItem_MV_Separator3.Text = "-"
        '
        'MenuItem_MV_MaximizePreviewWindow
        '
        Me.MenuItem_MV_MaximizePreviewWindow.Index = 6
        Me.MenuItem_MV_MaximizePreviewWindow.Shortcut = System.Windows.Forms.Shortcut.F11
        Me.MenuItem_MV_MaximizePreviewWindow.Text = "&Maximize preview window"
        '
        'MenuItem_MT_Go
        '
        Me.MenuItem_MT_Go.Index = 3
        Me.MenuItem_MT_Go.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_MG_Feeds, Me.MenuItem_MG_Headlines, Me.MenuItem_MG_Preview, Me.MenuItem_MG_Separator1, Me.MenuItem_MG_TypeFilter, Me.MenuItem_MG_DateFilter, Me.MenuItem_MG_KeywordFilter})
        Me.MenuItem_MT_Go.Text = "&Go"
        '
        'MenuItem_MG_Feeds
        '
        Me.MenuItem_MG_Feeds.Index = 0
        Me.MenuItem_MG_Feeds.Shortcut = System.Windows.Forms.Shortcut.CtrlF4
        Me.MenuItem_MG_Feeds.Text = "Fee&ds"
        '
        'MenuItem_MG_Headlines
        '
        Me.MenuItem_MG_Headlines.Index = 1
        Me.MenuItem_MG_Headlines.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        Me.MenuItem_MG_Headlines.Text = "Head&lines"
        '
        'MenuItem_MG_Preview
        '
        Me.MenuItem_MG_Preview.Index = 2
        Me.MenuItem_MG_Preview.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        Me.MenuItem_MG_Preview.Text = "Pre&view"
        '
        'MenuItem_MG_Separator1
        '
        Me.MenuItem_MG_Separator1.Index = 3
        Me.MenuItem_MG_Separator1.Text = "-"
        '
        'MenuItem_MG_TypeFilter
        '
        Me.MenuItem_MG_TypeFilter.Index = 4
        Me.MenuItem_MG_TypeFilter.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        Me.MenuItem_MG_TypeFilter.Text = "T&ype filter"
        '
        'MenuItem_MG_DateFilter
        '
        Me.MenuItem_MG_DateFilter.Index = 5
        Me.MenuItem_MG_DateFilter.Shortcut = System.Windows.Forms.Shortcut.CtrlF9
        Me.MenuItem_MG_DateFilter.Text = "Da&te filter"
        '
        'MenuItem_MG_KeywordFilter
        '
        Me.MenuItem_MG_KeywordFilter.Index = 6
        Me.MenuItem_MG_KeywordFilter.Shortcut = System.Windows.Forms.Shortcut.CtrlF10
        Me.MenuItem_MG_KeywordFilter.Text = "Key&word filter"
        '
        'MenuItem_MT_Tools
        '
        Me.MenuItem_MT_Tools.Index = 4
        Me.MenuItem_MT_Tools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_MT_OpenInBrowser, Me.MenuItem_MT_EmailToFriend, Me.MenuItem_MT_Separator1, Me.MenuItem_MT_History, Me.MenuItem_MT_Separator2, Me.MenuItem_MT_Options})
        Me.MenuItem_MT_Tools.Text = "&Tools"
        '
        'MenuItem_MT_OpenInBrowser
        '
        Me.MenuItem_MT_OpenInBrowser.Index = 0
        Me.MenuItem_MT_OpenInBrowser.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftB
        Me.MenuItem_MT_OpenInBrowser.Text = "Open in &browser"
        '
        'MenuItem_MT_EmailToFriend
        '
        Me.MenuItem_MT_EmailToFriend.Index = 1
        Me.MenuItem_MT_EmailToFriend.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.MenuItem_MT_EmailToFriend.Text = "E&mail to friend"
        '
        'MenuItem_MT_Separator1
        '
        Me.MenuItem_MT_Separator1.Index = 2
        Me.MenuItem_MT_Separator1.Text = "-"
        '
        'MenuItem_MT_History
        '
        Me.MenuItem_MT_History.Index = 3
        Me.MenuItem_MT_History.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftH
        Me.MenuItem_MT_History.Text = "H&istory"
        '
        'MenuItem_MT_Separator2
        '
        Me.MenuItem_MT_Separator2.Index = 4
        Me.MenuItem_MT_Separator2.Text = "-"
        '
        'MenuItem_MT_Options
        '
        Me.MenuItem_MT_Options.Index = 5
        Me.MenuItem_MT_Options.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftO
        Me.MenuItem_MT_Options.Text = "&Options"
        '
        'MenuItem_MT_Help
        '
        Me.MenuItem_MT_Help.Index = 5
        Me.MenuItem_MT_Help.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_MH_CheckForUpgrades, Me.MenuItem_MH_About})
        Me.MenuItem_MT_Help.Text = "H&elp"
        '
        'MenuItem_MH_CheckForUpgrades
        '
        Me.MenuItem_MH_CheckForUpgrades.Index = 0
        Me.MenuItem_MH_CheckForUpgrades.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftU
        Me.MenuItem_MH_CheckForUpgrades.Text = "&Check for upgrades"
        '
        'MenuItem_MH_About
        '
        Me.MenuItem_MH_About.Index = 1
        Me.MenuItem_MH_About.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftA
        Me.MenuItem_MH_About.Text = "&About"
        '
        'NotifyIcon_SystemTray
        '
        Me.NotifyIcon_SystemTray.ContextMenu = Me.ContextMenu_SystemTray
        Me.NotifyIcon_SystemTray.Icon = CType(resources.GetObject("NotifyIcon_SystemTray.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_SystemTray.Text = "RssReader"
        Me.NotifyIcon_SystemTray.Visible = True
        '
        'ContextMenu_SystemTray
        '
        Me.ContextMenu_SystemTray.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_S_SoundOn, Me.MenuItem_S_ShowPopup, Me.MenuItem_S_Separator1, Me.MenuItem_S_GetAllNewHeadlines, Me.MenuItem_S_Separator2, Me.MenuItem_S_OpenRssReader, Me.MenuItem_S_Separator3, Me.MenuItem_S_Exit})
        '
        'MenuItem_S_SoundOn
        '
        Me.MenuItem_S_SoundOn.Checked = True
        Me.MenuItem_S_SoundOn.Index = 0
        Me.MenuItem_S_SoundOn.Text = "Sound on"
        '
        'MenuItem_S_ShowPopup
        '
        Me.MenuItem_S_ShowPopup.Checked = True
        Me.MenuItem_S_ShowPopup.Index = 1
        Me.MenuItem_S_ShowPopup.Text = "Show popup"
        '
        'MenuItem_S_Separator1
        '
        Me.MenuItem_S_Separator1.Index = 2
        Me.MenuItem_S_Separator1.Text = "-"
        '
        'MenuItem_S_GetAllNewHeadlines
        '
        Me.MenuItem_S_GetAllNewHeadlines.Index = 3
        Me.MenuItem_S_GetAllNewHeadlines.Text = "Get all new headlines"
        '
        'MenuItem_S_Separator2
        '
        Me.MenuItem_S_Separator2.Index = 4
        Me.MenuItem_S_Separator2.Text = "-"
        '
        'MenuItem_S_OpenRssReader
        '
        Me.MenuItem_S_OpenRssReader.DefaultItem = True
        Me.MenuItem_S_OpenRssReader.Index = 5
        Me.MenuItem_S_OpenRssReader.Text = "&Open RssReader"
        '
        'MenuItem_S_Separator3
        '
        Me.MenuItem_S_Separator3.Index = 6
        Me.MenuItem_S_Separator3.Text = "-"
        '
        'MenuItem_S_Exit
        '
        Me.MenuItem_S_Exit.Index = 7
        Me.MenuItem_S_Exit.Text = "&Exit"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 515)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatBar, Me.StatusText})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(786, 24)
        Me.StatusBar1.TabIndex = 0
        '
        'Label_HeadlinesFeed
        '
        Me.Label_HeadlinesFeed.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label_HeadlinesFeed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_HeadlinesFeed.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label_HeadlinesFeed.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_HeadlinesFeed.ForeColor = System.Drawing.SystemColors.Window
        Me.Label_HeadlinesFeed.Location = New System.Drawing.Point(210, 42)
        Me.Label_HeadlinesFeed.Name = "Label_HeadlinesFeed"
        Me.Label_HeadlinesFeed.Size = New System.Drawing.Size(576, 20)
        Me.Label_HeadlinesFeed.TabIndex = 95
        Me.Label_HeadlinesFeed.Text = "Feed"
        '
        'TreeView_Feeds
        '
        Me.TreeView_Feeds.AllowDrop = True
        Me.TreeView_Feeds.ContextMenu = Me.ContextMenu_Feed
        Me.TreeView_Feeds.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView_Feeds.HotTracking = True
        Me.TreeView_Feeds.ImageList = Me.ImageList1
        Me.TreeView_Feeds.Location = New System.Drawing.Point(0, 42)
        Me.TreeView_Feeds.Name = "TreeView_Feeds"
        Me.TreeView_Feeds.Size = New System.Drawing.Size(208, 473)
        Me.TreeView_Feeds.Sorted = True
        Me.TreeView_Feeds.TabIndex = 0
        '
        'ContextMenu_Feed
        '
        Me.ContextMenu_Feed.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_F_GetNewFeedHeadlines, Me.MenuItem_F_Separator0, Me.MenuItem_F_MarkAllAsRead, Me.MenuItem_F_MarkAllAsUnread, Me.MenuItem_Separator1, Me.MenuItem_F_MoveToGroup, Me.MenuItem_F_Rename, Me.MenuItem_F_Separator2, Me.MenuItem_F_ClearHistory, Me.MenuItem_F_Delete, Me.MenuItem_F_Separator3, Me.MenuItem_F_ValidateFeed, Me.MenuItem_F_Properties})
        '
        'MenuItem_F_GetNewFeedHeadlines
        '
        Me.MenuItem_F_GetNewFeedHeadlines.Index = 0
        Me.MenuItem_F_GetNewFeedHeadlines.Text = "Get new feed headlines"
        '
        'MenuItem_F_Separator0
        '
        Me.MenuItem_F_Separator0.Index = 1
        Me.MenuItem_F_Separator0.Text = "-"
        '
        'MenuItem_F_MarkAllAsRead
        '
        Me.MenuItem_F_MarkAllAsRead.Index = 2
        Me.MenuItem_F_MarkAllAsRead.Text = "Mark all as read"
        '
        'MenuItem_F_MarkAllAsUnread
        '
        Me.MenuItem_F_MarkAllAsUnread.Index = 3
        Me.MenuItem_F_MarkAllAsUnread.Text = "Mark all as unread"
        '
        'MenuItem_Separator1
        '
        Me.MenuItem_Separator1.Index = 4
        Me.MenuItem_Separator1.Text = "-"
        '
        'MenuItem_F_MoveToGroup
        '
        Me.MenuItem_F_MoveToGroup.Index = 5
        Me.MenuItem_F_MoveToGroup.Text = "Move to group"
        '
        'MenuItem_F_Rename
        '
        Me.MenuItem_F_Rename.Index = 6
        Me.MenuItem_F_Rename.Text = "Rename feed"
        '
        'MenuItem_F_Separator2
        '
        Me.MenuItem_F_Separator2.Index = 7
        Me.MenuItem_F_Separator2.Text = "-"
        '
        'MenuItem_F_ClearHistory
        '
        Me.MenuItem_F_ClearHistory.Index = 8
        Me.MenuItem_F_ClearHistory.Text = "Clear feed history"
        '
        'MenuItem_F_Delete
        '
        Me.MenuItem_F_Delete.Index = 9
        Me.MenuItem_F_Delete.Text = "Delete feed"
        '
        'MenuItem_F_Separator3
        '
        Me.MenuItem_F_Separator3.Index = 10
        Me.MenuItem_F_Separator3.Text = "-"
        '
        'MenuItem_F_ValidateFeed
        '
        Me.MenuItem_F_ValidateFeed.Index = 11
        Me.MenuItem_F_ValidateFeed.Text = "Validate feed"
        '
        'MenuItem_F_Properties
        '
        Me.MenuItem_F_Properties.Index = 12
        Me.MenuItem_F_Properties.Text = "Feed properties"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ContextMenu_Headlines
        '
        Me.ContextMenu_Headlines.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_H_MarkAsImportant, Me.MenuItem_H_Separator0, Me.MenuItem_H_MarkAsRead, Me.MenuItem_H_MarkAsUnread, Me.MenuItem_H_Separator1, Me.MenuItem_H_MarkAllAsRead, Me.MenuItem_H_MarkAllAsUnread, Me.MenuItem_H_Separator2, Me.MenuItem_H_OpenInBrowser, Me.MenuItem_H_EmailToFriend, Me.MenuItem_H_Separator3, Me.MenuItem_H_Print, Me.MenuItem_H_Separator4, Me.MenuItem_H_Delete, Me.MenuItem_H_Separator5, Me.MenuItem_H_Options})
        '
        'MenuItem_H_MarkAsImportant
        '
        Me.MenuItem_H_MarkAsImportant.Index = 0
        Me.MenuItem_H_MarkAsImportant.Text = "Mark as &important"
        '
        'MenuItem_H_Separator0
        '
        Me.MenuItem_H_Separator0.Index = 1
        Me.MenuItem_H_Separator0.Text = "-"
        '
        'MenuItem_H_MarkAsRead
        '
        Me.MenuItem_H_MarkAsRead.Index = 2
        Me.MenuItem_H_MarkAsRead.Text = "Mark as &read"
        '
        'MenuItem_H_MarkAsUnread
        '
        Me.MenuItem_H_MarkAsUnread.Index = 3
        Me.MenuItem_H_MarkAsUnread.Text = "Mark as &unread"
        '
        'MenuItem_H_Separator1
        '
        Me.MenuItem_H_Separator1.Index = 4
        Me.MenuItem_H_Separator1.Text = "-"
        '
        'MenuItem_H_MarkAllAsRead
        '
        Me.MenuItem_H_MarkAllAsRead.Index = 5
        Me.MenuItem_H_MarkAllAsRead.Text = "Mark &all as read"
        '
        'MenuItem_H_MarkAllAsUnread
        '
        Me.MenuItem_H_MarkAllAsUnread.Index = 6
        Me.MenuItem_H_MarkAllAsUnread.Text = "Mark a&ll as unread"
        '
        'MenuItem_H_Separator2
        '
        Me.MenuItem_H_Separator2.Index = 7
        Me.MenuItem_H_Separator2.Text = "-"
        '
        'MenuItem_H_OpenInBrowser
        '
        Me.MenuItem_H_OpenInBrowser.Index = 8
        Me.MenuItem_H_OpenInBrowser.Text = "Open in &browser"
        '
        'MenuItem_H_EmailToFriend
        '
        Me.MenuItem_H_EmailToFriend.Index = 9
        Me.MenuItem_H_EmailToFriend.Text = "&Email to friend"
        '
        'MenuItem_H_Separator3
        '
        Me.MenuItem_H_Separator3.Index = 10
        Me.MenuItem_H_Separator3.Text = "-"
        '
        'MenuItem_H_Print
        '
        Me.MenuItem_H_Print.Index = 11
        Me.MenuItem_H_Print.Text = "&Print"
        '
        'MenuItem_H_Separator4
        '
        Me.MenuItem_H_Separator4.Index = 12
        Me.MenuItem_H_Separator4.Text = "-"
        '
        'MenuItem_H_Delete
        '
        Me.MenuItem_H_Delete.Index = 13
        Me.MenuItem_H_Delete.Text = "&Delete"
        '
        'MenuItem_H_Separator5
        '
        Me.MenuItem_H_Separator5.Index = 14
        Me.MenuItem_H_Separator5.Text = "-"
        '
        'MenuItem_H_Options
        '
        Me.MenuItem_H_Options.Index = 15
        Me.MenuItem_H_Options.Text = "&Options"
        '
        'Textbox_Address
        '
        Me.Textbox_Address.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Textbox_Address.BackColor = System.Drawing.Color.White
        Me.Textbox_Address.Location = New System.Drawing.Point(489, 200)
        Me.Textbox_Address.Name = "Textbox_Address"
        Me.Textbox_Address.Size = New System.Drawing.Size(200, 20)
        Me.Textbox_Address.TabIndex = 7
        Me.Textbox_Address.Text = ""
        '
        'Label_Address
        '
        Me.Label_Address.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label_Address.AutoSize = True
        Me.Label_Address.BackColor = System.Drawing.Color.Transparent
        Me.Label_Address.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Address.ForeColor = System.Drawing.Color.Black
        Me.Label_Address.Location = New System.Drawing.Point(713, 200)
        Me.Label_Address.Name = "Label_Address"
        Me.Label_Address.Size = New System.Drawing.Size(51, 16)
        Me.Label_Address.TabIndex = 99
        Me.Label_Address.Text = "Address:"
        '
        'Label_AddressImage
        '
        Me.Label_AddressImage.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label_AddressImage.BackColor = System.Drawing.Color.Transparent
        Me.Label_AddressImage.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label_AddressImage.ForeColor = System.Drawing.Color.Black
        Me.Label_AddressImage.Location = New System.Drawing.Point(696, 200)
        Me.Label_AddressImage.Name = "Label_AddressImage"
        Me.Label_AddressImage.Size = New System.Drawing.Size(16, 16)
        Me.Label_AddressImage.TabIndex = 6
        '
        'AxWebBrowser_Preview
        '
        Me.AxWebBrowser_Preview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWebBrowser_Preview.Enabled = True
        Me.AxWebBrowser_Preview.Location = New System.Drawing.Point(210, 220)
        Me.AxWebBrowser_Preview.OcxState = CType(resources.GetObject("AxWebBrowser_Preview.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWebBrowser_Preview.Size = New System.Drawing.Size(576, 295)
        Me.AxWebBrowser_Preview.TabIndex = 2
        '
        'ToolBar
        '
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_GetAllNewHeadlines, Me.ToolBarButton_Separator1, Me.ToolBarButton_AddFeed, Me.ToolbarButton_AddGroup, Me.ToolBarButton_Edit, Me.ToolBarButton_Separator2, Me.ToolBarButton_Clear, Me.ToolBarButton_Delete, Me.ToolBarButton_AddMultipleFeeds})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(52, 36)
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList1
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(786, 42)
        Me.ToolBar.TabIndex = 8
        '
        'ToolBarButton_GetAllNewHeadlines
        '
        Me.ToolBarButton_GetAllNewHeadlines.Enabled = False
        Me.ToolBarButton_GetAllNewHeadlines.ImageIndex = 27
        Me.ToolBarButton_GetAllNewHeadlines.Tag = "Get"
        Me.ToolBarButton_GetAllNewHeadlines.Text = "Get"
        Me.ToolBarButton_GetAllNewHeadlines.ToolTipText = "Get all new headlines"
        '
        'ToolBarButton_Separator1
        '
        Me.ToolBarButton_Separator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_AddFeed
        '
        Me.ToolBarButton_AddFeed.ImageIndex = 25
        Me.ToolBarButton_AddFeed.Tag = "Add feed"
        Me.ToolBarButton_AddFeed.Text = "Add"
        Me.ToolBarButton_AddFeed.ToolTipText = "Add new feed"
        '
        'ToolbarButton_AddGroup
        '
        Me.ToolbarButton_AddGroup.ImageIndex = 25
        Me.ToolbarButton_AddGroup.Tag = "Add group"
        Me.ToolbarButton_AddGroup.Text = "Group"
        Me.ToolbarButton_AddGroup.ToolTipText = "Add new group"
        '
        'ToolBarButton_Edit
        '
        Me.ToolBarButton_Edit.ImageIndex = 5
        Me.ToolBarButton_Edit.Tag = "Edit"
        Me.ToolBarButton_Edit.Text = "Edit"
        Me.ToolBarButton_Edit.ToolTipText = "Edit properties"
        '
        'ToolBarButton_Separator2
        '
        Me.ToolBarButton_Separator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Clear
        '
        Me.ToolBarButton_Clear.Enabled = False
        Me.ToolBarButton_Clear.ImageIndex = 32
        Me.ToolBarButton_Clear.Tag = "Clear"
        Me.ToolBarButton_Clear.Text = "Clear"
        Me.ToolBarButton_Clear.ToolTipText = "Clear headline history"
        '
        'ToolBarButton_Delete
        '
        Me.ToolBarButton_Delete.Enabled = False
        Me.ToolBarButton_Delete.ImageIndex = 23
        Me.ToolBarButton_Delete.Tag = "Delete"
        Me.ToolBarButton_Delete.Text = "Delete"
        Me.ToolBarButton_Delete.ToolTipText = "Delete feed"
        '
        'ToolBarButton_AddMultipleFeeds
        '
        Me.ToolBarButton_AddMultipleFeeds.ImageIndex = 8
        Me.ToolBarButton_AddMultipleFeeds.Tag = "Add multiple feeds"
        Me.ToolBarButton_AddMultipleFeeds.ToolTipText = "Add multiple feeds"
        Me.ToolBarButton_AddMultipleFeeds.Visible = False
        '
        'Splitter_Vertical
        '
        Me.Splitter_Vertical.Location = New System.Drawing.Point(208, 42)
        Me.Splitter_Vertical.MinExtra = 3
        Me.Splitter_Vertical.MinSize = 2
        Me.Splitter_Vertical.Name = "Splitter_Vertical"
        Me.Splitter_Vertical.Size = New System.Drawing.Size(2, 473)
        Me.Splitter_Vertical.TabIndex = 17
        Me.Splitter_Vertical.TabStop = False
        '
        'Splitter_Horizontal
        '
        Me.Splitter_Horizontal.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter_Horizontal.Location = New System.Drawing.Point(210, 190)
        Me.Splitter_Horizontal.MinExtra = 3
        Me.Splitter_Horizontal.MinSize = 2
        Me.Splitter_Horizontal.Name = "Splitter_Horizontal"
        Me.Splitter_Horizontal.Size = New System.Drawing.Size(576, 2)
        Me.Splitter_Horizontal.TabIndex = 18
        Me.Splitter_Horizontal.TabStop = False
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_Back, Me.ToolBarButton_Next, Me.ToolBarButton_Separator, Me.ToolBarButton_Maximize, Me.ToolBarButton_Separator4, Me.ToolBarButton_OpenCurrentHeadline, Me.ToolBarButton_Refresh, Me.ToolBarButton_Help, Me.ToolBarButton_Separator3, Me.ToolBarButton_OpenHeadlinesInPreviewWindow, Me.ToolBarButton_OpenHeadlinesInNewBrowserWindow, Me.ToolBarButton_OpenDescriptionOfHeadlineInPreviewWindow})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(26, 22)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(210, 192)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(576, 28)
        Me.ToolBar1.TabIndex = 9
        '
        'ToolBarButton_Back
        '
        Me.ToolBarButton_Back.ImageIndex = 14
        Me.ToolBarButton_Back.Tag = "Back"
        Me.ToolBarButton_Back.ToolTipText = "Go back in view history"
        '
        'ToolBarButton_Next
        '
        Me.ToolBarButton_Next.ImageIndex = 15
        Me.ToolBarButton_Next.Tag = "Next"
        Me.ToolBarButton_Next.ToolTipText = "Go forward in view history"
        '
        'ToolBarButton_Separator
        '
        Me.ToolBarButton_Separator.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_Maximize
        '
        Me.ToolBarButton_Maximize.ImageIndex = 11
        Me.ToolBarButton_Maximize.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton_Maximize.Tag = "Maximize"
        Me.ToolBarButton_Maximize.ToolTipText = "Maximize/minimize preview window"
        '
        'ToolBarButton_Separator4
        '
        Me.ToolBarButton_Separator4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_OpenCurrentHeadline
        '
        Me.ToolBarButton_OpenCurrentHeadline.ImageIndex = 34
        Me.ToolBarButton_OpenCurrentHeadline.Tag = "Browser"
        Me.ToolBarButton_OpenCurrentHeadline.ToolTipText = "Open current headline in new browser window"
        '
        'ToolBarButton_Refresh
        '
        Me.ToolBarButton_Refresh.ImageIndex = 35
        Me.ToolBarButton_Refresh.Tag = "Refresh"
        Me.ToolBarButton_Refresh.ToolTipText = "Refresh current headline"
        '
        'ToolBarButton_Help
        '
        Me.ToolBarButton_Help.ImageIndex = 36
        Me.ToolBarButton_Help.Tag = "Help"
        Me.ToolBarButton_Help.ToolTipText = "Help page"
        '
        'ToolBarButton_Separator3
        '
        Me.ToolBarButton_Separator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_OpenHeadlinesInPreviewWindow
        '
        Me.ToolBarButton_OpenHeadlinesInPreviewWindow.ImageIndex = 20
        Me.ToolBarButton_OpenHeadlinesInPreviewWindow.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton_OpenHeadlinesInPreviewWindow.Tag = "Preview"
        Me.ToolBarButton_OpenHeadlinesInPreviewWindow.ToolTipText = "Open headlines in preview window"
        '
        'ToolBarButton_OpenHeadlinesInNewBrowserWindow
        '
        Me.ToolBarButton_OpenHeadlinesInNewBrowserWindow.ImageIndex = 21
        Me.ToolBarButton_OpenHeadlinesInNewBrowserWindow.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton_OpenHeadlinesInNewBrowserWindow.Tag = "Browser2"
        Me.ToolBarButton_OpenHeadlinesInNewBrowserWindow.ToolTipText = "Open headlines in new browser window"
        '
        'ToolBarButton_OpenDescriptionOfHeadlineInPreviewWindow
        '
        Me.ToolBarButton_OpenDescriptionOfHeadlineInPreviewWindow.ImageIndex = 22
        Me.ToolBarButton_OpenDescriptionOfHeadlineInPreviewWindow.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.ToolBarButton_OpenDescriptionOfHeadlineInPreviewWindow.Tag = "Description"
        Me.ToolBarButton_OpenDescriptionOfHeadlineInPreviewWindow.ToolTipText = "Open description of headline in preview window"
        '
        'Timer_CheckForNewHeadlines
        '
        Me.Timer_CheckForNewHeadlines.Enabled = True
        Me.Timer_CheckForNewHeadlines.Interval = 600000
        '
        'ColumnHeader_Headlines
        '
        Me.ColumnHeader_Headlines.Text = "Headlines"
        Me.ColumnHeader_Headlines.Width = 271
        '
        'ColumnHeader_ReceivedDates
        '
        Me.ColumnHeader_ReceivedDates.Text = "Received dates"
        Me.ColumnHeader_ReceivedDates.Width = 137
        '
        'ListView_Headlines
        '
        Me.ListView_Headlines.AllowColumnReorder = True
        Me.ListView_Headlines.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Unread, Me.ColumnHeader_Important, Me.ColumnHeader_Headlines, Me.ColumnHeader_ReceivedDates, Me.ColumnHeader_PublishedDates, Me.ColumnHeader_Author, Me.ColumnHeader_Comments, Me.ColumnHeader_MD5})
        Me.ListView_Headlines.ContextMenu = Me.ContextMenu_Headlines
        Me.ListView_Headlines.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListView_Headlines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListView_Headlines.FullRowSelect = True
        Me.ListView_Headlines.HideSelection = False
        Me.ListView_Headlines.Location = New System.Drawing.Point(210, 62)
        Me.ListView_Headlines.Name = "ListView_Headlines"
        Me.ListView_Headlines.Size = New System.Drawing.Size(576, 128)
        Me.ListView_Headlines.TabIndex = 1
        Me.ListView_Headlines.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_Unread
        '
        Me.ColumnHeader_Unread.Text = "R"
        Me.ColumnHeader_Unread.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader_Unread.Width = 20
        '
        'ColumnHeader_Important
        '
        Me.ColumnHeader_Important.Text = "!"
        Me.ColumnHeader_Important.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader_Important.Width = 20
        '
        'ColumnHeader_PublishedDates
        '
        Me.ColumnHeader_PublishedDates.Text = "Published dates"
        Me.ColumnHeader_PublishedDates.Width = 126
        '
        'ColumnHeader_Author
        '
        Me.ColumnHeader_Author.Text = "Author"
        Me.ColumnHeader_Author.Width = 150
        '
        'ColumnHeader_Comments
        '
        Me.ColumnHeader_Comments.Text = "Comments"
        Me.ColumnHeader_Comments.Width = 250
        '
        'ColumnHeader_MD5
        '
        Me.ColumnHeader_MD5.Text = "MD5"
        Me.ColumnHeader_MD5.Width = 0
        '
        'Label_DateFilter
        '
        Me.Label_DateFilter.Location = New System.Drawing.Point(408, 14)
        Me.Label_DateFilter.Name = "Label_DateFilter"
        Me.Label_DateFilter.Size = New System.Drawing.Size(58, 16)
        Me.Label_DateFilter.TabIndex = 97
        Me.Label_DateFilter.Text = "Date filter:"
        Me.Label_DateFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox_DateFilter
        '
        Me.ComboBox_DateFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DateFilter.Location = New System.Drawing.Point(466, 12)
        Me.ComboBox_DateFilter.MaxDropDownItems = 15
        Me.ComboBox_DateFilter.Name = "ComboBox_DateFilter"
        Me.ComboBox_DateFilter.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_DateFilter.TabIndex = 4
        '
        'Label_Keyword
        '
        Me.Label_Keyword.Location = New System.Drawing.Point(596, 14)
        Me.Label_Keyword.Name = "Label_Keyword"
        Me.Label_Keyword.Size = New System.Drawing.Size(52, 16)
        Me.Label_Keyword.TabIndex = 96
        Me.Label_Keyword.Text = "Keyword:"
        Me.Label_Keyword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox_Keyword
        '
        Me.TextBox_Keyword.Location = New System.Drawing.Point(648, 12)
        Me.TextBox_Keyword.Name = "TextBox_Keyword"
        Me.TextBox_Keyword.Size = New System.Drawing.Size(126, 20)
        Me.TextBox_Keyword.TabIndex = 5
        Me.TextBox_Keyword.Text = ""
        '
        'Timer_CheckForUpgradeTimer
        '
        Me.Timer_CheckForUpgradeTimer.Enabled = True
        Me.Timer_CheckForUpgradeTimer.Interval = 86400000
        Me.Timer_CheckForUpgradeTimer.SynchronizingObject = Me
        '
        'ImageList_Address
        '
        Me.ImageList_Address.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList_Address.ImageStream = CType(resources.GetObject("ImageList_Address.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Address.TransparentColor = System.Drawing.Color.Transparent
        '
        'NotifyIcon_NewHeadlines
        '
        Me.NotifyIcon_NewHeadlines.Icon = CType(resources.GetObject("NotifyIcon_NewHeadlines.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_NewHeadlines.Text = "You have new headlines in RssReader"
        '
        'NotifyIcon_RssReader
        '
        Me.NotifyIcon_RssReader.Icon = CType(resources.GetObject("NotifyIcon_RssReader.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_RssReader.Text = "Open RssReader"
        '
        'ContextMenu_Root
        '
        Me.ContextMenu_Root.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_R_AddFeed, Me.MenuItem_R_AddGroup, Me.MenuItem_R_Separator0, Me.MenuItem_R_GetAllNewHeadlines, Me.MenuItemR_Seperator1, Me.MenuItem_R_MarkAllAsRead, Me.MenuItem_R_MarkAllAsUnread, Me.MenuItem_R_Separator2, Me.MenuItem_R_ClearAllHistory, Me.MenuItem_R_DeleteAll, Me.MenuItem_R_Separator3, Me.MenuItem_R_Options})
        '
        'MenuItem_R_AddFeed
        '
        Me.MenuItem_R_AddFeed.Index = 0
        Me.MenuItem_R_AddFeed.Text = "Add &feed"
        '
        'MenuItem_R_AddGroup
        '
        Me.MenuItem_R_AddGroup.Index = 1
        Me.MenuItem_R_AddGroup.Text = "Add &group"
        '
        'MenuItem_R_Separator0
        '
        Me.MenuItem_R_Separator0.Index = 2
        Me.MenuItem_R_Separator0.Text = "-"
        '
        'MenuItem_R_GetAllNewHeadlines
        '
        Me.MenuItem_R_GetAllNewHeadlines.Index = 3
        Me.MenuItem_R_GetAllNewHeadlines.Text = "Get all &new headlines"
        '
        'MenuItemR_Seperator1
        '
        Me.MenuItemR_Seperator1.Index = 4
        Me.MenuItemR_Seperator1.Text = "-"
        '
        'MenuItem_R_MarkAllAsRead
        '
        Me.MenuItem_R_MarkAllAsRead.Index = 5
        Me.MenuItem_R_MarkAllAsRead.Text = "Mark all as &read"
        '
        'MenuItem_R_MarkAllAsUnread
        '
        Me.MenuItem_R_MarkAllAsUnread.Index = 6
        Me.MenuItem_R_MarkAllAsUnread.Text = "Mark all as &unread"
        '
        'MenuItem_R_Separator2
        '
        Me.MenuItem_R_Separator2.Index = 7
        Me.MenuItem_R_Separator2.Text = "-"
        '
        'MenuItem_R_ClearAllHistory
        '
        Me.MenuItem_R_ClearAllHistory.Index = 8
        Me.MenuItem_R_ClearAllHistory.Text = "Clear all &history"
        '
        'MenuItem_R_DeleteAll
        '
        Me.MenuItem_R_DeleteAll.Index = 9
        Me.MenuItem_R_DeleteAll.Text = "&Delete all"
        '
        'MenuItem_R_Separator3
        '
        Me.MenuItem_R_Separator3.Index = 10
        Me.MenuItem_R_Separator3.Text = "-"
        '
        'MenuItem_R_Options
        '
        Me.MenuItem_R_Options.Index = 11
        Me.MenuItem_R_Options.Text = "&Options"
        '
        'ContextMenu_Group
        '
        Me.ContextMenu_Group.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_G_AddFeed, Me.MenuItem_G_Separator0, Me.MenuItem_G_GetNewGroupHeadlines, Me.MenuItem_G_Separator1, Me.MenuItem_G_MarkGroupAsRead, Me.MenuItem_G_MarkGroupAsUnread, Me.MenuItem_G_Separator2, Me.MenuItem_G_RenameGroup, Me.MenuItem_G_Separator3, Me.MenuItem_G_ClearGroupHistory, Me.MenuItem_G_DeleteGroup, Me.MenuItem_G_Separator4, Me.MenuItem_G_GroupProperties})
        '
        'MenuItem_G_AddFeed
        '
        Me.MenuItem_G_AddFeed.Index = 0
        Me.MenuItem_G_AddFeed.Text = "Add feed"
        '
        'MenuItem_G_Separator0
        '
        Me.MenuItem_G_Separator0.Index = 1
        Me.MenuItem_G_Separator0.Text = "-"
        '
        'MenuItem_G_GetNewGroupHeadlines
        '
        Me.MenuItem_G_GetNewGroupHeadlines.Index = 2
        Me.MenuItem_G_GetNewGroupHeadlines.Text = "Get new group headlines"
        '
        'MenuItem_G_Separator1
        '
        Me.MenuItem_G_Separator1.Index = 3
        Me.MenuItem_G_Separator1.Text = "-"
        '
        'MenuItem_G_MarkGroupAsRead
        '
        Me.MenuItem_G_MarkGroupAsRead.Index = 4
        Me.MenuItem_G_MarkGroupAsRead.Text = "Mark group as read"
        '
        'MenuItem_G_MarkGroupAsUnread
        '
        Me.MenuItem_G_MarkGroupAsUnread.Index = 5
        Me.MenuItem_G_MarkGroupAsUnread.Text = "Mark group as unread"
        '
        'MenuItem_G_Separator2
        '
        Me.MenuItem_G_Separator2.Index = 6
        Me.MenuItem_G_Separator2.Text = "-"
        '
        'MenuItem_G_RenameGroup
        '
        Me.MenuItem_G_RenameGroup.Index = 7
        Me.MenuItem_G_RenameGroup.Text = "Rename group"
        '
        'MenuItem_G_Separator3
        '
        Me.MenuItem_G_Separator3.Index = 8
        Me.MenuItem_G_Separator3.Text = "-"
        '
        'MenuItem_G_ClearGroupHistory
        '
        Me.MenuItem_G_ClearGroupHistory.Index = 9
        Me.MenuItem_G_ClearGroupHistory.Text = "Clear group history"
        '
        'MenuItem_G_DeleteGroup
        '
        Me.MenuItem_G_DeleteGroup.Index = 10
        Me.MenuItem_G_DeleteGroup.Text = "Delete group"
        '
        'MenuItem_G_Separator4
        '
        Me.MenuItem_G_Separator4.Index = 11
        Me.MenuItem_G_Separator4.Text = "-"
        '
        'MenuItem_G_GroupProperties
        '
        Me.MenuItem_G_GroupProperties.Index = 12
        Me.MenuItem_G_GroupProperties.Text = "Group properties"
        '
        'Timer_KeywordFilter
        '
        Me.Timer_KeywordFilter.Interval = 500
        '
        'ContextMenu_Preview
        '
        Me.ContextMenu_Preview.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Options})
        '
        'MenuItem_Options
        '
        Me.MenuItem_Options.Index = 0
        Me.MenuItem_Options.Text = "Options"
        '
        'Timer_FlushMemory
        '
        Me.Timer_FlushMemory.Interval = 2000
        '
        'Timer_SaveFeedData
        '
        Me.Timer_SaveFeedData.Enabled = True
        Me.Timer_SaveFeedData.Interval = 5000
        '
        'ComboBox_TypeFilter
        '
        Me.ComboBox_TypeFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_TypeFilter.Location = New System.Drawing.Point(296, 12)
        Me.ComboBox_TypeFilter.Name = "ComboBox_TypeFilter"
        Me.ComboBox_TypeFilter.Size = New System.Drawing.Size(104, 21)
        Me.ComboBox_TypeFilter.TabIndex = 3
        '
        'Label_TypeFilter
        '
        Me.Label_TypeFilter.Location = New System.Drawing.Point(260, 14)
        Me.Label_TypeFilter.Name = "Label_TypeFilter"
        Me.Label_TypeFilter.Size = New System.Drawing.Size(32, 16)
        Me.Label_TypeFilter.TabIndex = 98
        Me.Label_TypeFilter.Text = "Type:"
        Me.Label_TypeFilter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Form_Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(786, 539)
        Me.Controls.Add(Me.Label_TypeFilter)
        Me.Controls.Add(Me.ComboBox_TypeFilter)
        Me.Controls.Add(Me.TextBox_Keyword)
        Me.Controls.Add(Me.Textbox_Address)
        Me.Controls.Add(Me.Label_Address)
        Me.Controls.Add(Me.Label_Keyword)
        Me.Controls.Add(Me.ComboBox_DateFilter)
        Me.Controls.Add(Me.Label_DateFilter)
        Me.Controls.Add(Me.Label_AddressImage)
        Me.Controls.Add(Me.AxWebBrowser_Preview)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Splitter_Horizontal)
        Me.Controls.Add(Me.ListView_Headlines)
        Me.Controls.Add(Me.Label_HeadlinesFeed)
        Me.Controls.Add(Me.Splitter_Vertical)
        Me.Controls.Add(Me.TreeView_Feeds)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ToolBar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "Form_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RssReader"
        CType(Me.StatBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxWebBrowser_Preview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Timer_CheckForUpgradeTimer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
