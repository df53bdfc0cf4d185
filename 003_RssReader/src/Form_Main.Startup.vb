' Starts the RSS reader as a single instance and builds its main form. Main runs the form only
' when F_System_CheckForRunningApplication returns False; otherwise it shows a message and exits.
' The constructor resets the form's flags and collections before InitializeComponent and creates
' the polling threads. It then pads the image lists so later index lookups succeed, and Dispose
' releases the designer components.
Imports System.Resources
Imports System.Threading
Imports System.Web

Imports AxSHDocVw
Imports SHDocVw

Imports mshtml

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These values match the Windows message ids for WM_QUERYENDSESSION and WM_QUIT.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = 17
    Private Shared WM_QUIT As Integer = 18
    Private Shared boolSystemShutdown As Boolean = False

    <STAThread()> _
    Public Shared Sub Main()
        ' A True result means another copy is running, so no form is created.
        If F_System_CheckForRunningApplication() Then
            MsgBox(Application.ProductName & " is already running")
        Else
            Application.Run(New Form_Main())
        End If
    End Sub

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        boolSaveFeedData = False
        boolEditFeeds = False
        boolEditHeadlines = False
        boolHidePreview = False
        m_bForceUnread = False
        m_bCMClicked = False
        m_bCollapsed = True
        m_strSelected = ""
        m_HeadlinesOrder = SortOrder.None
        m_arNewHeadlines = New ArrayList()
        Progressbar1 = New ProgressBar()
        ' These threads are only constructed here; a Thread can be started once, so each instance
        ' serves a single run.
        m_up = New Thread(AddressOf S_Headlines_CheckFeedsForNewHeadlinesWithTimer)
        m_tw = New Thread(AddressOf S_Headlines_CheckFeedsForNewHeadlinesWithTimer)
        m_tw2 = New Thread(AddressOf S_Headlines_CheckForNewFeedHeadlinesWithTimer)
        boolNewHeadlinesIcon = False
        boolHeadlinesContextMenu = False
        intLastButton = 11
        intButton = 11
        boolFeedChanged = True
        arraylistHistory = New ArrayList()
        boolFeedExist = False
        boolLoadHeadlines = False
        boolHeadlinesSizeChange = False
        boolFormSizeChange = False
        boolKeyFeedsPressed = False
        boolKeyHeadlinesPressed = False
        boolFilterType = False
        boolFilterDate = False
        boolFilterKeyword = False
        intDateFilterMinOld = 0
        boolTypeFilter = False
        boolDateFilter = False
        boolKeywordFilter = False
        boolHistory = False
        boolHistoryFinish = False

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' The image lists' streams can't be read here: blank images fill them to the indexes the
        ' code uses, ImageList1 up to IMAGE_ROOT, before Form_Main_Load counts them.
        Do While ImageList1.Images.Count <= IMAGE_ROOT
            ' The Count <= IMAGE_ROOT test leaves Count at IMAGE_ROOT + 1, so index IMAGE_ROOT is
            ' valid; for example, an IMAGE_ROOT of 4 gives five images.
            ImageList1.Images.Add(New Bitmap(16, 16))
        Loop
        Do While ImageList_Address.Images.Count < 2
            ImageList_Address.Images.Add(New Bitmap(16, 16))
        Loop
        Me.Text = "RssReader  " & Application.ProductVersion
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' This is guarded because components may be Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
