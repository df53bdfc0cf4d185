' Main-menu handlers for the feed reader's main form, plus the helpers they share for finding
' feeds, checking feeds for new headlines and cleaning text. Feeds live in Common.C_FeedEdit1
' keyed by URL, and a group's children live in its m_childs. Each tree node's Tag holds the
' matching URL, which is how the tree and the feed store are joined. A headline check parses the
' feed, recolours its node and may queue popups in m_arNewHeadlines; the outer check then reloads
' the visible list if that feed is selected. Several Edit and Tools items only forward to headline
' or feed menu items through PerformClick, so each action's logic lives in one handler.
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Feeds "

    ''' <summary>
    ''' Resolves the selected tree node to its feed object through the node's Tag URL. A top-level
    ''' node is looked up directly. A child node is looked up inside its parent group. With no
    ''' selection, or if a lookup throws, the function falls through and returns Nothing.
    ''' </summary>
    Public Function F_Feeds_GetSelectedFeed() As C_GetFeedData
        Try
            If Not TreeView_Feeds.SelectedNode Is Nothing Then
                If TreeView_Feeds.SelectedNode.Parent Is Nothing OrElse TreeView_Feeds.SelectedNode.Parent.Tag Is Nothing Then
                    Return Common.C_FeedEdit1.F_GetFeedWithURL(TreeView_Feeds.SelectedNode.Tag)
                Else
                    Return CType(Common.C_FeedEdit1.F_GetFeedWithURL(TreeView_Feeds.SelectedNode.Parent.Tag), C_GetFeedGroupData).F_GetFeedDataWithURL(TreeView_Feeds.SelectedNode.Tag)
                End If
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the latest-version text from the update document and passes back its link through
    ''' strLink; both stay empty unless the check is enabled, the page is received and both the
    ''' Latest/Ass and Latest/Link nodes exist. Passing bCheckRegistry False skips the CheckVersion
    ''' option and forces the check; all errors are swallowed.
    ''' </summary>
    Private Shared Function F_System_CheckForUpgrade(ByRef strLink As String, Optional ByVal bCheckRegistry As Boolean = True) As String
        Dim bCheckVersion As Boolean, bConnected As Boolean
        F_System_CheckForUpgrade = "" : strLink = ""

        Try
            If bCheckRegistry = False Then
                bCheckVersion = True
            Else
                bCheckVersion = Common.C_RegistryEdit1.getBooleanOption("CheckVersion", True)
            End If

            If bCheckVersion = True Then
                Dim xmldoc As Xml.XmlDocument
                Dim strUser As String = "", strError As String = "", strPassword As String = ""

                xmldoc = Common.F_ReceivePage("http://updates.example/versions.xml", strError, bConnected, strUser, strPassword)

                If Not xmldoc Is Nothing Then
                    Dim Xnode As Xml.XmlNode

                    Xnode = xmldoc.SelectSingleNode("//*/Latest/Ass")
                    If Not Xnode Is Nothing Then
                        Dim xNode2 As Xml.XmlNode
                        xNode2 = xmldoc.SelectSingleNode("//*/Latest/Link")
                        If Not xNode2 Is Nothing Then
                            F_System_CheckForUpgrade = Xnode.InnerText
                            strLink = xNode2.InnerText
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Finds a feed by URL, first among top-level entries and then inside each group's children,
    ''' one level deep. It returns Nothing when no entry matches.
    ''' </summary>
    Public Shared Function F_Feeds_GetFeed(ByVal strURL As String) As C_GetFeedData
        Dim foundFeed As C_GetFeedData
        foundFeed = Common.C_FeedEdit1.F_GetFeedWithURL(strURL)
        Dim enumFeeds As IEnumerator
        enumFeeds = Common.C_FeedEdit1.GetEnumerator
        ' foundFeed is tested on every pass, so the loop ends right after a group yields the feed.
        While enumFeeds.MoveNext And foundFeed Is Nothing
            Dim topFeed As C_GetFeedData = CType(enumFeeds.Current, DictionaryEntry).Value
            If TypeOf (topFeed) Is C_GetFeedGroupData Then
                foundFeed = CType(topFeed, C_GetFeedGroupData).F_GetFeedDataWithURL(strURL)
            End If
        End While
        Return foundFeed
    End Function
    ''' <summary>
    ''' Depth-first search of the tree, starting at the roots or at parent's children, for the first
    ''' node whose Tag string equals strURL. Each child is tested before its own subtree, and the
    ''' loop stops once Node is set. Nodes with a Nothing Tag are not matched but are still searched
    ''' beneath.
    ''' </summary>
    Public Function F_Feeds_GetTreeNode(ByVal strURL As String, Optional ByVal parent As TreeNode = Nothing) As TreeNode
        Dim enumNodes As IEnumerator
        If parent Is Nothing Then
            enumNodes = TreeView_Feeds.Nodes.GetEnumerator
        Else
            enumNodes = parent.Nodes.GetEnumerator
        End If
        Dim Node As TreeNode
        While Node Is Nothing And enumNodes.MoveNext
            Dim childNode As TreeNode
            childNode = CType(enumNodes.Current, TreeNode)
            If Not childNode.Tag Is Nothing AndAlso CType(childNode.Tag, String).Equals(strURL) Then
                Node = CType(enumNodes.Current, TreeNode)
            Else
                Node = F_Feeds_GetTreeNode(strURL, childNode)
            End If
        End While
        Return Node
    End Function

    ''' <summary>
    ''' Asks the user which group a feed belongs to and returns True on OK, with parent set to the
    ''' chosen group. Otherwise it returns False and parent stays Nothing, since parent is cleared
    ''' first.
    ''' </summary>
    Private Function S_Feeds_GetFeedGroup(ByRef parent As C_GetFeedData, Optional ByVal strURL As String = "") As Boolean
        S_Feeds_GetFeedGroup = False

        parent = Nothing
        Dim Form As New Form_SelectGroup
        Form.FormMain = Me
        Dim feedAtURL As C_GetFeedData
        feedAtURL = F_Feeds_GetFeed(strURL)
        ' The dialog is preset to the group of the feed at strURL when that feed is a plain feed
        ' inside a group. In every other case it is preset to strURL itself, so a selected group
        ' preselects itself.
        If (Not TypeOf feedAtURL Is C_GetFeedGroupData) AndAlso Not feedAtURL Is Nothing Then
            If Not feedAtURL.m_group Is Nothing Then
                Form.m_CurChannel = feedAtURL.m_group.F_GetFeedURL
            Else
                Form.m_CurChannel = strURL
            End If
        Else
            Form.m_CurChannel = strURL
        End If
        Form.Text = "RssReader - select feed group"
        Form.Label1.Text = "Select group to add the feed to:"
        Form.ShowDialog()

        S_Feeds_GetFeedGroup = False
        If Form.DialogResult = DialogResult.OK Then
            ' The dialog's chosen channel URL is resolved back to a feed object and cast to the
            ' group type.
            parent = CType(F_Feeds_GetFeed(Form.m_CurChannel), C_GetFeedGroupData)

            S_Feeds_GetFeedGroup = True
        End If
    End Function

#End Region

    ''' <summary>
    ''' Creates a mutex named after the product, initially owned, and keeps it in the shared m_mutex
    ''' so it lives as long as the process. createdNew is False when another process already created
    ''' that name, so True here means another instance is running.
    ''' </summary>
    Public Shared Function F_System_CheckForRunningApplication() As Boolean
        Dim createdNew As Boolean
        m_mutex = New System.Threading.Mutex(True, Windows.Forms.Application.ProductName, createdNew)

        Return Not createdNew
    End Function

#Region " Headlines "

    ''' <summary>
    ''' Runs the inner check and returns 1 when it reported new headlines, otherwise 0. On new
    ''' headlines it refreshes the feed's tree title. If the feed is the one shown, it also reloads
    ''' the headline list and keeps the user's selection.
    ''' </summary>
    Private Shared Function F_Headlines_CheckForNewFeedHeadlines1(ByVal form As Form_Main, ByVal node As TreeNode, ByVal Feed As C_GetFeedData, Optional ByVal bCheckTimer As Boolean = True) As Integer
        F_Headlines_CheckForNewFeedHeadlines1 = 0
        Try
            If F_Headlines_CheckForNewFeedHeadlines2(form, Feed, bCheckTimer) > 0 Then
                S_Feeds_UpdateTitle(form, node, Feed)
                If Not form.TreeView_Feeds.SelectedNode Is Nothing Then
                    ' The feed URL and the selected node's Tag are compared with Is, so the reload
                    ' happens only when both refer to the same string object.
                    If Feed.F_GetFeedURL Is form.TreeView_Feeds.SelectedNode.Tag Then
                        Dim strhl As String = "", strLink As String = ""
                        ' Column HEADLINE_MD5_SUBITEM holds the headline's key. It is read before the reload so the
                        ' same headline can be selected again afterwards.
                        If form.ListView_Headlines.SelectedItems.Count <> 0 Then
                            strLink = form.ListView_Headlines.SelectedItems(0).SubItems(HEADLINE_MD5_SUBITEM).Text
                        End If
                        form.S_Headlines_LoadHeadlinesList(Feed, False)
                        If strLink.Length > 0 Then
                            form.S_Headlines_Select(strLink, True)
                        End If
                    End If
                End If

                F_Headlines_CheckForNewFeedHeadlines1 = 1
            End If
        Catch e As Exception
            ' Exceptions are logged to the history list with a timestamp rather than shown.
            form.arraylistHistory.Add(CType(Now, String) & " - Error 3 can't check feed, " & e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Returns the feed parser's result, or -1 when the feed is Nothing, inactive, not yet due, or
    ''' an exception occurs. A positive result means new headlines were found.
    ''' </summary>
    Public Shared Function F_Headlines_CheckForNewFeedHeadlines2(ByVal form As Form_Main, ByVal Feed As C_GetFeedData, Optional ByVal bCheckTimer As Boolean = True) As Integer
        F_Headlines_CheckForNewFeedHeadlines2 = -1

        Try
            If Not Feed Is Nothing Then
                If Feed.m_bActive = True Then
                    Dim dtNewFeedUpdate As Date
                    Dim intNewFeedInterval As Integer
                    Dim strNewFeedUpdate As String

                    intNewFeedInterval = Feed.F_GetUpdateInterval
                    strNewFeedUpdate = Feed.m_strLastUpdate
                    ' An empty or unparseable last-update string is treated as ten years ago,
                    ' which makes the feed due on any normal interval.
                    If strNewFeedUpdate.Length > 0 Then
                        If IsDate(strNewFeedUpdate) = True Then
                            dtNewFeedUpdate = CType(strNewFeedUpdate, Date)
                        Else
                            dtNewFeedUpdate = DateAdd(DateInterval.Year, -10, Now)
                        End If
                    Else
                        dtNewFeedUpdate = DateAdd(DateInterval.Year, -10, Now)
                    End If

                    ' Example: interval 60 and a last update 45 minutes ago give DateDiff 45, so
                    ' the feed is skipped. At 60 minutes or more it is checked. bCheckTimer False
                    ' ignores the interval entirely.
                    If bCheckTimer = False Or DateDiff(DateInterval.Minute, dtNewFeedUpdate, Now) >= intNewFeedInterval Then
                        ' boolHistory marks the first feed checked in a round. Only that feed logs
                        ' the start message, and only for timer-driven checks. It then hands over
                        ' to boolHistoryFinish for the end of the round.
                        If form.boolHistory = True Then
                            If bCheckTimer = True Then
                                form.arraylistHistory.Add(CType(Now, String) & " - Start auto all new headlines check")
                            End If
                            form.boolHistory = False
                            form.boolHistoryFinish = True
                        End If

                        form.StatusText.Text = "Checking feed """ & Feed.m_strTitle & """ for new headlines"
                        F_Headlines_CheckForNewFeedHeadlines2 = Feed.F_Parse(Feed.F_GetFeedURL)

                        If F_Headlines_CheckForNewFeedHeadlines2 > 0 Then
                            Feed.F_FeedUpdateHTMLfile()

                            Dim intMode As Integer

                            intMode = Feed.m_nPopup

                            ' A feed popup mode of -1 defers to the global ShowPopup option,
                            ' default 1. Mode 1 always queues new headlines for the popup. Mode 3
                            ' queues them only while the form is hidden. Mode 2 queues them while
                            ' the form is hidden or minimized.
                            If intMode = -1 Then
                                intMode = Common.C_RegistryEdit1.getIntOption("ShowPopup", 1)
                            End If

                            If intMode = 1 OrElse (intMode = 3 AndAlso form.Visible = False) OrElse (intMode = 2 AndAlso (form.Visible = False OrElse form.WindowState = FormWindowState.Minimized)) Then
                                form.m_arNewHeadlines.AddRange(Feed.m_arNewHeadlines.ToArray)
                            End If
                        End If

                        Dim TreeNode As TreeNode
                        TreeNode = form.F_Feeds_GetTreeNode(Feed.F_GetFeedURL, Nothing)
                        If Not TreeNode Is Nothing Then
                            ' The node colour shows the outcome: the failed colour for -1, and
                            ' otherwise the unread or read colour depending on the feed's unread
                            ' count.
                            If -1 = F_Headlines_CheckForNewFeedHeadlines2 Then
                                TreeNode.ForeColor = Common.FontColorFeedsFailed
                            Else
                                If Feed.F_GetUnread > 0 Then
                                    TreeNode.ForeColor = Common.FontColorFeedsUnread
                                Else
                                    TreeNode.ForeColor = Common.FontColorFeedsRead
                                End If
                            End If
                        End If

                        Feed.F_Headlines_DeleteOldHeadlines()

                        ' The timestamp is stored as the current time's string form, which IsDate
                        ' and CType read back on the next check. It is set after a failed parse
                        ' too, so a failed feed waits a full interval before it is checked again.
                        Feed.m_strLastUpdate = CType(Now, String)
                    End If
                End If
            Else
            End If
        Catch e As Exception
            form.arraylistHistory.Add(CType(Now, String) & " - Error 4 can't check feed, " & e.Message)
        End Try
    End Function

    ''' <summary>
    ''' Copies the text with NUL, backspace, tab, line feed, vertical tab and carriage return
    ''' dropped; the empty Case branches are what discard them. Example: "a", tab, "b", CR, LF
    ''' becomes "ab".
    ''' </summary>
    Public Function F_RemoveSpecialLineCHRs(ByVal txt As String) As String
        Dim strText As New System.Text.StringBuilder(Len(txt))
        For Each ch As Char In txt.ToCharArray
            Select Case ch
                Case Chr(&H0)
                Case Chr(&H8)
                Case Chr(&H9)
                Case Chr(&HA)
                Case Chr(&HB)
                Case Chr(&HD)
                Case Else
                    strText.Append(ch)
            End Select
        Next
        Return strText.ToString
    End Function

    ''' <summary>
    ''' Strips tags by repeatedly taking the text from the first "&lt;" to the first "&gt;". Replace
    ''' then deletes every identical copy of that tag at once. Example: "&lt;b&gt;Hi&lt;/b&gt;"
    ''' loses "&lt;b&gt;" (st 1, et 3), then "&lt;/b&gt;", leaving "Hi".
    ''' </summary>
    Private Function F_CutHtmlTags(ByVal strText As String) As String
        Dim st As Integer
        Dim et As Integer
        Dim i As Integer
        Dim j As Integer
        Dim strTag As String

        st = InStr(strText, "<")
        et = InStr(strText, ">")

        ' The loop ends when no "<" remains or when the first ">" comes before the first "<". In
        ' "a > b <c>", st is 7 and et is 3, so nothing is removed.
        While st > 0 And et >= 0 And et > st And Len(strText) - st >= et - st - 1
            strTag = Mid(strText, st, et - st + 1)
            strText = Replace(strText, strTag, "")

            st = InStr(strText, "<")
            et = InStr(strText, ">")
        End While

        ' After the tags are gone, only the &apos; entity is decoded; other entities stay as they
        ' are.
        F_CutHtmlTags = strText.Replace("&apos;", "'")
    End Function

#End Region

    ''' <summary>
    ''' Both the menu item and the tray item start the same background check for all feeds.
    ''' </summary>
    Private Sub MenuItem_MF_GetAllNewHeadlines_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_GetAllNewHeadlines.Click, MenuItem_S_GetAllNewHeadlines.Click
        S_Headlines_BackgroundCheckForNewHeadlines(False, Nothing)
    End Sub

    Private Sub MenuItem_MF_AddFeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_AddFeed.Click
        Dim bGroupSelected As Boolean
        Dim bCancel As Boolean = False

        Dim strURL As String = ""
        Dim Feed As C_GetFeedData
        ' The selected node's URL and feed are captured before the dialog. Feed is later
        ' overwritten by the group choice.
        If Not TreeView_Feeds.SelectedNode Is Nothing Then
            strURL = TreeView_Feeds.SelectedNode.Tag
            Feed = Common.C_FeedEdit1.F_GetFeedWithURL(strURL)
        End If

        bGroupSelected = True
        Dim Form As New Form_AddFeed
        Form.ShowDialog()

        ' These shared flags, read after the add dialog closes, send the user on to the directory
        ' or import handlers instead.
        If Common.boolDirectory = True Then
            MenuItem_MF_AddFeedsFromDirectory.PerformClick()
        ElseIf Common.boolimport = True Then
            MenuItem_MF_Import.PerformClick()
        End If

        If bCancel = False AndAlso Not Form.Feed Is Nothing Then
            ' The group dialog is shown only when the add dialog produced a feed, and it replaces
            ' Feed with the chosen group or Nothing.
            bGroupSelected = S_Feeds_GetFeedGroup(Feed, strURL)
        End If

        If bGroupSelected = True AndAlso Not Form.Feed Is Nothing Then
            ' Both branches leave m_bAutoUpdateTitle equal to the CheckUpdateTitle option, which
            ' defaults to False.
            If Common.C_RegistryEdit1.getBooleanOption("CheckUpdateTitle", False) = False Then
                Form.Feed.m_bAutoUpdateTitle = Common.C_RegistryEdit1.getBooleanOption("CheckUpdateTitle", False)
            Else
                Form.Feed.m_bAutoUpdateTitle = True
            End If
            ' A popup mode of -1 makes the new feed follow the global ShowPopup option during
            ' headline checks.
            Form.Feed.m_nPopup = -1
            Form.Feed.F_UpdateIconFile()
            ' A feed in a group is linked both ways, as the group's child and with m_group
            ' pointing back. It is then loaded under the group's tree node. Without a group it
            ' becomes a top-level entry.
            If (Not Feed Is Nothing) AndAlso (TypeOf Feed Is C_GetFeedGroupData) Then
                Form.Feed.m_group = CType(Feed, C_GetFeedGroupData)
                CType(Feed, C_GetFeedGroupData).m_childs.Add(Form.Feed.F_GetFeedURL, Form.Feed)
                S_Feeds_LoadFeeds(Form.Feed, F_Feeds_GetTreeNode(Feed.F_GetFeedURL, Nothing))
            Else
                Common.C_FeedEdit1.F_AddFeed(Form.Feed)
                S_Feeds_LoadFeeds(Form.Feed, Nothing)
            End If
            boolFeedChanged = True
            S_Feeds_SelectFeed(Form.Feed, Nothing)
            S_Feeds_UpdateNumberUnreadHeadlines(F_Feeds_GetSelectedFeed)

            ' The pending-save flag is cleared and the feed data is written at once, so the new
            ' feed is stored even if the program stops before the save timer fires.
            boolSaveFeedData = False
            Common.C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
        End If
    End Sub

    Private Sub MenuItem_MF_AddGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_AddGroup.Click
        Dim result As DialogResult = DialogResult.OK
        Dim strName As String
        ' Nothing happens when no node is selected.
        If Not TreeView_Feeds.SelectedNode Is Nothing Then
            If Not TreeView_Feeds.SelectedNode.Tag Is Nothing Then
                ' A tagged node (a feed or group) triggers an optional warning. Accepting it moves
                ' the selection to the first root node and swaps the two background colours to
                ' match. Declining leaves result as Cancel, so no group is added.
                If Common.C_RegistryEdit1.getBooleanOption("GroupWarning", True) = True Then
                    Dim FormAddNewGroupWarning As New Form_AddNewGroupWarning
                    result = FormAddNewGroupWarning.ShowDialog
                    If result = DialogResult.OK Then
                        TreeView_Feeds.SelectedNode.BackColor = Common.FontBgColorGroupsAndFeeds
                        TreeView_Feeds.SelectedNode = TreeView_Feeds.Nodes.Item(0)
                        TreeView_Feeds.SelectedNode.BackColor = Common.FontBgColorGroupsAndFeedsUnfocused
                        TreeView_Feeds.SelectedNode.EnsureVisible()
                    End If
                End If
            End If

            If DialogResult.OK = result Then
                Dim FormAddGroup As New Form_AddGroup
                FormAddGroup.ShowDialog()
                ' An empty name is ignored. A name already used as a key in the feed store is
                ' rejected with a message.
                If FormAddGroup.DialogResult = DialogResult.OK AndAlso FormAddGroup.edtName.Text.Length > 0 Then
                    strName = FormAddGroup.edtName.Text
                    If Common.C_FeedEdit1.Contains(strName) Then
                        MsgBox("You already have folder with that name", MsgBoxStyle.OKOnly, "RssReader - add group")
                    Else
                        S_Feeds_AddGroup(strName)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The import form opens only when the entry dialog returns OK, and it gets this form so it can
    ''' act on the feed tree.
    ''' </summary>
    Private Sub MenuItem_MF_Import_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_Import.Click
        Dim FormImportEntry As New Form_ImportEntry
        FormImportEntry.ShowDialog()

        If FormImportEntry.DialogResult = DialogResult.OK Then
            Dim Form As New Form_Import
            Form.FormMain = Me
            Form.ShowDialog()
        End If
    End Sub

    Private Sub MenuItem_MF_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_Export.Click
        Dim Form As New Form_Export
        ' The export form is modeless, so the main window stays usable.
        Form.Show()
    End Sub

    Private Sub MenuItem_MF_Print_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_Print.Click, MenuItem_H_Print.Click
        ' Printing runs script inside the preview browser's document, so whatever page the preview
        ' shows is what gets printed.
        AxWebBrowser_Preview.Document.parentWindow.execScript("window.print();", "JScript")
    End Sub

    Private Sub MenuItem_MF_MinimizeToSystemTray_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_MinimizeToSystemTray.Click
        Call S_System_MinimizeToSystemTray(True)
    End Sub

    Private Sub MenuItem_MF_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_Exit.Click, MenuItem_S_Exit.Click
        S_System_ShutDown()
    End Sub

    ''' <summary>
    ''' Sets the exit flag and stops all five timers so no check, save or flush starts during
    ''' shutdown. It also hides the tray icons and any tray warning form.
    ''' </summary>
    Public Sub S_System_ShutDown()
        Common.boolExit = True
        Timer_SaveFeedData.Enabled = False
        Timer_CheckForNewHeadlines.Enabled = False
        Timer_FlushMemory.Enabled = False
        Timer_CheckForUpgradeTimer.Enabled = False
        Timer_KeywordFilter.Enabled = False
        If Not FormSystemTrayWarning Is Nothing Then
            FormSystemTrayWarning.Visible = False
        End If
        NotifyIcon_SystemTray.Visible = False
        NotifyIcon_RssReader.Visible = False
        NotifyIcon_NewHeadlines.Visible = False
        ' Column widths are written back only when at least one differs from its stored value,
        ' using the defaults shown when no value is stored.
        If (Common.C_RegistryEdit1.getIntOption("LVDateWidth", 271) <> ColumnHeader_ReceivedDates.Width) _
            Or (Common.C_RegistryEdit1.getIntOption("LVPubDateWidth", 171) <> ColumnHeader_PublishedDates.Width) _
            Or (Common.C_RegistryEdit1.getIntOption("LVAuthorWidth", 127) <> ColumnHeader_Author.Width) _
            Or (Common.C_RegistryEdit1.getIntOption("LVCommentsWidth", 150) <> ColumnHeader_Comments.Width) _
            Or (Common.C_RegistryEdit1.getIntOption("LVHeadlineWidth", 250) <> ColumnHeader_Headlines.Width) Then
            S_System_SaveFormSizesToRegistry()
        End If

        ' When a save is in progress the process is not ended here. The method returns with
        ' Common.boolExit already set.
        If Common.boolSaveDataBusy = False Then
            End
        End If
    End Sub

    Private Sub MenuItem_MF_AddFeedsFromDirectory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MF_AddFeedsFromDirectory.Click
        Dim Form As New Form_AddFavoriteFeed
        Form.FormMain = Me
        Form.ShowDialog()
    End Sub

    Private Sub MenuItem_ME_MarkAsImportant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_MarkAsImportant.Click
        MenuItem_H_MarkAsImportant.PerformClick()
    End Sub

    Private Sub MenuItem_ME_MarkAsRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_MarkAsRead.Click
        MenuItem_H_MarkAsRead.PerformClick()
    End Sub

    Private Sub MenuItem_ME_MarkAsUnread_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_MarkAsUnread.Click
        MenuItem_H_MarkAsUnread.PerformClick()
    End Sub

    Private Sub MenuItem_ME_MarkAllAsRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_MarkAllAsRead.Click
        ' One option, MarkAllAsReadUnreadWarning, controls the confirmation for both mark-all-read
        ' and mark-all-unread. Only a Yes answer proceeds.
        If Common.C_RegistryEdit1.getBooleanOption("MarkAllAsReadUnreadWarning", True) = True Then
            Dim Form As New Form_MarkAsReadUnreadWarning
            Form.Text = "RssReader - mark as read"
            Form.Label1.Text = "Do you realy want to mark all headlines as read?"
            If Form.ShowDialog = DialogResult.Yes Then
                Call S_Headlines_MarkAllAsRead()
            End If
        Else
            Call S_Headlines_MarkAllAsRead()
        End If
    End Sub

    Private Sub MenuItem_ME_MarkAllAsUnread_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_MarkAllAsUnread.Click
        If Common.C_RegistryEdit1.getBooleanOption("MarkAllAsReadUnreadWarning", True) = True Then
            Dim Form As New Form_MarkAsReadUnreadWarning
            Form.Text = "RssReader - mark as unread"
            Form.Label1.Text = "Do you realy want to mark all headlines as unread?"
            If Form.ShowDialog = DialogResult.Yes Then
                Call S_Headlines_MarkAllAsUnread()
            End If
        Else
            Call S_Headlines_MarkAllAsUnread()
        End If
    End Sub

    Private Sub MenuItem_ME_Rename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_Rename.Click
        S_Feeds_RenameFeed(True)
    End Sub

    Private Sub MenuItem_ME_Move_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_Move.Click
        S_Feeds_MoveFeed(sender, e)
    End Sub

    Private Sub MenuItem_ME_Clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_Clear.Click
        ' A single non-group feed always goes to the feed's own clear-history item, whether or not
        ' the warning option is on. Nothing selected means all feeds, and a group means its feeds;
        ' either may be confirmed first.
        Dim feed As C_GetFeedData = F_Feeds_GetSelectedFeed()

        If Common.C_RegistryEdit1.getBooleanOption("ClearHistoryWarning", True) = True Then
            If Not feed Is Nothing AndAlso Not TypeOf feed Is C_GetFeedGroupData Then
                MenuItem_F_ClearHistory.PerformClick()
            Else
                Dim FormClearHistoryWarning As New Form_ClearHistoryWarning
                If feed Is Nothing Then
                    FormClearHistoryWarning.Label1.Text = "Do you want to clear the history of all feeds?"
                ElseIf TypeOf feed Is C_GetFeedGroupData Then
                    FormClearHistoryWarning.Label1.Text = "Do you want to clear the history of feeds in current selected group " & feed.m_strTitle & "?"
                End If
                If FormClearHistoryWarning.ShowDialog = DialogResult.Yes Then
                    S_Headlines_ClearHistory(feed)
                End If
            End If
        ElseIf Not feed Is Nothing AndAlso Not TypeOf feed Is C_GetFeedGroupData Then
            MenuItem_F_ClearHistory.PerformClick()
        Else
            S_Headlines_ClearHistory(feed)
        End If

        ' Enabling the flush timer and then stopping and starting it restarts the countdown from a
        ' full interval after the clear.
        Timer_FlushMemory.Enabled = True
        Timer_FlushMemory.Stop()
        Timer_FlushMemory.Start()
    End Sub

    Private Sub MenuItem_ME_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_Delete.Click
        ' A selected headline takes priority over the tree selection for deletion.
        If boolHeadlineSelected Then
            MenuItem_H_Delete.PerformClick()
        Else
            If TreeView_Feeds.SelectedNode Is Nothing Then
                MsgBox("Select something to delete, please", MsgBoxStyle.OKOnly, "RssReader - delete")
            Else
                MenuItem_F_Delete.PerformClick()
            End If
        End If
    End Sub

    Private Sub MenuItem_ME_Edit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_ME_Edit.Click
        If Not TreeView_Feeds.SelectedNode Is Nothing Then
            If TreeView_Feeds.SelectedNode.Tag Is Nothing Then
                MenuItem_MT_Options.PerformClick()
            ElseIf TreeView_Feeds.SelectedNode.Tag.ToLower.StartsWith("http://") = True Then
                MenuItem_G_GroupProperties.PerformClick()
            Else
                MenuItem_F_Properties.PerformClick()
            End If
        End If
    End Sub

    Private Sub MenuItem_MV_Toolbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MV_Toolbar.Click
        ' Checked still holds the state from before the click, so checked means the toolbar is
        ' currently shown and should be hidden.
        If MenuItem_MV_Toolbar.Checked = True Then
            S_System_HideToolbar()
        Else
            S_System_RestoreToolbar()
        End If
    End Sub

    Private Sub MenuItem_MV_Feeds_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MV_Feeds.Click
        If MenuItem_MV_Feeds.Checked = True Then
            Call S_System_HideFeeds(True)
        Else
            Call S_System_RestoreFeeds(True)
        End If
    End Sub

    Private Sub MenuItem_MV_Headlines_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MV_Headlines.Click
        ' Headlines can be toggled only while Preview is checked, and Preview only while Headlines
        ' is checked, which keeps the two panes from being hidden together.
        If MenuItem_MV_Preview.Checked = True Then
            If MenuItem_MV_Headlines.Checked = True Then
                MenuItem_MV_Headlines.Checked = False
                S_System_HideHeadlines(True)
            Else
                MenuItem_MV_Headlines.Checked = True
                S_System_RestoreHeadlines(True)
            End If
        End If
    End Sub

    Private Sub MenuItem_MV_Preview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MV_Preview.Click
        If MenuItem_MV_Headlines.Checked = True Then
            If MenuItem_MV_Preview.Checked = True Then
                S_System_HidePreview()
            Else
                S_System_RestorePreview()
            End If
        End If
    End Sub

    Private Sub MenuItem_MV_StatusBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MV_StatusBar.Click
        If MenuItem_MV_StatusBar.Checked = True Then
            S_System_HideStatusBar()
        Else
            S_System_RestoreStatusBar()
        End If
    End Sub

    Private Sub MenuItem_MV_MaximizePreviewWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MV_MaximizePreviewWindow.Click
        ' The current state is read from the menu caption, including its & mnemonic marker, so the
        ' caption text decides which branch runs.
        If MenuItem_MV_MaximizePreviewWindow.Text = "&Maximize preview window" Then
            S_System_MaximizePreview()
        Else
            S_System_MinimizePreview()
        End If
    End Sub

    Private Sub MenuItem_MG_Feeds_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MG_Feeds.Click
        TreeView_Feeds.Focus()
    End Sub

    Private Sub MenuItem_MG_Headlines_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MG_Headlines.Click
        ListView_Headlines.Focus()
    End Sub

    Private Sub MenuItem_MG_Preview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MG_Preview.Click
        Dim doc As mshtml.IHTMLDocument2
        ' Focus goes to the window object of the preview's HTML document rather than to the
        ' browser control.
        doc = CType(AxWebBrowser_Preview.Document, mshtml.IHTMLDocument2)
        doc.parentWindow.focus()
    End Sub

    Private Sub MenuItem_MG_DateFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MG_DateFilter.Click
        ComboBox_DateFilter.Focus()
    End Sub

    Private Sub MenuItem_MG_KeywordFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MG_KeywordFilter.Click
        TextBox_Keyword.Focus()
    End Sub

    Private Sub MenuItem_MG_TypeFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MG_TypeFilter.Click
        ComboBox_TypeFilter.Focus()
    End Sub

    Private Sub MenuItem_MT_OpenInBrowser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MT_OpenInBrowser.Click
        MenuItem_H_OpenInBrowser.PerformClick()
    End Sub

    Private Sub MenuItem_MT_EmailToFriend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MT_EmailToFriend.Click
        MenuItem_H_EmailToFriend.PerformClick()
    End Sub

    Private Sub MenuItem_MT_History_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_MT_History.Click
        Dim myHTMLHistoryFile As System.IO.TextWriter
        Dim intCount As Integer
        ' CreateText overwrites the history page each time. Every log entry becomes one line
        ' ending in <br>, and the page is then opened in the browser.
        myHTMLHistoryFile = System.IO.File.CreateText(Windows.Forms.Application.StartupPath & "\HTML\History.htm")
        myHTMLHistoryFile.WriteLine("<html><head><title>RssReader - history</title></head><body>")
        For intCount = 0 To arraylistHistory.Count - 1
            myHTMLHistoryFile.WriteLine(CType(arraylistHistory.Item(intCount), String) & "<br>")
        Next
        myHTMLHistoryFile.WriteLine("</body></html>")
        myHTMLHistoryFile.Close()

        S_System_OpenInBrowser(Windows.Forms.Application.StartupPath & "\HTML\History.htm")
    End Sub

End Class
