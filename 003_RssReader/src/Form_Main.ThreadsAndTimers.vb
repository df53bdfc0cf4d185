' Drives the main form's timers, its background-work wrappers and its filter controls. The startup
' timer fires once and decides whether the window opens or goes to the tray. It may start the
' upgrade and headline checks, clears the first-run flag, and then sets boolStarted. Until
' boolStarted is set, the filter handlers do nothing. It also arms a one-shot memory flush. The
' small nested classes keep their arguments in fields so that a parameterless run method can pass
' them on to the form's shared routines. Feed data is saved on a repeating timer, but only when
' boolSaveFeedData has been set.
#Region " Imports "

Imports System
Imports System.Diagnostics
Imports System.Threading


Imports System.Runtime.InteropServices

#End Region

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " Memory control for Windows 2K and XP "

    Public Class C_System_MemoryManagement

        Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" _
        (ByVal process As IntPtr, ByVal minimumWorkingSetSize As Integer, _
        ByVal maximumWorkingSetSize As Integer) As Integer

        ''' <summary>
        ''' Forces a full garbage collection, then asks Windows to trim the process working set by
        ''' passing -1 for both sizes. Any exception is swallowed, so a failed trim has no effect on
        ''' the caller.
        ''' </summary>
        Public Shared Sub FlushMemory()
            Try
                ' Collect all generations of memory.
                GC.Collect()
                ' Waits for finalizers so that objects they release are already gone before the
                ' working set is trimmed.
                GC.WaitForPendingFinalizers()
                ' The working-set call is made only on Win32NT platforms.
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                    SetProcessWorkingSetSize(Process.GetCurrentProcess.Handle, -1, -1)
                End If
            Catch ex As Exception

            End Try
        End Sub

    End Class

#End Region

#Region " Delegates "

    Delegate Sub MyEmpty()
    Delegate Sub Two()
    Delegate Sub Tw()
    Delegate Sub UC(ByVal bCheck As Boolean)

#End Region

#Region " Classes for multithreading "

    ''' <summary>
    ''' Stores the form and the registry flag so that run can forward them to
    ''' S_System_CheckForUpgrade without any parameters of its own.
    ''' </summary>
    Private Class C_UpgradeThread

        Private m_form As Form_Main
        Private m_bCheckRegistry As Boolean

        Public Sub New(ByVal form As Form_Main, ByVal bCheckRegistry As Boolean)
            m_form = form
            m_bCheckRegistry = bCheckRegistry
        End Sub

        Public Sub run()
            S_System_CheckForUpgrade(m_form, m_bCheckRegistry)
        End Sub

    End Class

    Private Class C_BackgroundCheckForNewHeadlinesThread
        Private m_form As Form_Main
        Private m_bcheckTimer As Boolean = True
        Private m_channel As C_GetFeedData
        ''' <summary>
        ''' By default, bCheckTimer is True and the feed is Nothing. The stored values go unchanged
        ''' to S_Headlines_CheckForNewHeadlines.
        ''' </summary>
        Public Sub New(ByVal form As Form_Main, Optional ByVal bCheckTimer As Boolean = True, Optional ByVal Feed As C_GetFeedData = Nothing)
            m_form = form
            m_bcheckTimer = bCheckTimer
            m_channel = Feed
        End Sub
        Public Sub run()
            S_Headlines_CheckForNewHeadlines(m_form, m_bcheckTimer, m_channel)
        End Sub
    End Class

    ''' <summary>
    ''' Only the form is captured; run passes nothing else to S_GetNewFeedHeadlines.
    ''' </summary>
    Private Class C_BackgroundCheckForNewFeedHeadlinesThread

        Private m_form As Form_Main

        Public Sub New( _
            ByVal form As Form_Main _
        )
            m_form = form
        End Sub
        Public Sub run()
            S_GetNewFeedHeadlines( _
                m_form _
            )
        End Sub
    End Class

#End Region





    '---------------------------------------------------------------------+
    ' Form functions                                                      |
    '---------------------------------------------------------------------+

#Region " Viewoptions event "

#End Region


#Region " Form/Main event "

#Region " Variables "

#End Region



#End Region


    ''' <summary>
    ''' Ignored before startup finishes and while boolDateFilter is set. The minimum comes from the
    ''' selected UpdateItem, and the index is kept as well.
    ''' </summary>
    Private Sub ComboBox_DateFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_DateFilter.SelectedIndexChanged
        If boolStarted And (Not boolDateFilter) Then
            boolFilterDate = True
            intDateFilterMin = CType(ComboBox_DateFilter.SelectedItem, UpdateItem).m_nValue
            intDateFilterMinOld = ComboBox_DateFilter.SelectedIndex

            Dim objChannel As C_GetFeedData
            objChannel = F_Feeds_GetSelectedFeed()
            ' With no feed selected, the filter is not stored on a feed, but the list and preview
            ' are still rebuilt with Nothing.
            If Not objChannel Is Nothing Then
                objChannel.m_nDateFilterMin = intDateFilterMin
            End If

            S_Headlines_LoadHeadlinesList( _
                objChannel, False _
            )

            S_Preview_CreateHTMLFile( _
                objChannel _
            )

            ' Stored as text under DateFilter and saved at once, so it persists across runs.
            C_RegistryEdit1.S_AddKeyValue("DateFilter", CStr(intDateFilterMin))
            C_RegistryEdit1.S_SaveKeys()
        End If

    End Sub

    ''' <summary>
    ''' Each keystroke reloads the headline list immediately. The Stop/Start pair restarts the
    ''' keyword timer's countdown, so the preview rebuild in Timer_KeywordFilter_Tick waits until
    ''' typing pauses.
    ''' </summary>
    Private Sub TextBox_Keyword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Keyword.TextChanged
        If boolStarted And (Not boolKeywordFilter) Then
            boolFilterKeyword = True
            Timer_KeywordFilter.Stop()
            Timer_KeywordFilter.Enabled = True
            Timer_KeywordFilter.Start()

            strKeyWoordFilter = TextBox_Keyword.Text

            Dim objChannel As C_GetFeedData
            objChannel = F_Feeds_GetSelectedFeed()

            S_Headlines_LoadHeadlinesList(objChannel, False)

            C_RegistryEdit1.S_AddKeyValue("KeyFilter", strKeyWoordFilter)
            C_RegistryEdit1.S_SaveKeys()
            TextBox_Keyword.Select()
        End If

    End Sub

#Region " Private Sub Timer_Startup_Tick(sender, e) "

    ''' <summary>
    ''' Disabling itself first makes the startup logic run only once.
    ''' </summary>
    Private Sub Timer_Startup_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Startup.Tick
        Timer_Startup.Enabled = False

        ' Uses And, not AndAlso, so all three options are read. The window goes to the tray only
        ' when feeds exist, this is not the first run, and StartMaximized is off. Otherwise it is
        ' shown through the tray double-click handler.
        If C_FeedEdit1.Count > 0 And C_RegistryEdit1.getBooleanOption("First", True) = False _
        And C_RegistryEdit1.getBooleanOption("StartMaximized", False) = False Then
            S_System_MinimizeToSystemTray(False)
        Else
            NotifyIcon_SystemTray_DoubleClick(sender, e)
        End If

        ' First defaults to True, so a missing key counts as a first run and triggers the upgrade
        ' check.
        If C_RegistryEdit1.getBooleanOption("CheckVersion", True) Or C_RegistryEdit1.getBooleanOption("First", True) Then
            S_System_StartCheckForUpgrade(True)
        End If

        If C_RegistryEdit1.getBooleanOption("CheckFeeds", False) Then
            S_Headlines_BackgroundCheckForNewHeadlines(False, Nothing)
        End If

        ' Cleared only after the checks above, so they still see the first run.
        If C_RegistryEdit1.getBooleanOption("First", True) Then
            C_RegistryEdit1.S_AddKeyValue("First", False)
            C_RegistryEdit1.S_SaveKeys()
        End If

        If C_RegistryEdit1.getBooleanOption("WindowMaximized", False) Then
            boolMaximized = True
        Else
            boolMaximized = False
        End If

        ' Set last, so filter events raised while the form is being prepared are ignored.
        boolStarted = True
        ' The flush runs once per startup, because its tick handler disables the timer.
        Timer_FlushMemory.Enabled = True
        Timer_FlushMemory.Stop()
        Timer_FlushMemory.Start()

    End Sub

#End Region


#Region " Private Sub Timer_CheckForNewHeadlines_Tick(sender, e) "

    Private Sub Timer_CheckForNewHeadlines_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_CheckForNewHeadlines.Tick


        S_Headlines_BackgroundCheckForNewHeadlines(True, Nothing)

    End Sub

#End Region


#Region " Private Sub Timer_CheckForUpgradeTimer_Elapsed(sender, e) "

    ''' <summary>
    ''' Disabled first so that this check does not repeat until the timer is enabled again.
    ''' </summary>
    Private Sub Timer_CheckForUpgradeTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer_CheckForUpgradeTimer.Elapsed
        Timer_CheckForUpgradeTimer.Enabled = False

        ' make sure that the arraylist is clear
        arraylistHistory.Clear()

        ' change value (if not, the process must wait 24 hours to run again)
        DateTimerOffset = Now

        S_System_StartCheckForUpgrade(True)
    End Sub

#End Region


#Region " Private Sub Timer_KeywordFilter_Tick(sender, e) "

    Private Sub Timer_KeywordFilter_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_KeywordFilter.Tick

        ' make sure the timer is not used again
        Timer_KeywordFilter.Stop()
        ' Stopping and disabling makes each burst of typing rebuild the preview only once.
        Timer_KeywordFilter.Enabled = False

        Dim objChannel As C_GetFeedData
        objChannel = F_Feeds_GetSelectedFeed()

        S_Preview_CreateHTMLFile(objChannel)
        TextBox_Keyword.Focus()
        TextBox_Keyword.Select()

    End Sub

#End Region


#Region " Private Sub Timer_FlushMemory_Tick(sender, e) "

    Private Sub Timer_FlushMemory_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_FlushMemory.Tick

        ' One-shot: the flush runs once and the timer stays off afterwards.
        Timer_FlushMemory.Stop()
        Timer_FlushMemory.Enabled = False

        S_System_FlushMemory()
    End Sub

#End Region


    Private Sub Timer_SaveFeedData_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_SaveFeedData.Tick
        ' Stopping before the save and restarting afterwards makes the next interval count from
        ' the end of the save. The flag is cleared before writing, so each change is saved once.
        Timer_SaveFeedData.Stop()
        If boolSaveFeedData = True Then
            boolSaveFeedData = False
            C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
        End If
        Timer_SaveFeedData.Start()
    End Sub

End Class
