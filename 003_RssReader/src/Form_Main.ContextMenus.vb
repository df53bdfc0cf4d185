' Handles the main form's top, help, group, feed, root and headline menu commands. Many
' context-menu items only call PerformClick on another menu item, so each command's logic sits in
' a single handler. The Options handler saves the font, colour and style sheet options before the
' dialog opens. After OK it compares them with what C_RegistryEdit1 then returns and redraws only
' the views whose settings differ. Feed and group edits change C_FeedEdit1, the tree and the
' registry, then save the feed data at once and clear boolSaveFeedData. Headline commands find
' each selected headline through its HEADLINE_MD5_SUBITEM column, update the list item's look and
' set boolSaveFeedData so the change is saved later.
Imports System.ComponentModel
Imports System.Security.Cryptography
Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " Menu Top"
    ''' <summary>
    ''' Shared by the Tools menu, the plain Options item and, through PerformClick, the root and
    ''' headline context menus. All comparisons below use strings read with an empty default, so an
    ''' option missing both before and after the dialog counts as unchanged. Cancel changes nothing
    ''' here except the two one-shot flags cleared just below.
    ''' </summary>
    Private Sub MenuItem_MT_Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_MT_Options.Click, MenuItem_Options.Click
        ' Snapshot of the feed tree options. Each name pairs with one registry key below, and the
        ' same key is read again after the dialog for comparison.
        Dim varFontGroupsAndFeeds, varFontBgColorGroupsAndFeeds, varFontColorGroupsRead, varFontColorGroupsUnread, varFontBgColorGroupsAndFeedsUnfocused, _
        varFontFeedsRead, varFontFeedsUnread, varFontFeedsFailed As String
        Dim varFontHeadlinesRead, varFontBgColorHeadlines, varFontColorHeadlinesRead, varFontHeadlinesUnread, varFontColorHeadlinesUnread, varFontHeadlinesNew, _
        varFontColorNewHeadlines, varFontHeadlinesImportant, varFontColorHeadlinesImportant, varFontBgColorHeadlinesUnfocused As String
        Dim varFontPreviewFeedTitle, varFontBgColorPreview, varFontColorPreviewFeedTitle, varFontBgColorPreviewFeedTitle, _
        varFontPreviewTitle, varFontColorPreviewTitle, varFontPreviewDetails, varFontColorPreviewDetails, varFontPreviewDescription, _
        varFontColorPreviewDescription, varFontPreviewLinks, varFontColorPreviewLinks As String
        Dim optionsForm As New Form_Options

        ' One-shot requests from other handlers choose the tab the dialog opens on. They are
        ' cleared here so the next plain Options click opens with the dialog's own default.
        If boolEditFeeds Then
            optionsForm.intTabControlOptionsSelected = 1
            boolEditFeeds = False
        End If
        ' If both flags are set, this assignment runs second, so the headline font page (tab 4,
        ' font sub-tab 2) wins.
        If boolEditHeadlines Then
            optionsForm.intTabControlOptionsSelected = 4
            optionsForm.intTabControlFontsSelected = 2
            boolEditHeadlines = False
        End If

        ' Tree settings. Any change to these reloads the whole feed tree after OK.
        varFontGroupsAndFeeds = C_RegistryEdit1.getStringOption("FontGroupsAndFeeds", "")
        varFontBgColorGroupsAndFeeds = C_RegistryEdit1.getStringOption("FontBgColorGroupsAndFeeds", "")
        varFontColorGroupsRead = C_RegistryEdit1.getStringOption("FontColorGroupsRead", "")
        varFontColorGroupsUnread = C_RegistryEdit1.getStringOption("FontColorGroupsUnread", "")
        varFontBgColorGroupsAndFeedsUnfocused = C_RegistryEdit1.getStringOption("FontBgColorGroupsAndFeedsUnfocused", "")
        varFontFeedsRead = C_RegistryEdit1.getStringOption("FontColorFeedsRead", "")
        varFontFeedsUnread = C_RegistryEdit1.getStringOption("FontColorFeedsUnread", "")
        varFontFeedsFailed = C_RegistryEdit1.getStringOption("FontColorFeedsFailed", "")

        ' Headline list settings. The background colour alone only recolours the list; the rest
        ' reload it.
        varFontHeadlinesRead = C_RegistryEdit1.getStringOption("FontHeadlinesRead", "")
        varFontBgColorHeadlines = C_RegistryEdit1.getStringOption("FontBgColorHeadlines", "")
        varFontColorHeadlinesRead = C_RegistryEdit1.getStringOption("FontColorHeadlinesRead", "")
        varFontHeadlinesUnread = C_RegistryEdit1.getStringOption("FontHeadlinesUnread", "")
        varFontColorHeadlinesUnread = C_RegistryEdit1.getStringOption("FontColorHeadlinesUnread", "")
        varFontHeadlinesNew = C_RegistryEdit1.getStringOption("FontHeadlinesNew", "")
        varFontColorNewHeadlines = C_RegistryEdit1.getStringOption("FontColorHeadlinesNew", "")
        varFontHeadlinesImportant = C_RegistryEdit1.getStringOption("FontHeadlinesImportant", "")
        varFontColorHeadlinesImportant = C_RegistryEdit1.getStringOption("FontColorHeadlinesImportant", "")
        varFontBgColorHeadlinesUnfocused = C_RegistryEdit1.getStringOption("FontBgColorHeadlinesUnfocused", "")

        ' Preview settings. Any change rewrites the style sheet and refreshes the browser.
        varFontPreviewFeedTitle = C_RegistryEdit1.getStringOption("FontPreviewFeedTitle", "")
        varFontBgColorPreview = C_RegistryEdit1.getStringOption("FontBgColorPreview", "")
        varFontColorPreviewFeedTitle = C_RegistryEdit1.getStringOption("FontColorPreviewFeedTitle", "")
        varFontBgColorPreviewFeedTitle = C_RegistryEdit1.getStringOption("FontBgColorPreviewFeedTitle", "")
        varFontPreviewTitle = C_RegistryEdit1.getStringOption("FontPreviewTitle", "")
        varFontColorPreviewTitle = C_RegistryEdit1.getStringOption("FontColorPreviewTitle", "")
        varFontPreviewDetails = C_RegistryEdit1.getStringOption("FontPreviewDetails", "")
        varFontColorPreviewDetails = C_RegistryEdit1.getStringOption("FontColorPreviewDetails", "")
        varFontPreviewDescription = C_RegistryEdit1.getStringOption("FontPreviewDescription", "")
        varFontColorPreviewDescription = C_RegistryEdit1.getStringOption("FontColorPreviewDescription", "")
        varFontPreviewLinks = C_RegistryEdit1.getStringOption("FontPreviewLinks", "")
        varFontColorPreviewLinks = C_RegistryEdit1.getStringOption("FontColorPreviewLinks", "")

        Dim CustomStyleSheetFile As String

        ' The style sheet choice, the custom flag and the custom file path are saved on their own,
        ' because a change to any of them requires a new style sheet even when no preview font
        ' changed.
        Dim previousStyleSheet As Integer = C_RegistryEdit1.getIntOption("StyleSheet", 0)
        Dim previousCustomStyleSheet As Boolean = C_RegistryEdit1.getBooleanOption("CustomStyleSheet", False)
        CustomStyleSheetFile = C_RegistryEdit1.getStringOption("CustomStyleSheetFile", "")

        ' Modal. The checks below read the options back from C_RegistryEdit1 after it closes, so
        ' only values the dialog stored there count as changes.
        optionsForm.ShowDialog()

        If optionsForm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Applied on every OK, whether or not it changed.
            AxWebBrowser_Preview.StatusBar = C_RegistryEdit1.getBooleanOption("BrowserStatus", True)
            ' Or, not OrElse, so every key is read back even after a difference is found. Example:
            ' only FontColorFeedsFailed differs, so the whole condition is true and the tree is
            ' reloaded.
            If (C_RegistryEdit1.getStringOption("FontGroupsAndFeeds", "") <> varFontGroupsAndFeeds) _
                Or (C_RegistryEdit1.getStringOption("FontBgColorGroupsAndFeeds", "") <> varFontBgColorGroupsAndFeeds) _
                Or (C_RegistryEdit1.getStringOption("FontColorGroupsRead", "") <> varFontColorGroupsRead) _
                Or (C_RegistryEdit1.getStringOption("FontColorGroupsUnread", "") <> varFontColorGroupsUnread) _
                Or (C_RegistryEdit1.getStringOption("FontBgColorGroupsAndFeedsUnfocused", "") <> varFontBgColorGroupsAndFeedsUnfocused) _
                Or (C_RegistryEdit1.getStringOption("FontColorFeedsRead", "") <> varFontFeedsRead) _
                Or (C_RegistryEdit1.getStringOption("FontColorFeedsUnread", "") <> varFontFeedsUnread) _
                Or (C_RegistryEdit1.getStringOption("FontColorFeedsFailed", "") <> varFontFeedsFailed) _
                Then

                ' Uses the form-level FontBgColorGroupsAndFeeds, not the local string snapshot,
                ' before rebuilding the tree.
                TreeView_Feeds.BackColor = FontBgColorGroupsAndFeeds
                S_Feeds_LoadMyFeedsTree()
            End If

            ' Any intSound value other than 2 shows sound as on.
            If intSound <> 2 Then
                MenuItem_S_SoundOn.Checked = True
            Else
                MenuItem_S_SoundOn.Checked = False
            End If

            ' Inverted mapping: a True ShowPopupG option unchecks the menu item.
            If C_RegistryEdit1.getBooleanOption("ShowPopupG", False) Then
                MenuItem_S_ShowPopup.Checked = False
            Else
                MenuItem_S_ShowPopup.Checked = True
            End If

            ' Both combo boxes must have an UpdateItem selected. Its m_nValue becomes the new
            ' default storage and check period.
            m_nDefStoragePeriod = CType(optionsForm.ComboBox_StoragePeriod.SelectedItem, UpdateItem).m_nValue
            m_nDefCheckPeriod = CType(optionsForm.ComboBox_CheckPeriod.SelectedItem, UpdateItem).m_nValue

            ' A background change alone sets the list colour without reloading the headlines.
            If C_RegistryEdit1.getStringOption("FontBgColorHeadlines", "") <> varFontBgColorHeadlines Then ListView_Headlines.BackColor = FontBgColorHeadlines

            ' Any headline font or colour change reloads the selected feed's list so every item is
            ' drawn again with the new fonts.
            If (C_RegistryEdit1.getStringOption("FontHeadlinesRead", "") <> varFontHeadlinesRead) _
                Or (C_RegistryEdit1.getStringOption("FontColorHeadlinesRead", "") <> varFontColorHeadlinesRead) _
                Or (C_RegistryEdit1.getStringOption("FontHeadlinesUnread", "") <> varFontHeadlinesUnread) _
                Or (C_RegistryEdit1.getStringOption("FontColorHeadlinesUnread", "") <> varFontColorHeadlinesUnread) _
                Or (C_RegistryEdit1.getStringOption("FontHeadlinesNew", "") <> varFontHeadlinesNew) _
                Or (C_RegistryEdit1.getStringOption("FontColorHeadlinesNew", "") <> varFontColorNewHeadlines) _
                Or (C_RegistryEdit1.getStringOption("FontHeadlinesImportant", "") <> varFontHeadlinesImportant) _
                Or (C_RegistryEdit1.getStringOption("FontColorHeadlinesImportant", "") <> varFontColorHeadlinesImportant) _
                Or (C_RegistryEdit1.getStringOption("FontBgColorHeadlinesUnfocused", "") <> varFontBgColorHeadlinesUnfocused) _
                Then

                Dim feed As C_GetFeedData = F_Feeds_GetSelectedFeed()
                S_Headlines_LoadHeadlinesList(feed, False)

            End If

            ' Set when any of the three style sheet settings saved before the dialog now reads
            ' differently.
            Dim changeStyleSheet As Boolean
            changeStyleSheet = False

            If (previousStyleSheet <> C_RegistryEdit1.getIntOption("StyleSheet", 0)) Or (previousCustomStyleSheet <> C_RegistryEdit1.getBooleanOption("CustomStyleSheet", False)) _
                Or (CustomStyleSheetFile <> C_RegistryEdit1.getStringOption("CustomStyleSheetFile", "")) Then
                changeStyleSheet = True
            End If

            ' The style sheet is written before Refresh2 so the preview re-renders with the new
            ' file. Reversing the two calls would show the old style.
            If changeStyleSheet _
                Or (C_RegistryEdit1.getStringOption("FontPreviewFeedTitle", "") <> varFontPreviewFeedTitle) _
                Or (C_RegistryEdit1.getStringOption("FontBgColorPreview", "") <> varFontBgColorPreview) _
                Or (C_RegistryEdit1.getStringOption("FontColorPreviewFeedTitle", "") <> varFontColorPreviewFeedTitle) _
                Or (C_RegistryEdit1.getStringOption("FontBgColorPreviewFeedTitle", "") <> varFontBgColorPreviewFeedTitle) _
                Or (C_RegistryEdit1.getStringOption("FontPreviewTitle", "") <> varFontPreviewTitle) _
                Or (C_RegistryEdit1.getStringOption("FontColorPreviewTitle", "") <> varFontColorPreviewTitle) _
                Or (C_RegistryEdit1.getStringOption("FontPreviewDetails", "") <> varFontPreviewDetails) _
                Or (C_RegistryEdit1.getStringOption("FontColorPreviewDetails", "") <> varFontColorPreviewDetails) _
                Or (C_RegistryEdit1.getStringOption("FontPreviewDescription", "") <> varFontPreviewDescription) _
                Or (C_RegistryEdit1.getStringOption("FontColorPreviewDescription", "") <> varFontColorPreviewDescription) _
                Or (C_RegistryEdit1.getStringOption("FontPreviewLinks", "") <> varFontPreviewLinks) _
                Or (C_RegistryEdit1.getStringOption("FontColorPreviewLinks", "") <> varFontColorPreviewLinks) _
                Then

                S_System_WriteStyleSheet()
                AxWebBrowser_Preview.Refresh2()

            End If

        End If

    End Sub

#End Region

#Region " Menu Help"
    Private Sub MenuItem_MH_CheckForUpgrades_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_MH_CheckForUpgrades.Click
        ' The upgrade check is started with False as its argument.
        S_System_StartCheckForUpgrade(False)
    End Sub
    Private Sub MenuItem_MH_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_MH_About.Click
        ' Shown modeless with Show, so the main window stays usable and each click opens another
        ' About window.
        Dim aboutForm As New Form_About
        aboutForm.Show()
    End Sub
#End Region

#Region " Feed MenuGroup"
    ''' <summary>
    ''' Group menu entries forward to the general menu handlers, which act on whatever tree node is
    ''' selected at the time.
    ''' </summary>
    Private Sub MenuItem_G_AddFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_G_AddFeed.Click
        MenuItem_MF_AddFeed.PerformClick()
    End Sub

    Private Sub MenuItem_G_GetNewGroupHeadlines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_G_GetNewGroupHeadlines.Click
        ' The selected node's Tag is the key that F_Feeds_GetFeed looks up, so a node must be
        ' selected.
        S_Headlines_BackgroundCheckForNewHeadlines(False, F_Feeds_GetFeed(CType(TreeView_Feeds.SelectedNode.Tag, String)))
    End Sub
    Private Sub MenuItem_G_MarkGroupAsRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_G_MarkGroupAsRead.Click
        ' Confirmation happens here. The forwarded handler then marks all headlines read.
        If MsgBox("Do you want to mark all headlines for group as read?", MsgBoxStyle.YesNo, "RssReader - mark as read") = MsgBoxResult.Yes Then
            MenuItem_ME_MarkAllAsRead.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the read command, with its own confirmation before forwarding.
    ''' </summary>
    Private Sub MenuItem_G_MarkGroupAsUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_G_MarkGroupAsUnread.Click
        If MsgBox("Do you want to mark all headlines for group as unread?", MsgBoxStyle.YesNo, "RssReader - mark as unread") = MsgBoxResult.Yes Then
            MenuItem_ME_MarkAllAsUnread.PerformClick()
        End If
    End Sub

    Private Sub MenuItem_G_ClearGroupHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_G_ClearGroupHistory.Click
        ' Clearing and deleting a group reuse the general Clear and Delete handlers without an
        ' extra prompt here.
        MenuItem_ME_Clear.PerformClick()
    End Sub
    Private Sub MenuItem_G_DeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_G_DeleteGroup.Click
        MenuItem_ME_Delete.PerformClick()
    End Sub

    Private Sub MenuItem_G_GroupProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_G_GroupProperties.Click
        ' Group properties reuse the feed Properties handler, which opens the group dialog when
        ' the selection is a C_GetFeedGroupData.
        MenuItem_F_Properties.PerformClick()
    End Sub

    Private Sub MenuItem_G_RenameGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_G_RenameGroup.Click
        ' Groups and feeds share one rename routine, both passing True.
        S_Feeds_RenameFeed(True)
    End Sub
#End Region

#Region " Feed Menu"
    Private Sub MenuItem_F_GetNewFeedHeadlines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_GetNewFeedHeadlines.Click
        ' One check at a time. The worker enables these items again when it ends.
        If Not m_tw2.IsAlive Then
            ToolBarButton_GetAllNewHeadlines.Enabled = False
            MenuItem_F_GetNewFeedHeadlines.Enabled = False
            MenuItem_S_GetAllNewHeadlines.Enabled = False
            ' A fresh runner and Thread are created on each click, because a .NET Thread cannot be
            ' started again once it has run. The runner receives this form.
            m_run2 = New C_BackgroundCheckForNewFeedHeadlinesThread(Me)
            m_tw2 = New System.Threading.Thread(AddressOf m_run2.run)
            m_tw2.Start()
        End If
    End Sub

    Private Sub MenuItem_F_MarkAllAsRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_MarkAllAsRead.Click
        MenuItem_ME_MarkAllAsRead.PerformClick()
    End Sub

    Private Sub MenuItem_F_MarkAllAsUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_MarkAllAsUnread.Click
        MenuItem_ME_MarkAllAsUnread.PerformClick()
    End Sub

    Private Sub MenuItem_F_MoveToGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_MoveToGroup.Click
        S_Feeds_MoveFeed(sender, e)
    End Sub
    Private Sub MenuItem_F_Rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_Rename.Click
        S_Feeds_RenameFeed(True)
    End Sub

    ''' <summary>
    ''' Deletes the selected feed or group, or every feed and group when the selected node has no
    ''' Tag. It asks for confirmation, removes the entry from the store or from its parent group,
    ''' updates the tree selection, saves at once and restarts the memory flush timer.
    ''' </summary>
    Private Sub MenuItem_F_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_Delete.Click
        Dim feedData As C_GetFeedData
        Dim strMsg As String
        ' A node without a Tag stands for the whole store. Feed nodes carry their URL as Tag, and
        ' group nodes carry their key.
        Dim strFeedURL As String = CType(TreeView_Feeds.SelectedNode.Tag, String)
        feedData = C_FeedEdit1.F_GetFeedWithURL(strFeedURL)
        If strFeedURL Is Nothing Then
            strMsg = "Are you sure you want to delete ALL your feeds and groups?"
        Else
            ' A group with no children gets an empty message. The test below treats that as
            ' needing no confirmation.
            If TypeOf (feedData) Is C_GetFeedGroupData Then
                If CType(feedData, C_GetFeedGroupData).m_childs.Count > 0 Then
                    strMsg = "Are you sure you want to delete group: " & vbCrLf & "'" & TreeView_Feeds.SelectedNode.Text & "' and all underlying feeds?"
                Else
                    strMsg = ""
                End If
            Else
                strMsg = "Are you sure you want to delete the feed: " & vbCrLf & "'" & TreeView_Feeds.SelectedNode.Text & "'?"
            End If
        End If
        ' OrElse skips the MsgBox when the message is empty. Example: an empty group gives strMsg
        ' = "" and goes straight to deletion.
        If (strMsg.Length = 0) OrElse MsgBox(strMsg, MsgBoxStyle.YesNo, "RssReader - confirm delete") = MsgBoxResult.Yes Then
            ' Only the delete-all path, where strFeedURL is Nothing, asks a second time.
            If strFeedURL IsNot Nothing OrElse MsgBox("Are you very sure you want to delete ALL your feeds and groups?", MsgBoxStyle.YesNo, "Confirm delete") = MsgBoxResult.Yes Then
                Dim boolFeedDeleted As Boolean = False
                If strFeedURL Is Nothing Then
                    ' Each pass deletes the current entry and then takes a fresh enumerator,
                    ' because the removal changes the collection being enumerated. The loop ends
                    ' when MoveNext finds nothing left.
                    Dim enumFeeds As IDictionaryEnumerator = C_FeedEdit1.GetEnumerator()
                    While enumFeeds.MoveNext()
                        C_FeedEdit1.F_DelFeed(CType(enumFeeds.Value, C_GetFeedData).F_GetFeedURL)
                        enumFeeds = C_FeedEdit1.GetEnumerator()
                    End While
                    S_Feeds_LoadMyFeedsTree()
                    S_Feeds_DeleteFeedIcon("")
                    boolFeedDeleted = True
                Else
                    ' F_DelFeed returning False means the URL is not a top-level entry, so the
                    ' groups are searched next.
                    boolFeedDeleted = C_FeedEdit1.F_DelFeed(strFeedURL)
                    If boolFeedDeleted = False Then
                        Dim enumGroups As IDictionaryEnumerator = C_FeedEdit1.GetEnumerator()
                        ' Stops at the first group that removes the URL. And evaluates MoveNext on
                        ' each test, so the enumerator is advanced once more before the loop
                        ' exits.
                        While enumGroups.MoveNext() And Not boolFeedDeleted
                            If TypeOf (enumGroups.Value) Is C_GetFeedGroupData Then
                                boolFeedDeleted = CType(enumGroups.Value, C_GetFeedGroupData).F_DelFeedWithURL(strFeedURL)
                                If boolFeedDeleted Then
                                    ' The parent group's HTML file is regenerated so it no longer
                                    ' lists the removed feed.
                                    CType(enumGroups.Value, C_GetFeedGroupData).F_FeedUpdateHTMLfile()
                                    S_Feeds_DeleteFeedIcon(strFeedURL)
                                End If

                            End If
                        End While
                    Else
                        S_Feeds_DeleteFeedIcon(strFeedURL)
                    End If
                End If
                ' When nothing was deleted, the tree and the store stay as they were, and only the
                ' timer restart below runs.
                If boolFeedDeleted Then
                    If strFeedURL IsNot Nothing Then
                        TreeView_Feeds.BeginUpdate()
                        ' The next node, else the previous one, else the parent, is selected before
                        ' the node removes itself (Mono keeps a removed node selected, and its
                        ' Nodes.Remove takes only the collection's own nodes); it is read further down.
                        Dim nodeDeleted As TreeNode = TreeView_Feeds.SelectedNode
                        TreeView_Feeds.SelectedNode = If(nodeDeleted.NextNode, If(nodeDeleted.PrevNode, nodeDeleted.Parent))
                        nodeDeleted.Remove()
                        TreeView_Feeds.EndUpdate()
                    End If
                    S_Feeds_DoFeedExist(Nothing)

                    feedData = Nothing
                    ' Empty Then branch: with no selection, or with the top node selected (no
                    ' Parent), feedData stays Nothing and no feed is loaded.
                    If TreeView_Feeds.SelectedNode Is Nothing OrElse TreeView_Feeds.SelectedNode.Parent Is Nothing Then
                    Else
                        feedData = F_Feeds_GetFeed(CType(TreeView_Feeds.SelectedNode.Tag, String))
                        S_Feeds_SelectFeed(feedData, Nothing)
                        S_Headlines_UpdateLabel(feedData)
                        S_Feeds_UpdateNumberUnreadHeadlines(feedData)
                    End If
                    S_Feeds_CheckChange(feedData)
                    ' Cleared because the data is written right away on the next line.
                    boolSaveFeedData = False
                    C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
                End If
            End If
        End If
        ' Stop then Start restarts the interval from now, so repeated deletes keep putting off the
        ' flush.
        Timer_FlushMemory.Enabled = True
        Timer_FlushMemory.Stop()
        Timer_FlushMemory.Start()

    End Sub
    ''' <summary>
    ''' Does nothing for an unselected feed or one without headlines. The ClearHistoryWarning
    ''' option, True by default, decides whether the confirmation form is shown first.
    ''' </summary>
    Private Sub MenuItem_F_ClearHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_ClearHistory.Click
        Dim feed As C_GetFeedData = F_Feeds_GetSelectedFeed()
        If feed IsNot Nothing AndAlso feed.Count > 0 Then
            If C_RegistryEdit1.getBooleanOption("ClearHistoryWarning", True) Then
                Dim formClearHistoryWarning As New Form_ClearHistoryWarning
                formClearHistoryWarning.Label1.Text = "Are you sure you want to clear the history of the selected feed " & feed.m_strTitle & "?"
                If formClearHistoryWarning.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                    S_Headlines_ClearHistory(feed)
                End If
            Else
                S_Headlines_ClearHistory(feed)
            End If
        End If
        ' Same timer restart as after a delete.
        Timer_FlushMemory.Enabled = True
        Timer_FlushMemory.Stop()
        Timer_FlushMemory.Start()
    End Sub
    Private Sub MenuItem_F_ValidateFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_ValidateFeed.Click
        If TreeView_Feeds.SelectedNode.Tag.ToLower.StartsWith("http://") Then

            ' The tag is appended, escaped, as the url query value.
            S_System_OpenInBrowser("http://www.feedvalidator.org/check?url=" & Uri.EscapeDataString(CType(TreeView_Feeds.SelectedNode.Tag, String)))
        End If
    End Sub
    ''' <summary>
    ''' Edits either a group (name and description) or a feed (all of its settings). On OK the
    ''' changes go into the store and are saved at once.
    ''' </summary>
    Private Sub MenuItem_F_Properties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_F_Properties.Click

        Dim feedData As C_GetFeedData = F_Feeds_GetSelectedFeed()
        If feedData IsNot Nothing Then
            If TypeOf (feedData) Is C_GetFeedGroupData Then
                Dim GroupPropertiesForm1 As New Form_GroupProperties
                GroupPropertiesForm1.edtName.Text = feedData.m_strTitle
                GroupPropertiesForm1.edtDesc.Text = CType(feedData, C_GetFeedGroupData).m_strDesc
                GroupPropertiesForm1.ShowDialog()
                If GroupPropertiesForm1.DialogResult = Windows.Forms.DialogResult.OK Then
                    ' Renaming a group re-keys it: its old files are removed, the store entry
                    ' moves to the new name, and the tree is rebuilt and the group selected again.
                    If feedData.m_strTitle <> GroupPropertiesForm1.edtName.Text Then
                        feedData.F_DelFiles()
                        C_FeedEdit1.F_ChangeFeedURL(CType(TreeView_Feeds.SelectedNode.Tag, String), GroupPropertiesForm1.edtName.Text)
                        feedData.m_strTitle = GroupPropertiesForm1.edtName.Text
                        S_Headlines_UpdateLabel(feedData)
                        S_Feeds_LoadMyFeedsTree()
                        S_Feeds_SelectFeed(feedData, Nothing)

                        ' The new key is written to the Selected registry value and saved
                        ' immediately, so the stored selection matches the renamed node.
                        m_strSelected = GroupPropertiesForm1.edtName.Text
                        C_RegistryEdit1.S_AddKeyValue("Selected", m_strSelected)
                        C_RegistryEdit1.S_SaveKeys()

                    End If

                    ' The description is saved whether or not the name changed.
                    CType(feedData, C_GetFeedGroupData).m_strDesc = GroupPropertiesForm1.edtDesc.Text
                    boolSaveFeedData = False
                    C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
                End If

            Else
                ' Feed
                Dim FeedPropertiesForm1 As New Form_FeedProperties
                ' The dialog is filled from the feed before it is shown. The fields read back
                ' after OK are the same ones.
                FeedPropertiesForm1.m_nPeriod = feedData.F_GetStoragePeriodValue
                FeedPropertiesForm1.m_nShow = feedData.m_nPopup
                FeedPropertiesForm1.Title.Text = feedData.m_strTitle
                FeedPropertiesForm1.Description.Text = feedData.m_strDescription
                FeedPropertiesForm1.url.Text = feedData.F_GetFeedURL
                FeedPropertiesForm1.feedUpdate = feedData.F_GetUpdateIntervalValue
                FeedPropertiesForm1.feedLastUpdate = feedData.m_strLastUpdate
                FeedPropertiesForm1.m_bActive = feedData.m_bActive
                FeedPropertiesForm1.m_strFormat = feedData.F_GetRelease
                FeedPropertiesForm1.setLink(feedData.m_strLink)
                FeedPropertiesForm1.m_bAutoUpdateTitle = feedData.m_bAutoUpdateTitle
                FeedPropertiesForm1.m_image = feedData.m_Image
                ' An empty language leaves the dialog's own language text as it is.
                If feedData.m_strLanguage.Length > 0 Then
                    FeedPropertiesForm1.language.Text = feedData.m_strLanguage
                End If
                FeedPropertiesForm1.CheckBox_UseAuthentication.Checked = feedData.m_boolUseAuthentication
                FeedPropertiesForm1.TextBox_FeedUserName.Text = feedData.m_strUserName
                FeedPropertiesForm1.TextBox_FeedPassword.Text = feedData.m_strPassword

                ' The credential boxes start enabled only when the feed uses authentication.
                If feedData.m_boolUseAuthentication Then
                    FeedPropertiesForm1.TextBox_FeedUserName.Enabled = True
                    FeedPropertiesForm1.TextBox_FeedPassword.Enabled = True
                Else
                    FeedPropertiesForm1.TextBox_FeedUserName.Enabled = False
                    FeedPropertiesForm1.TextBox_FeedPassword.Enabled = False
                End If

                FeedPropertiesForm1.ShowDialog()
                If FeedPropertiesForm1.DialogResult = Windows.Forms.DialogResult.OK Then

                    Dim boolNeedToUpdateFeed As Boolean = False
                    ' A URL change removes the old files and moves the feed to the new key
                    ' everywhere the URL is used: the store or group, the node Tag, and the
                    ' Selected registry value.
                    If feedData.F_GetFeedURL <> FeedPropertiesForm1.url.Text Then
                        feedData.F_DelFiles()
                        ' The store, or its group, keys the feed by its URL, as the node's Tag does.
                        If Not C_FeedEdit1.F_ChangeFeedURL(feedData.F_GetFeedURL, FeedPropertiesForm1.url.Text) Then
                            ' When the store does not re-key the feed, the feed belongs to a
                            ' group, so its entry moves to the new URL key in that group's child
                            ' collection.
                            feedData.m_group.m_childs.Remove(feedData.F_GetFeedURL)
                            feedData.m_group.m_childs.Add(FeedPropertiesForm1.url.Text, feedData)
                        End If
                        feedData.F_SetURL(FeedPropertiesForm1.url.Text)
                        ' The node Tag must match the new URL, or later lookups through the Tag
                        ' would miss the feed.
                        TreeView_Feeds.SelectedNode.Tag = FeedPropertiesForm1.url.Text
                        m_strSelected = FeedPropertiesForm1.url.Text
                        C_RegistryEdit1.S_AddKeyValue("Selected", m_strSelected)
                        C_RegistryEdit1.S_SaveKeys()
                        boolNeedToUpdateFeed = True
                    End If
                    If feedData.m_strTitle <> FeedPropertiesForm1.Title.Text Then
                        ' Replace swaps only the title part of the label and keeps any other text.
                        ' For example, "News (3)" with old title "News" and new title "World"
                        ' becomes "World (3)".
                        TreeView_Feeds.SelectedNode.Text = Replace(TreeView_Feeds.SelectedNode.Text, feedData.m_strTitle, FeedPropertiesForm1.Title.Text)
                        feedData.m_strTitle = FeedPropertiesForm1.Title.Text
                        S_Headlines_UpdateLabel(feedData)
                        boolNeedToUpdateFeed = True
                    End If
                    feedData.m_strDescription = FeedPropertiesForm1.Description.Text
                    feedData.S_SetUpdateIntervalValue(FeedPropertiesForm1.feedUpdate)
                    feedData.m_bActive = FeedPropertiesForm1.m_bActive
                    feedData.m_bAutoUpdateTitle = FeedPropertiesForm1.m_bAutoUpdateTitle

                    ' Both combo boxes must hold an UpdateItem selection. Its m_nValue sets the
                    ' popup mode and the storage period.
                    feedData.m_nPopup = CType(FeedPropertiesForm1.cmbShow.SelectedItem, UpdateItem).m_nValue
                    feedData.S_SetStoragePeriodValue(CType(FeedPropertiesForm1.cmbStoragePeriod.SelectedItem, UpdateItem).m_nValue)
                    feedData.m_boolUseAuthentication = FeedPropertiesForm1.CheckBox_UseAuthentication.Checked
                    feedData.m_strUserName = FeedPropertiesForm1.TextBox_FeedUserName.Text
                    feedData.m_strPassword = FeedPropertiesForm1.TextBox_FeedPassword.Text
                    ' Cleared because the data is saved immediately below.
                    boolSaveFeedData = False
                    C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
                    ' The HTML is rebuilt and the preview reloaded only when the URL or the title
                    ' changed, since only those changes were tracked here.
                    If boolNeedToUpdateFeed Then
                        feedData.F_FeedUpdateHTMLfile()
                        S_Preview_LoadHTMLFile(feedData.F_GetHTMLfile(False))
                    End If
                End If
            End If
        End If

    End Sub

#End Region

#Region " Right menus"
    ''' <summary>
    ''' Root context menu entries forward to the general menu items through PerformClick.
    ''' </summary>
    Private Sub MenuItem_R_AddFeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_R_AddFeed.Click
        MenuItem_MF_AddFeed.PerformClick()
    End Sub

    Private Sub MenuItem_R_AddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_R_AddGroup.Click
        MenuItem_MF_AddGroup.PerformClick()
    End Sub

    Private Sub MenuItem_R_GetAllNewHeadlines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_R_GetAllNewHeadlines.Click
        MenuItem_MF_GetAllNewHeadlines.PerformClick()
    End Sub

    Private Sub MenuItem_R_MarkAllAsRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_R_MarkAllAsRead.Click
        MenuItem_ME_MarkAllAsRead.PerformClick()
    End Sub

    Private Sub MenuItem_R_MarkAllAsUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_R_MarkAllAsUnread.Click
        MenuItem_ME_MarkAllAsUnread.PerformClick()
    End Sub

    Private Sub MenuItem_R_ClearAllHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_R_ClearAllHistory.Click
        MenuItem_ME_Clear.PerformClick()
    End Sub

    Private Sub MenuItem_R_DeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_R_DeleteAll.Click
        MenuItem_ME_Delete.PerformClick()
    End Sub

    Private Sub MenuItem_R_Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_R_Options.Click
        ' Goes through the same Options handler, which also handles the plain Options item.
        MenuItem_MT_Options.PerformClick()
    End Sub

#End Region

#Region " Headlines"
    ''' <summary>
    ''' Headline context menu bulk commands forward to the general mark handlers.
    ''' </summary>
    Private Sub MenuItem_H_MarkAllAsRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_MarkAllAsRead.Click
        MenuItem_ME_MarkAllAsRead.PerformClick()
    End Sub

    Private Sub MenuItem_H_MarkAllAsUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_MarkAllAsUnread.Click
        MenuItem_ME_MarkAllAsUnread.PerformClick()
    End Sub

    ''' <summary>
    ''' Does nothing when a group is selected. For a feed, each selected item gets the read font,
    ''' icon and colour, and the feed records it as read.
    ''' </summary>
    Private Sub MenuItem_H_MarkAsRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_MarkAsRead.Click
        Dim feed As C_GetFeedData = F_Feeds_GetSelectedFeed()
        If TypeOf (feed) Is C_GetFeedGroupData Then
        Else
            For Each EachItem As ListViewItem In ListView_Headlines.SelectedItems
                EachItem.Font = FontHeadlinesRead
                ' SubItems(HEADLINE_MD5_SUBITEM) holds the key that C_GetFeedData uses to look up a headline. The
                ' same column is used in every headline command.
                Dim headline As C_Headline = feed.F_GetHeadline(EachItem.SubItems(HEADLINE_MD5_SUBITEM).Text)
                ' Important headlines keep their important colour in either read state.
                If headline.m_nImportance = ImportanceType.IMPORTANT Then
                    EachItem.ForeColor = Common.FontColorHeadlinesImportant
                Else
                    EachItem.ForeColor = FontColorHeadlinesRead
                End If
                EachItem.ImageIndex = IMAGE_READ

                feed.S_SetHeadlineRead(EachItem.SubItems(HEADLINE_MD5_SUBITEM).Text, True)
                ' Only marks the data as changed. The save happens elsewhere.
                boolSaveFeedData = True
            Next
            ' The menu states assume every selected item is now read.
            MenuItem_ME_MarkAsRead.Enabled = False
            MenuItem_ME_MarkAsUnread.Enabled = True

            MenuItem_H_MarkAsRead.Enabled = False
            MenuItem_H_MarkAsUnread.Enabled = True
            S_Headlines_UpdateLabel(feed)
            S_Feeds_UpdateNumberUnreadHeadlines(feed)
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the read command with the unread font, icon and colour. It also sets m_bForceUnread
    ''' for each item.
    ''' </summary>
    Private Sub MenuItem_H_MarkAsUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_MarkAsUnread.Click
        Dim feed As C_GetFeedData = F_Feeds_GetSelectedFeed()
        If TypeOf (feed) Is C_GetFeedGroupData Then
        Else
            For Each EachItem As ListViewItem In ListView_Headlines.SelectedItems
                EachItem.Font = FontHeadlinesUnread
                Dim headline As C_Headline = feed.F_GetHeadline(EachItem.SubItems(HEADLINE_MD5_SUBITEM).Text)
                If headline.m_nImportance = ImportanceType.IMPORTANT Then
                    EachItem.ForeColor = Common.FontColorHeadlinesImportant
                Else
                    EachItem.ForeColor = Common.FontColorHeadlinesUnread
                End If
                EachItem.ImageIndex = IMAGE_UNREAD

                F_Feeds_GetSelectedFeed().S_SetHeadlineRead(EachItem.SubItems(HEADLINE_MD5_SUBITEM).Text, False)
                m_bForceUnread = True
                boolSaveFeedData = True
            Next
            ' The menu states assume every selected item is now unread.
            MenuItem_ME_MarkAsRead.Enabled = True
            MenuItem_ME_MarkAsUnread.Enabled = False

            MenuItem_H_MarkAsRead.Enabled = True
            MenuItem_H_MarkAsUnread.Enabled = False
            S_Headlines_UpdateLabel(feed)
            S_Feeds_UpdateNumberUnreadHeadlines(feed)
        End If

    End Sub

    ''' <summary>
    ''' The menu text acts as the toggle state. Both menus' texts flip together, so the next click
    ''' does the opposite.
    ''' </summary>
    Private Sub MenuItem_H_MarkAsImportant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_MarkAsImportant.Click
        Dim boolMark As Boolean
        Dim feed As C_GetFeedData = F_Feeds_GetSelectedFeed()
        ' The "&" is removed so an accelerator marker in the text does not affect the comparison.
        ' Example: "&Mark as important" becomes "Mark as important", so boolMark is True and
        ' nValue becomes 1.
        If MenuItem_H_MarkAsImportant.Text.Replace("&", "") = "Mark as important" Then
            boolMark = True
            MenuItem_H_MarkAsImportant.Text = "Unmark as important"
            MenuItem_ME_MarkAsImportant.Text = "Unmark as important"
        Else
            boolMark = False
            MenuItem_H_MarkAsImportant.Text = "Mark as important"
            MenuItem_ME_MarkAsImportant.Text = "Mark as important"
        End If
        Dim headline As C_Headline
        ' IIf returns Object, so CInt turns it into the 1 or 0 stored in m_nImportance.
        Dim nValue As Integer = CInt(IIf(boolMark, 1, 0))
        If TypeOf (feed) Is C_GetFeedGroupData Then
        Else
            For Each EachItem As ListViewItem In ListView_Headlines.SelectedItems
                headline = feed.F_GetHeadline(EachItem.SubItems(HEADLINE_MD5_SUBITEM).Text)
                ' Selected items whose key does not resolve to a headline are skipped without
                ' error.
                If headline IsNot Nothing Then
                    headline.m_nImportance = nValue
                    S_Headlines_MarkAsImportant(EachItem, headline, True)
                    boolSaveFeedData = True
                End If
            Next
        End If

    End Sub

    Private Sub MenuItem_H_OpenInBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_OpenInBrowser.Click
        Dim feed As C_GetFeedData = F_Feeds_GetSelectedFeed()
        Dim headline As C_Headline
        If TypeOf (feed) Is C_GetFeedGroupData Then
        Else
            ' One browser call is made for each selected headline that resolves.
            For Each EachItem As ListViewItem In ListView_Headlines.SelectedItems
                headline = feed.F_GetHeadline(EachItem.SubItems(HEADLINE_MD5_SUBITEM).Text)
                If headline IsNot Nothing Then
                    S_System_OpenInBrowser(headline.m_strURL)
                End If

            Next
        End If
    End Sub

    Private Sub MenuItem_H_EmailToFriend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_EmailToFriend.Click
        Dim feed As C_GetFeedData = F_Feeds_GetSelectedFeed()
        Dim headline As C_Headline
        ' Or evaluates both tests. Nothing happens for a group or when no headline is selected.
        If TypeOf (feed) Is C_GetFeedGroupData Or ListView_Headlines.SelectedItems.Count = 0 Then
        Else
            ' A mail with the first selected headline's title as subject and its link as body.
            headline = feed.F_GetHeadline(ListView_Headlines.SelectedItems(0).SubItems(HEADLINE_MD5_SUBITEM).Text)
            If headline IsNot Nothing Then
                ' Escaping keeps an "&", "?" or space in the title or link from breaking the
                ' mailto query. Example: the title "A & B" becomes "A%20%26%20B".
                S_System_OpenInBrowser("mailto:?subject=" & Uri.EscapeDataString(ListView_Headlines.SelectedItems(0).SubItems(2).Text) & "&body=" & Uri.EscapeDataString(headline.m_strURL))
            End If
        End If
    End Sub

    Private Sub MenuItem_H_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_Delete.Click
        ' Deleting headlines is handled entirely by S_Headlines_Delete.
        S_Headlines_Delete()
    End Sub

    Private Sub MenuItem_H_Options_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_H_Options.Click
        ' Opens the Options dialog on the headline fonts.
        boolEditHeadlines = True
        ' The flag must be set before PerformClick, because the Options handler reads it and then
        ' clears it.
        MenuItem_MT_Options.PerformClick()
    End Sub

#End Region

End Class
