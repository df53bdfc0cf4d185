' Declares the fields of the main window of an RSS reader: a tree of feeds, a list of headlines,
' an embedded web browser preview, menus, context menus, toolbars, tray icons, timers, a print
' document and worker threads. Every control field is declared WithEvents, so event handlers in
' other parts of the partial class can bind to them with Handles clauses. The many plain fields
' (Boolean flags, widths, saved nodes and items, filter states) are the state those handlers share
' between events. None of it is initialised here, so each field holds its type's default until
' other code assigns it.
#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Threading
Imports Microsoft.Win32
Imports System.Web.HttpUtility
Imports System.Security.Permissions
Imports mshtml
Imports System.Drawing.Printing

#End Region

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " SortHeadlinesTreeView "

#End Region

#Region " Define the menu and toolbar "

#End Region

#Region " Instantiate the headlines sort method and the feed filter "

#End Region


    ''' <summary>
    ''' WithEvents on each control field means that assigning a new object to the field moves every
    ''' Handles-bound handler to that object, and assigning Nothing unhooks them.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents StatBar As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusText As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolBarButton_Separator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_AddFeed As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolbarButton_AddGroup As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Edit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_AddMultipleFeeds As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Separator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Clear As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Delete As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem_MF_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents TreeView_Feeds As System.Windows.Forms.TreeView
    ''' <summary>
    ''' AxWebBrowser is the Windows Forms ActiveX wrapper around Internet Explorer's WebBrowser COM
    ''' control, so its events and methods follow the COM control's model rather than the managed
    ''' WebBrowser class.
    ''' </summary>
    Friend WithEvents AxWebBrowser_Preview As AxSHDocVw.AxWebBrowser
    Friend WithEvents MenuItem_MF_MinimizeToSystemTray As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_AddGroup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_AddFeed As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_GetAllNewHeadlines As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_History As System.Windows.Forms.MenuItem
    Friend WithEvents ListView_Headlines As System.Windows.Forms.ListView
    Friend WithEvents ToolBarButton_Back As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Next As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Maximize As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_OpenCurrentHeadline As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Refresh As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Help As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_OpenHeadlinesInPreviewWindow As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_OpenHeadlinesInNewBrowserWindow As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_OpenDescriptionOfHeadlineInPreviewWindow As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label_Address As System.Windows.Forms.Label
    Friend WithEvents MenuItem_MT_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton_Separator As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem_S_GetAllNewHeadlines As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_S_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_MarkAllAsUnread As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton_Separator4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Separator3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem_G_AddFeed As System.Windows.Forms.MenuItem
    Friend WithEvents Textbox_Address As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem_G_MarkGroupAsRead As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_S_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_G_MarkGroupAsUnread As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_G_ClearGroupHistory As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_G_DeleteGroup As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A PrintDocument raises PrintPage once per page and keeps printing while the handler sets
    ''' HasMorePages to True, so any state for multi-page output must live outside that handler.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents MenuItem_H_Separator4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_G_RenameGroup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_Separator5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_G_GroupProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_Separator4 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer_KeywordFilter As System.Windows.Forms.Timer
    Friend WithEvents MenuItem_ME_Move As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_Export As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_Import As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_Separator0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_Rename As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_Separator4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_File As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_Separator5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_MarkAsRead As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_MarkAsUnread As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_MarkAsImportant As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_OpenInBrowser As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_EmailToFriend As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_Clear As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_Options As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ME_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer_FlushMemory As System.Windows.Forms.Timer
    Friend WithEvents MenuItem_Options As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu_Preview As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem_MT_View As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_Options As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_Tools As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_Help As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_MarkAsRead As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader_Comments As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Author As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem_G_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_G_Separator4 As System.Windows.Forms.MenuItem
    Friend WithEvents Label_HeadlinesFeed As System.Windows.Forms.Label
    Friend WithEvents MenuItem_ME_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_MarkAllAsUnread As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_MarkAllAsRead As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_OpenInBrowser As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_EmailToFriend As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader_Unread As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenu_SystemTray As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList_Address As System.Windows.Forms.ImageList
    Friend WithEvents MenuItem_ME_Edit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' This is one of three NotifyIcon fields, and each one shows its own tray icon while Visible
    ''' is True, independent of the others.
    ''' </summary>
    Friend WithEvents NotifyIcon_RssReader As System.Windows.Forms.NotifyIcon
    Friend WithEvents NotifyIcon_NewHeadlines As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' Unlike the other timers, which are Windows Forms timers that tick on the UI thread, this
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set, so its handler must marshal any control access through Invoke.
    ''' </summary>
    Friend WithEvents Timer_CheckForUpgradeTimer As System.Timers.Timer
    Friend WithEvents Timer_CheckForNewHeadlines As System.Windows.Forms.Timer
    Friend WithEvents Timer_Startup As System.Windows.Forms.Timer
    Friend WithEvents ContextMenu_Root As System.Windows.Forms.ContextMenu
    Friend WithEvents NotifyIcon_SystemTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenu_Group As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenu_Headlines As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenu_Feed As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem_H_Separator0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_G_Separator0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MV_Toolbar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemR_Seperator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_Separator0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_MarkAsUnread As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_Separator0 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_Properties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_Rename As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_ClearHistory As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_GetNewFeedHeadlines As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_MoveToGroup As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter_Horizontal As System.Windows.Forms.Splitter
    Friend WithEvents Splitter_Vertical As System.Windows.Forms.Splitter
    Friend WithEvents ColumnHeader_PublishedDates As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem_MV_Feeds As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader_Important As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_ReceivedDates As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Headlines As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label_AddressImage As System.Windows.Forms.Label
    Friend WithEvents MenuItem_G_GetNewGroupHeadlines As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_GetAllNewHeadlines As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton_GetAllNewHeadlines As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem_MG_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MT_Go As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MG_KeywordFilter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MG_DateFilter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MG_Preview As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MV_Headlines As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MG_Headlines As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MG_Feeds As System.Windows.Forms.MenuItem
    Friend WithEvents ComboBox_DateFilter As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Keyword As System.Windows.Forms.Label
    Friend WithEvents Label_DateFilter As System.Windows.Forms.Label
    Friend WithEvents TextBox_Keyword As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem_G_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_G_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_Separator2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MV_Preview As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_S_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_S_OpenRssReader As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_S_Separator1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_S_ShowPopup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_Options As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_MarkAllAsUnread As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_MarkAllAsRead As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_DeleteAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_ClearAllHistory As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_AddGroup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_R_AddFeed As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_MarkAsImportant As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MV_StatusBar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MV_Separator3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MV_MaximizePreviewWindow As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MH_CheckForUpgrades As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MH_About As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Each Windows Forms timer raises Tick on the UI thread only while a message loop runs, so a
    ''' long Tick handler delays painting and other events.
    ''' </summary>
    Friend WithEvents Timer_SaveFeedData As System.Windows.Forms.Timer
    Friend WithEvents ComboBox_TypeFilter As System.Windows.Forms.ComboBox
    Friend WithEvents Label_TypeFilter As System.Windows.Forms.Label
    Friend WithEvents MenuItem_MG_TypeFilter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_MF_AddFeedsFromDirectory As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_MarkAllAsUnread As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_F_ValidateFeed As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_S_SoundOn As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader_MD5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem_ME_MarkAllAsRead As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_H_MarkAllAsRead As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Fields declared with Dim at class level are Private, so they are reachable only inside
    ''' Form_Main's partial files.
    ''' </summary>
    Dim m_nWidth As Integer
    ''' <summary>
    ''' Const members here are Private compile-time constants and are substituted wherever they are
    ''' used, so changing one needs no other edit; if they index ListViewItem.SubItems, index 0 is
    ''' the item's own text, so 1 is the first extra column.
    ''' </summary>
    Const IMPORTANCE_SUBITEM As Integer = 1
    Const HEADLINE_MD5_SUBITEM As Integer = 7
    Const IMAGE_UNREAD As Integer = 5
    Const IMAGE_FEED As Integer = 38
    Const MODE_DESCRIPTION As Integer = 0
    Const MODE_PREVIEW As Integer = 1
    Const MODE_BROWSER As Integer = 2
    ''' <summary>
    ''' Public fields like this one can be written by any code holding the form, so a flag set
    ''' elsewhere may change between two reads in the same handler.
    ''' </summary>
    Public boolSaveFeedData As Boolean
    Dim intImageListImagesCount As Integer
    Dim FormSystemTrayWarning As Form_SystemTrayWarning
    Private boolEditFeeds As Boolean
    Private boolEditHeadlines As Boolean
    Dim boolHidePreview As Boolean

    ''' <summary>
    ''' All Boolean fields start as False and all object fields as Nothing, so any code reading them
    ''' before assignment sees those defaults.
    ''' </summary>
    Dim m_bForceUnread As Boolean
    Dim m_bCMClicked As Boolean
    Dim m_item As ListViewItem
    Dim m_node As TreeNode
    Dim m_bCollapsed As Boolean
    Dim m_strSelected As String
    Dim m_Node2Delete As TreeNode
    Dim m_NodeOver As TreeNode
    ''' <summary>
    ''' Shared gives one mutex for the whole class, not one per Form_Main instance, and it stays
    ''' Nothing until assigned; a Mutex is owned by the thread that acquires it and must be released
    ''' on that same thread.
    ''' </summary>
    Public Shared m_mutex As System.Threading.Mutex
    Private m_HeadlinesOrder As SortOrder
    ''' <summary>
    ''' ArrayList stores elements as Object, so reads need a cast and a wrong element type fails
    ''' only at run time.
    ''' </summary>
    Private m_arNewHeadlines As ArrayList
    Dim Progressbar1 As ProgressBar
    ''' <summary>
    ''' Being Shared, this counter is one value for every Form_Main instance, and an Integer
    ''' overflows past 2,147,483,647 with an OverflowException when integer overflow checks are on.
    ''' </summary>
    Public Shared ProvTotal As Integer

    ''' <summary>
    ''' Each pair below holds a Thread and the object whose method it runs; a Thread object can be
    ''' started only once, so another run needs a new Thread.
    ''' </summary>
    Private m_up As System.Threading.Thread
    Private m_update As C_UpgradeThread
    Private m_tw As System.Threading.Thread
    Private m_run As C_BackgroundCheckForNewHeadlinesThread
    Private m_tw2 As System.Threading.Thread
    Private m_run2 As C_BackgroundCheckForNewFeedHeadlinesThread

    Dim m_nDefStoragePeriod As Integer
    Dim m_nDefCheckPeriod As Integer
    Dim boolMaximize As Boolean
    Dim boolStarted As Boolean
    ''' <summary>
    ''' In VB.NET a single As clause types every name before it, so all three of these widths are
    ''' Integer.
    ''' </summary>
    Dim intPublishedDatesWidth, intReceivedDatesWidth, IntHeadlinesWidth As Integer
    Public boolNewHeadlinesIcon As Boolean
    Dim boolHeadlinesContextMenu As Boolean
    Public intLastButton As Integer
    Public intButton As Integer
    Dim ColorGroupOld As System.Drawing.Color
    ''' <summary>
    ''' An unassigned Date is 1 January 0001 at midnight (DateTime.MinValue), which any comparison
    ''' with it must allow for.
    ''' </summary>
    Dim DateTimerOffset As Date
    Public boolFeedChanged As Boolean
    Dim arraylistHistory As ArrayList
    Public boolFeedExist As Boolean
    Dim boolLoadHeadlines As Boolean
    Dim intOldListViewWidth As Integer
    Dim boolHeadlineSelected As Boolean
    Dim boolMaximized As Boolean
    Dim boolHeadlinesSizeChange As Boolean
    Dim boolFormSizeChange As Boolean
    Dim boolKeyFeedsPressed As Boolean
    Dim boolKeyHeadlinesPressed As Boolean
    Dim boolFilterType As Boolean
    Dim boolFilterDate As Boolean
    Dim boolFilterKeyword As Boolean

    Dim strNodeOld As String
    Dim intDateFilterMinOld As Integer

    Public boolTypeFilter As Boolean
    Public boolDateFilter As Boolean
    Public boolKeywordFilter As Boolean
    Public boolHistory As Boolean
    Public boolHistoryFinish As Boolean

    ''' <summary>
    ''' Disposing an IContainer disposes every component added to it, such as timers and icons
    ''' created with this container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
