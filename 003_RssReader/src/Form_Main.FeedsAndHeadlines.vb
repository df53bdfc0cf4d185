Imports System.IO

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form


    '' Variable to count numbers of imagelist images.
    '' Increased when icon has been dowloaded.

    '' Member that contains "Mark as unread" click.
    '' Use to handle single click on feed items.

    '' Member that contains "ContextMenuStrip_Headlines_Opening" click.

    '' Current selected listview item.

    '' Holds the sort order of the headlines.

    '' Boolean indicates wheter form startup is finished.

    '' Boolean set when headlines contextmenu is shown.
    '' Boolean set when feed does exist and is at level 2
    '' Boolean that cecks if headlines has to be loaded on startup.

    '' Store old width on ListView_Headlines width
    '' Use to calculate new listview column width

    '' Boolean holds wheter headline is selected.
    '' Boolean holds wheter headlines size is changing
    '' Bookean holds wheter a key in feeds is pressed
    '' Bookean holds wheter a key in headlines is pressed

    '' Holds old selected node name.

    '' Move Feed to other group
    Private Sub S_Feeds_MoveFeed(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs)

        Dim curFeed As C_GetFeedData = F_Feeds_GetSelectedFeed()

        If (Not curFeed Is Nothing) Then
            ' Empty means the feed is at the top level; the dialog gets this as the current
            ' channel.
            Dim strOldGroupName As String = ""

            If (Not curFeed.m_group Is Nothing) Then
                strOldGroupName = curFeed.m_group.F_GetFeedURL()
            End If

            Dim F_SelectGroup As New Form_SelectGroup()
            F_SelectGroup.m_CurChannel = strOldGroupName
            F_SelectGroup.FormMain = Me

            F_SelectGroup.ShowDialog()

            If (F_SelectGroup.DialogResult = DialogResult.OK) Then

                ' Nothing here means My feeds was chosen, so the feed goes back into the top-level
                ' collection.
                Dim curGroup As C_GetFeedGroupData = _
                    F_Feeds_GetFeed(F_SelectGroup.m_CurChannel)

                ' True when the feed sat at the top level, under My feeds, rather than in a group.
                Dim boolGroups As Boolean = False

                If (curFeed.m_group Is Nothing) Then
                    boolGroups = True
                    Common.C_FeedEdit1.Remove(curFeed.F_GetFeedURL())
                Else
                    curFeed.m_group.m_childs.Remove(curFeed.F_GetFeedURL())

                    ' The old group's HTML overview is rebuilt after the feed leaves it.
                    curFeed.m_group.F_FeedUpdateHTMLfile()
                End If

                ' Set before the feed is added to its new container, so its group link matches
                ' where it is stored.
                curFeed.m_group = curGroup

                Dim toGroup As TreeNode = Nothing

                '' Check if feed has to be moved in a group or to MyFeeds
                If (Not curGroup Is Nothing) Then
                    ' Stored under its URL, the same key used to remove it from its old container.
                    curGroup.m_childs.Add(curFeed.F_GetFeedURL(), curFeed)

                    '' Get TreeNode for FeedGroup
                    toGroup = F_Feeds_GetTreeNode(curGroup.F_GetFeedURL(), Nothing)

                    curGroup.F_FeedUpdateHTMLfile()
                Else
                    Common.C_FeedEdit1.Add(curFeed.F_GetFeedURL(), curFeed)

                    '' Feed added to MyFeeds
                    toGroup = TreeView_Feeds.Nodes(0)
                End If

                ' Removed before the new node is added, so only one node carries this feed's URL
                ' as Tag. toGroup was looked up first, while the old node was still in place.
                F_Feeds_GetTreeNode(curFeed.F_GetFeedURL(), Nothing).Remove()

                ' Add item to the tree view.
                If (Not toGroup Is Nothing) Then
                    ' The new node gets the title with its unread count, e.g. "News (3)", and the
                    ' standard feed image. Tag holds the URL that tree lookups use.
                    Dim treeFeed As New TreeNode(curFeed.m_strTitle)

                    If (curFeed.F_GetUnread() > 0) Then
                        treeFeed.ForeColor = Common.FontColorGroupsUnread
                        treeFeed.Text = treeFeed.Text & " (" & CStr(curFeed.F_GetUnread()) & ")"
                    Else
                        treeFeed.ForeColor = Common.FontColorGroupsRead
                    End If

                    treeFeed.SelectedImageIndex = IMAGE_FEED
                    treeFeed.ImageIndex = IMAGE_FEED
                    treeFeed.Tag = curFeed.F_GetFeedURL()

                    toGroup.Nodes().Add(treeFeed)
                End If

                ' Read after the old node is gone, so this is whatever node the tree now has
                ' selected, not the moved feed.
                Dim curSelectedFeed As C_GetFeedData = F_Feeds_GetSelectedFeed()

                ' Top level into a group refreshes counts from the moved feed only. Group to group
                ' refreshes the previous selection and then the moved feed. Group to top level
                ' refreshes the previous selection and selects the moved feed. Top level to top
                ' level refreshes nothing.
                If (boolGroups And Not curGroup Is Nothing) Then

                    S_Feeds_SelectFeed(curFeed, Nothing)
                    Dim fNewGroupData As C_GetFeedData = F_Feeds_GetSelectedFeed()

                    S_Feeds_UpdateNumberUnreadHeadlines(fNewGroupData)

                ElseIf (Not boolGroups And Not curGroup Is Nothing) Then
                    S_Feeds_UpdateNumberUnreadHeadlines(curSelectedFeed)

                    S_Feeds_SelectFeed(curFeed, Nothing)
                    Dim fNewGroupData As C_GetFeedData = F_Feeds_GetSelectedFeed()
                    S_Feeds_UpdateNumberUnreadHeadlines(fNewGroupData)

                ElseIf (Not boolGroups And curGroup Is Nothing) Then

                    S_Feeds_UpdateNumberUnreadHeadlines(curSelectedFeed)

                    S_Feeds_SelectFeed(curFeed, Nothing)
                End If

                ' Cleared before the immediate save so the same changes are not flagged as still
                ' pending.
                boolSaveFeedData = False

                Common.C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
            End If
        End If
    End Sub

    '' Rename Feed
    Private Sub S_Feeds_RenameFeed(ByVal boolgroup As Boolean)
        Dim curNode As TreeNode = TreeView_Feeds.SelectedNode
        If (Not curNode Is Nothing) Then
            If (Not curNode.IsEditing) Then

                ' Node Tags hold the feed URL, which is used as the lookup key.
                Dim curFeedData As C_GetFeedData = _
                    F_Feeds_GetFeed(curNode.Tag)

                If (Not curFeedData Is Nothing) Then

                    '' Save old title
                    strNodeOld = curNode.Text

                    '' Set treenode to original rss title
                    '' Easyer to edid then.
                    curNode.Text = curFeedData.m_strTitle

                    ' BeginEdit requires LabelEdit to be True; the TreeView throws otherwise.
                    TreeView_Feeds.LabelEdit = True
                    TreeView_Feeds.SelectedNode.BeginEdit()
                End If
            End If
        End If
    End Sub

    '' Take the new name that S_Feeds_RenameFeed asked for
    Private Sub TreeView_Feeds_AfterLabelEdit(ByVal sender As System.Object, _
                                              ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) _
                                Handles TreeView_Feeds.AfterLabelEdit
        TreeView_Feeds.LabelEdit = False

        ' The node's text is set here, with the unread count, so the label itself is not taken.
        e.CancelEdit = True
        Dim curFeedData As C_GetFeedData = F_Feeds_GetFeed(e.Node.Tag)

        If (e.Label Is Nothing OrElse e.Label.Trim().Length = 0 OrElse curFeedData Is Nothing) Then
            e.Node.Text = strNodeOld
        Else
            e.Node.Text = Replace(strNodeOld, curFeedData.m_strTitle, e.Label)

            '' A group is keyed by its title
            If (TypeOf (curFeedData) Is C_GetFeedGroupData) Then
                curFeedData.F_DelFiles()
                curFeedData.m_strTitle = e.Label
                C_FeedEdit1.F_ChangeFeedURL(CType(e.Node.Tag, String), curFeedData.F_GetFeedURL())
                If (C_RegistryEdit1.F_IsExpanded(CType(e.Node.Tag, String))) Then
                    C_RegistryEdit1.S_DelExpanded(CType(e.Node.Tag, String))
                    C_RegistryEdit1.S_AddExpanded(curFeedData.F_GetFeedURL())
                End If
                e.Node.Tag = curFeedData.F_GetFeedURL()
                m_strSelected = curFeedData.F_GetFeedURL()
                C_RegistryEdit1.S_AddKeyValue("Selected", m_strSelected)
                C_RegistryEdit1.S_SaveKeys()
            Else
                curFeedData.m_strTitle = e.Label
            End If

            S_Headlines_UpdateLabel(curFeedData)

            boolSaveFeedData = False
            Common.C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
        End If
    End Sub

    '' Add feed or feed group to the tree view
    Public Sub S_Feeds_LoadFeeds(ByVal Feed As C_GetFeedData, _
                                 Optional ByRef parent As TreeNode = Nothing)
        Dim treeFeed As TreeNode
        Dim strURL As String = Feed.F_GetFeedURL()

        '' Text "Title (unread)" and colour; the new node has no parent yet
        treeFeed = New TreeNode()
        S_Feeds_UpdateTitle(Me, treeFeed, Feed)

        '' Only load the childs when parent has no feed url
        If (parent Is Nothing OrElse parent.Tag Is Nothing OrElse CStr(parent.Tag).Length = 0) Then
            ' Children are added in the enumeration order of m_childs.Values.
            If (TypeOf (Feed) Is C_GetFeedGroupData) Then
                Dim curEnumerator As IEnumerator = _
                    CType(CType(Feed, C_GetFeedGroupData).m_childs.Values, IEnumerable).GetEnumerator()

                While (curEnumerator.MoveNext())
                    S_Feeds_LoadFeeds(CType(curEnumerator.Current, C_GetFeedData), treeFeed)
                End While
            End If
        End If

        TreeView_Feeds.Font = Common.FontGroupsAndFeeds

        If (TypeOf (Feed) Is C_GetFeedGroupData) Then
            treeFeed.ImageIndex = IMAGE_GROUP_CLOSE
            treeFeed.SelectedImageIndex = IMAGE_GROUP_OPEN
        ElseIf (Not Feed Is Nothing) Then
            '' Use feed icon when downloaded
            If (File.Exists(Feed.F_GetIconfile())) Then
                Try
                    Using icoFeed As New Icon(Feed.F_GetIconfile()), icoSmall As New Icon(icoFeed, 16, 16)
                        TreeView_Feeds.ImageList.Images.Add(icoSmall)
                    End Using

                    ' Count is read right after Add, so Count - 1 is the index of the icon just
                    ' added. Each load appends another copy.
                    treeFeed.ImageIndex = TreeView_Feeds.ImageList.Images.Count - 1
                    treeFeed.SelectedImageIndex = TreeView_Feeds.ImageList.Images.Count - 1
                Catch ex As System.Exception
                    treeFeed.ImageIndex = IMAGE_FEED
                    treeFeed.SelectedImageIndex = IMAGE_FEED
                End Try
            Else
                treeFeed.ImageIndex = IMAGE_FEED
                treeFeed.SelectedImageIndex = IMAGE_FEED
            End If

            boolFeedExist = True
        End If

        ' With no parent, the node goes under Nodes(0), so the My feeds root must already be in
        ' the tree.
        If (parent Is Nothing) Then
            TreeView_Feeds.Nodes(0).Nodes.Add(treeFeed)
        Else
            parent.Nodes.Add(treeFeed)
        End If

        ' Tag is assigned only after the children are loaded. During the recursion this node is
        ' passed as parent with no Tag yet, so the check above lets its children load. Setting Tag
        ' earlier would stop a group that has a URL from loading its children.
        treeFeed.Tag = strURL
    End Sub

    '' Load all feeds in the tree view
    Public Sub S_Feeds_LoadMyFeedsTree()
        ' Nodes.Clear drops the root as well. It is rebuilt below and added once all its children
        ' are built.
        TreeView_Feeds.BeginUpdate()
        TreeView_Feeds.Nodes.Clear()

        Dim curFeed As C_GetFeedData
        Dim intFeed As Integer
        ' The root has no Tag, so S_Feeds_LoadFeeds loads the children of every group under it.
        Dim treeMyFeeds As New TreeNode("My feeds")

        treeMyFeeds.ImageIndex = IMAGE_ROOT
        treeMyFeeds.SelectedImageIndex = IMAGE_ROOT

        ' Reset here; S_Feeds_LoadFeeds sets it True for each non-group feed it adds.
        boolFeedExist = False

        For intFeed = 0 To Common.C_FeedEdit1.Count - 1
            S_Feeds_LoadFeeds(Common.C_FeedEdit1.F_GetFeedAtPosition(intFeed), treeMyFeeds)
        Next

        TreeView_Feeds.Nodes.Add(treeMyFeeds)

        curFeed = F_Feeds_GetSelectedFeed()
        S_Feeds_UpdateNumberUnreadHeadlines(curFeed)

        S_Feeds_ExpandGroup()

        TreeView_Feeds.EndUpdate()
    End Sub

    '' Add a new group to the feeds and to the tree view, and save
    Public Sub S_Feeds_AddGroup(ByVal strName As String)
        Dim curGroup As New C_GetFeedGroupData(strName, "")

        Common.C_FeedEdit1.F_AddFeed(curGroup)
        S_Feeds_LoadFeeds(curGroup, Nothing)

        boolSaveFeedData = False
        Common.C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath())
    End Sub

    '' Select the node of a feed or group and show it
    Public Sub S_Feeds_SelectFeed(ByVal Feed As C_GetFeedData, _
                                  Optional ByVal parent As TreeNode = Nothing)
        If (Not Feed Is Nothing) Then
            Dim curNode As TreeNode = F_Feeds_GetTreeNode(Feed.F_GetFeedURL(), parent)

            If (Not curNode Is Nothing) Then
                TreeView_Feeds.SelectedNode = curNode
                curNode.EnsureVisible()

                S_Feeds_CheckChange(Feed)
            End If
        End If
    End Sub

    '' Selection changed: menus, headlines and preview of the root (Nothing), a group or a feed
    Public Sub S_Feeds_CheckChange(ByVal Feed As C_GetFeedData)
        '' Keep the selected node marked, as the headlines list does with m_item
        If (Not m_node Is Nothing) Then
            m_node.BackColor = Common.FontBgColorGroupsAndFeeds
        End If
        m_node = TreeView_Feeds.SelectedNode
        If (Not m_node Is Nothing) Then
            m_node.BackColor = Common.FontBgColorGroupsAndFeedsUnfocused
        End If

        '' Edit > Delete acts on the tree again
        boolHeadlineSelected = False

        If (Feed Is Nothing) Then
            m_strSelected = ""
            S_System_UpdateRootMenu()
        ElseIf (TypeOf (Feed) Is C_GetFeedGroupData) Then
            m_strSelected = Feed.F_GetFeedURL()
            S_System_UpdateGroupMenu()
        Else
            m_strSelected = Feed.F_GetFeedURL()
            S_System_UpdateFeedMenu()
        End If

        ' Stored before the list loads, which reads it while starting up.
        Common.C_RegistryEdit1.S_AddKeyValue("Selected", m_strSelected)
        Common.C_RegistryEdit1.S_SaveKeys()

        S_Headlines_LoadHeadlinesList(Feed, True)
        S_Preview_CreateHTMLFile(Feed)
    End Sub

    '' Show the unread count of a feed or group, of its group and of a group's feeds, in the tree view
    Public Sub S_Feeds_UpdateNumberUnreadHeadlines(ByVal Feed As C_GetFeedData)
        If (Not Feed Is Nothing) Then
            Dim curNode As TreeNode = F_Feeds_GetTreeNode(Feed.F_GetFeedURL(), Nothing)

            If (Not curNode Is Nothing) Then
                S_Feeds_UpdateTitle(Me, curNode, Feed)
                S_Feeds_MarkAllAsUnread(curNode)
            End If
        End If
    End Sub

    '' Node text "Title (unread)" and colour of a feed or group; then those of its group
    Private Shared Sub S_Feeds_UpdateTitle(ByVal form As Form_Main, _
                                           ByVal node As TreeNode, _
                                           ByVal Feed As C_GetFeedData)
        Dim intUnread As Integer = Feed.F_GetUnread()
        Dim strTitle As String = Feed.m_strTitle

        If (intUnread > 0) Then
            strTitle = strTitle & " (" & CStr(intUnread) & ")"
        End If

        node.Text = strTitle

        If (TypeOf (Feed) Is C_GetFeedGroupData) Then
            If (intUnread > 0) Then
                node.ForeColor = Common.FontColorGroupsUnread
            Else
                node.ForeColor = Common.FontColorGroupsRead
            End If
        Else
            If (intUnread > 0) Then
                node.ForeColor = Common.FontColorFeedsUnread
            Else
                node.ForeColor = Common.FontColorFeedsRead
            End If
        End If

        '' The group counts the unread headlines of its feeds
        If (Not node.Parent Is Nothing AndAlso Not node.Parent.Tag Is Nothing) Then
            Dim curGroup As C_GetFeedData = F_Feeds_GetFeed(CStr(node.Parent.Tag))

            If (Not curGroup Is Nothing) Then
                S_Feeds_UpdateTitle(form, node.Parent, curGroup)
            End If
        End If
    End Sub

    '' Expand the root and the groups left open, and select the node shown last time
    Private Sub S_Feeds_ExpandGroup()
        Dim treeMyFeeds As TreeNode = TreeView_Feeds.Nodes(0)

        treeMyFeeds.Expand()

        For Each curNode As TreeNode In treeMyFeeds.Nodes
            If (Common.C_RegistryEdit1.F_IsExpanded(CStr(curNode.Tag))) Then
                curNode.Expand()
            End If
        Next

        Dim selNode As TreeNode = _
            F_Feeds_GetTreeNode(Common.C_RegistryEdit1.getStringOption("Selected", ""), Nothing)

        If (selNode Is Nothing) Then
            selNode = treeMyFeeds
        End If

        TreeView_Feeds.SelectedNode = selNode
        S_Feeds_CheckChange(F_Feeds_GetSelectedFeed())
    End Sub

    '' Redraw the text and colour of every node after all were marked read or unread
    Private Sub S_Feeds_MarkAllAsUnread(ByVal parent As TreeNode)
        Dim curNodes As TreeNodeCollection

        If (parent Is Nothing) Then
            curNodes = TreeView_Feeds.Nodes
        Else
            curNodes = parent.Nodes
        End If

        For Each curNode As TreeNode In curNodes
            If (Not curNode.Tag Is Nothing) Then
                Dim curFeed As C_GetFeedData = F_Feeds_GetFeed(CStr(curNode.Tag))

                If (Not curFeed Is Nothing) Then
                    S_Feeds_UpdateTitle(Me, curNode, curFeed)
                End If
            End If

            S_Feeds_MarkAllAsUnread(curNode)
        Next
    End Sub

    '' Delete FeedIcon
    Private Sub S_Feeds_DeleteFeedIcon(Optional ByVal strURL As String = "")
        Try
            If (strURL.Length = 0) Then
                ' Removes from the end until only the first intImageListImagesCount images remain.
                ' Example: with a count of 42 and 45 images, indexes 44, 43 and 42 are removed.
                Do While TreeView_Feeds.ImageList.Images.Count > intImageListImagesCount
                    TreeView_Feeds.ImageList.Images.RemoveAt(TreeView_Feeds.ImageList.Images.Count - 1)
                Loop
            Else
                '' Delete feed icon from TreeNode
                '' Get node
                Dim curNode As TreeNode = F_Feeds_GetTreeNode(strURL, Nothing)

                '' Check for icon
                If (Not curNode Is Nothing) Then

                    ' Indexes at or above intImageListImagesCount hold icons added by
                    ' S_Feeds_LoadFeeds. Lower ones are the built-in images and are never removed
                    ' here.
                    If (curNode.ImageIndex >= intImageListImagesCount) Then
                        Dim intRemoved As Integer = curNode.ImageIndex
                        TreeView_Feeds.ImageList.Images.RemoveAt(intRemoved)

                        '' Set to standard image index
                        curNode.ImageIndex = IMAGE_FEED
                        curNode.SelectedImageIndex = IMAGE_FEED

                        '' The icons after the removed one moved down one place
                        For Each curFeed As C_GetFeedData In Common.C_FeedEdit1.F_GetAllFeeds()
                            Dim otherNode As TreeNode = F_Feeds_GetTreeNode(curFeed.F_GetFeedURL(), Nothing)
                            If (Not otherNode Is Nothing) AndAlso (otherNode.ImageIndex > intRemoved) Then
                                otherNode.ImageIndex -= 1
                                otherNode.SelectedImageIndex -= 1
                            End If
                        Next

                    End If
                End If
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    '' Check if a feed exists
    Private Sub S_Feeds_DoFeedExist(Optional ByVal parent As TreeNode = Nothing)

        boolFeedExist = False

        Dim curEnumerator As IEnumerator
        If (parent Is Nothing) Then
            curEnumerator = TreeView_Feeds.Nodes(0).Nodes.GetEnumerator
        Else
            curEnumerator = parent.Nodes.GetEnumerator
        End If

        While (curEnumerator.MoveNext())
            If (curEnumerator.Current.tag.ToLower().StartsWith("http://") = True) Or (curEnumerator.Current.tag.ToLower().StartsWith("https://") = True) Then
                boolFeedExist = True
                Exit While
            Else
                Dim curEntl As IEnumerator = CType(curEnumerator.Current, TreeNode).Nodes.GetEnumerator

                While (curEntl.MoveNext())
                    If (curEntl.Current.tag.ToLower().StartsWith("http://") = True) Or (curEntl.Current.tag.ToLower().StartsWith("https://") = True) Then
                        boolFeedExist = True
                        Return
                    End If
                End While

            End If
        End While

    End Sub

    '' Show resultrecord in preview
    '' Will only executed when using Headlines context menu
    ''
    Private Sub ListView_Headlines_SelectedIndexChanged(ByVal sender As System.Object, _
                                                        ByVal e As System.EventArgs) _
                            Handles ListView_Headlines.SelectedIndexChanged

        '' Only activate when contextmenu is loaded and not by Feeds contextmenu
        If (boolHeadlinesContextMenu) Then
            '' Right mousebutton or selected with Control or Shift key
            If (TypeOf (e) Is MouseEventArgs AndAlso _
                CType(e, MouseEventArgs).Button = Windows.Forms.MouseButtons.Right) OrElse _
               (TypeOf (sender) Is ListView AndAlso _
                ((Control.ModifierKeys = Keys.Control) Or (Control.ModifierKeys = Keys.Shift))) Then

                ' While set, the read marking and preview below are skipped, so a right click or a
                ' Ctrl/Shift selection does not mark a headline read. Only exactly Control or
                ' exactly Shift matches; both together do not. MouseUp clears it.
                m_bCMClicked = True
            End If

            Dim curFeed As C_GetFeedData = F_Feeds_GetSelectedFeed()

            Try

                ' Only a single selection is handled. With several selected, the menus and preview
                ' stay as they were.
                If (ListView_Headlines.SelectedItems.Count = 1) Then
                    Dim item As ListViewItem = ListView_Headlines.SelectedItems(0)
                    ' SubItems(HEADLINE_MD5_SUBITEM) holds the headline's MD5 key, the same value
                    ' S_Headlines_Select matches. The list items need at least eight subitems.
                    Dim curHeadline As C_Headline = _
                        curFeed.F_GetHeadline(item.SubItems(HEADLINE_MD5_SUBITEM).Text)

                    If (Not curHeadline Is Nothing) Then
                        If (curHeadline.m_nImportance = 0) Then
                            MenuItem_H_MarkAsImportant.Text = "Mark as important"
                            MenuItem_ME_MarkAsImportant.Text = "Mark as important"
                        Else
                            MenuItem_H_MarkAsImportant.Text = "Unmark as important"
                            MenuItem_ME_MarkAsImportant.Text = "Unmark as important"
                        End If
                    Else
                        MenuItem_H_MarkAsImportant.Text = "Mark as important"
                        MenuItem_ME_MarkAsImportant.Text = "Mark as important"
                    End If

                    If Not m_bCMClicked Then
                        MenuItem_ME_MarkAsImportant.Enabled = True
                        MenuItem_MT_OpenInBrowser.Enabled = True
                        MenuItem_MT_EmailToFriend.Enabled = True
                        MenuItem_ME_MarkAsRead.Enabled = False
                        MenuItem_ME_MarkAsUnread.Enabled = True

                        MenuItem_H_MarkAsRead.Enabled = False
                        MenuItem_H_MarkAsUnread.Enabled = True

                        '' Mark headline as read
                        If (Not curHeadline Is Nothing) Then

                            ' m_bNew is cleared on every selection, even when the headline is kept
                            ' unread.
                            curHeadline.m_bNew = False

                            If (curHeadline.m_bRead = False) Then
                                '' Only handle single click when wanted
                                If (m_bForceUnread = False) Then

                                    curHeadline.m_bRead = True
                                    item.Font = Common.FontHeadlinesRead

                                    If (curHeadline.m_nImportance = ImportanceType.IMPORTANT) Then
                                        item.ForeColor = Common.FontColorHeadlinesImportant
                                    Else
                                        item.ForeColor = Common.FontColorHeadlinesRead
                                    End If

                                    item.ImageIndex = IMAGE_READ

                                    S_Headlines_UpdateLabel(curFeed)
                                    S_Feeds_UpdateNumberUnreadHeadlines(curFeed)

                                    ' Only flags the change; the save does not happen here.
                                    boolSaveFeedData = True
                                Else
                                    '' Reset to false
                                    m_bForceUnread = False
                                End If
                            End If

                        End If

                        boolHeadlineSelected = True

                        '' Reset previous Headlinescolor
                        If (Not m_item Is Nothing) Then
                            m_item.BackColor = Common.FontBgColorHeadlines
                        End If

                        '' Set new active node
                        m_item = item
                        m_item.BackColor = Common.FontBgColorHeadlinesUnfocused

                        If (Not curHeadline Is Nothing) Then
                            '' Update Headline HTML file
                            curHeadline.F_HeadlineUpdateHTMLfile(curFeed.m_strTitle, _
                                                                 curFeed.m_Image.m_strURL, _
                                                                 curFeed.m_Image.m_strLink, _
                                                                 curFeed.m_Image.m_strTitle)

                            '' Update AddressBar
                            Textbox_Address.Text = curHeadline.m_strURL

                            '' Show HTML file where Headline is saved. 
                            Dim intMode As Integer = _
                                Common.C_RegistryEdit1.getIntOption("HeadlineMode", 0)

                            '' Show Headline in preview
                            '' What preview window must be used
                            If (intMode = MODE_DESCRIPTION) Then
                                S_Preview_LoadHTMLFile(C_Headline.F_HeadlineGetHTMLfile())

                            ElseIf (intMode = MODE_PREVIEW) Then
                                S_Preview_LoadHTMLFile(curHeadline.m_strURL)

                            ElseIf (intMode = MODE_BROWSER) Then
                                S_System_OpenInBrowser(curHeadline.m_strURL)
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception

                MsgBox("An error occured while getting your headline" & vbCrLf & _
                       "RssReader can not display the headline", vbOKOnly + vbExclamation, _
                       "An error occured")
            End Try
        End If
    End Sub

    '' Open headline in browser
    Private Sub ListView_Headlines_DoubleClick(ByVal sender As Object, _
                                               ByVal e As System.EventArgs) _
                                Handles ListView_Headlines.DoubleClick
        MenuItem_H_OpenInBrowser.PerformClick()
    End Sub

    '' Headline header clicked
    '' Order all number of Headines minus feed groups if found.
    ''
    Private Sub ListView_Headlines_ColumnClick(ByVal sender As System.Object, _
                                               ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
                            Handles ListView_Headlines.ColumnClick

        '' Sort if there are headlines in listview
        If (ListView_Headlines.Items.Count > 0) Then
            ListView_Headlines.BeginUpdate()
            '' Check column change.
            '' If same order is new last and reverse.
            If (m_HeadlinesOrder = SortOrder.Ascending) Then
                ' Any header click flips the order, including a click on a different column than
                ' the last one.
                m_HeadlinesOrder = SortOrder.Descending
            Else
                m_HeadlinesOrder = SortOrder.Ascending
            End If

            '' Save current sort column.
            '' Use temporatry to search again when Feed changed.
            ListView_Headlines.Tag = e.Column

            '' Sort headlines
            S_Headlines_Sort(e.Column, m_HeadlinesOrder, False)

            ListView_Headlines.EndUpdate()
        End If
    End Sub


    Private Sub ListView_Headlines_KeyDown(ByVal sender As System.Object, _
                                           ByVal e As System.Windows.Forms.KeyEventArgs) _
                            Handles ListView_Headlines.KeyDown

        ' Stop then Start restarts the timer interval, so each key press postpones the save tick.
        Timer_SaveFeedData.Stop()
        Timer_SaveFeedData.Start()

        boolKeyHeadlinesPressed = True
        boolKeyFeedsPressed = False

        If (e.KeyCode = Keys.Space) Then
            If (ListView_Headlines.SelectedItems.Count > 0) Then

                '' Select next unread headline
                For Each curItem As ListViewItem In ListView_Headlines.Items

                    ' Finds the first item after the first selected one whose image is 5, the
                    ' unread image set by S_Headlines_MarkAllAsUnread. There is no wrap to the
                    ' top; with no later unread headline, nothing changes.
                    If (curItem.Index > ListView_Headlines.SelectedItems(0).Index) Then
                        If (curItem.Index < ListView_Headlines.Items.Count) Then
                            If (ListView_Headlines.Items(curItem.Index).ImageIndex() = IMAGE_UNREAD) Then
                                S_Headlines_Select(ListView_Headlines.Items(curItem.Index).SubItems(HEADLINE_MD5_SUBITEM).Text(), False)
                                Exit For
                            End If
                        End If
                    End If
                Next

            End If
        ElseIf (e.KeyCode = Keys.Return) Then
            '' User pressed enter key
            '' Open Headline in browser
            MenuItem_H_OpenInBrowser.PerformClick()

        ElseIf (e.KeyCode = Keys.Delete) Then
            S_Headlines_Delete()
        End If
    End Sub

    Private Sub ListView_Headlines_KeyUp(ByVal sender As System.Object, _
                                         ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles ListView_Headlines.KeyUp
        boolKeyHeadlinesPressed = True
        boolKeyFeedsPressed = False
    End Sub

    Private Sub ListView_Headlines_MouseDown(ByVal sender As System.Object, _
                                             ByVal e As System.Windows.Forms.MouseEventArgs) _
                             Handles ListView_Headlines.MouseDown

        Timer_SaveFeedData.Stop()
        Timer_SaveFeedData.Start()

        ' Called directly with the MouseEventArgs so the right-button test in the selection
        ' handler can see which button was pressed. The SelectedIndexChanged event itself passes
        ' plain EventArgs.
        ListView_Headlines_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub ListView_Headlines_MouseUp(ByVal sender As System.Object, _
                                           ByVal e As System.Windows.Forms.MouseEventArgs) _
                            Handles ListView_Headlines.MouseUp
        ' Limits the context-menu flag to the press that set it.
        m_bCMClicked = False
    End Sub

    Private Sub TreeView_Feeds_KeyDown(ByVal sender As System.Object, _
                                       ByVal e As System.Windows.Forms.KeyEventArgs) _
                            Handles TreeView_Feeds.KeyDown
        Timer_SaveFeedData.Stop()
        Timer_SaveFeedData.Start()

        boolKeyFeedsPressed = True
        boolKeyHeadlinesPressed = False

        If (e.KeyCode = Keys.Delete) Then
            MenuItem_F_Delete.PerformClick()
        ElseIf (e.KeyCode = Keys.F2) Then
            S_Feeds_RenameFeed(True)
        End If
    End Sub

    Private Sub TreeView_Feeds_KeyUp(ByVal sender As System.Object, _
                                     ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles TreeView_Feeds.KeyUp
        boolKeyFeedsPressed = True
        boolKeyHeadlinesPressed = False

        '' Selection moved with the keyboard
        If (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Left OrElse _
            e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Home OrElse e.KeyCode = Keys.End OrElse _
            e.KeyCode = Keys.PageUp OrElse e.KeyCode = Keys.PageDown) Then
            S_Feeds_CheckChange(F_Feeds_GetSelectedFeed())
        End If
    End Sub

    Private Sub TreeView_Feeds_MouseDown(ByVal sender As System.Object, _
                                         ByVal e As System.Windows.Forms.MouseEventArgs) _
                             Handles TreeView_Feeds.MouseDown

        Timer_SaveFeedData.Stop()
        Timer_SaveFeedData.Start()

        ' The right button selects the node too, so the context menu acts on it.
        Dim curNode As TreeNode = TreeView_Feeds.GetNodeAt(e.X, e.Y)
        If (Not curNode Is Nothing) Then
            TreeView_Feeds.SelectedNode = curNode
            S_Feeds_CheckChange(F_Feeds_GetSelectedFeed())
        End If
    End Sub

    '' Remember open groups for the next start (S_Feeds_ExpandGroup)
    Private Sub TreeView_Feeds_AfterExpand(ByVal sender As System.Object, _
                                           ByVal e As System.Windows.Forms.TreeViewEventArgs) _
                                Handles TreeView_Feeds.AfterExpand
        If (Not e.Node.Tag Is Nothing) Then
            C_RegistryEdit1.S_AddExpanded(CType(e.Node.Tag, String))
            C_RegistryEdit1.S_SaveKeys()
        End If
    End Sub

    Private Sub TreeView_Feeds_AfterCollapse(ByVal sender As System.Object, _
                                             ByVal e As System.Windows.Forms.TreeViewEventArgs) _
                                Handles TreeView_Feeds.AfterCollapse
        If (Not e.Node.Tag Is Nothing) Then
            C_RegistryEdit1.S_DelExpanded(CType(e.Node.Tag, String))
            C_RegistryEdit1.S_SaveKeys()
        End If
    End Sub


    Private Sub ListView_Headlines_SizeChanged(ByVal sender As System.Object, _
                                               ByVal e As System.EventArgs) _
                                    Handles ListView_Headlines.SizeChanged
        '' Get size from MainForm not from ListView
        '' MainForm should not be minimized

        If (boolStarted = True And boolLoadHeadlines = False And _
            boolHeadlinesSizeChange = False And Not Me.WindowState = FormWindowState.Minimized) Then

            ' SizeChanged and Resize both run this same code for one size change. Updating
            ' m_nWidth here makes the second handler skip, so the columns are widened only once.
            If (Me.Width <> m_nWidth) Then

                '' Set new width
                m_nWidth = Me.Width

                ' Spreads the list's growth over six shares: two for the headline column and one
                ' for each other column. Example: going from 600 to 660 pixels gives 10, so
                ' headlines grows by 20 and the other four by 10 each. The Double result is
                ' rounded to Integer, so a change under 4 pixels gives 0.
                Dim intNewWidth As Integer = _
                    (ListView_Headlines.Width - intOldListViewWidth) / 6

                ' When the share is 0, intOldListViewWidth keeps its old value, so small changes
                ' add up until a later resize passes the threshold.
                If (intNewWidth <> 0) Then
                    '' MainForm is changing width - set true
                    boolHeadlinesSizeChange = True

                    ColumnHeader_Headlines.Width += intNewWidth * 2
                    ColumnHeader_ReceivedDates.Width += intNewWidth
                    ColumnHeader_PublishedDates.Width += intNewWidth
                    ColumnHeader_Author.Width += intNewWidth
                    ColumnHeader_Comments.Width += intNewWidth

                    '' Save new sizes in registry
                    S_System_SaveFormSizesToRegistry()

                    '' Set new width
                    intOldListViewWidth = ListView_Headlines.Width

                    '' MainForm is ready - set back to false
                    boolHeadlinesSizeChange = False
                End If
            End If
        End If
    End Sub

    Private Sub ListView_Headlines_Resize(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                    Handles ListView_Headlines.Resize
        '' Get size from MainForm not from ListView
        '' MainForm should not be minimized

        If (boolStarted = True And boolLoadHeadlines = False And _
            boolHeadlinesSizeChange = False And Not Me.WindowState = FormWindowState.Minimized) Then

            If (Me.Width <> m_nWidth) Then

                '' Set new width
                m_nWidth = Me.Width

                Dim intNewWidth As Integer = _
                    (ListView_Headlines.Width - intOldListViewWidth) / 6

                If (intNewWidth <> 0) Then
                    '' MainForm is changing width - set true
                    boolHeadlinesSizeChange = True

                    ColumnHeader_Headlines.Width += intNewWidth * 2
                    ColumnHeader_ReceivedDates.Width += intNewWidth
                    ColumnHeader_PublishedDates.Width += intNewWidth
                    ColumnHeader_Author.Width += intNewWidth
                    ColumnHeader_Comments.Width += intNewWidth

                    '' Save new sizes in registry
                    S_System_SaveFormSizesToRegistry()

                    '' Set new width
                    intOldListViewWidth = ListView_Headlines.Width

                    '' MainForm is ready - set back to false
                    boolHeadlinesSizeChange = False
                End If
            End If
        End If
    End Sub

    '' Select by MD5 hash
    Public Sub S_Headlines_Select(ByVal strMD5 As String, ByVal boolMultiple As Boolean)

        ' An empty key does nothing. With boolMultiple False, every other item is unselected
        ' during the scan. Every item whose key matches exactly is selected.
        If (strMD5.Length > 0) Then
            Dim intCurItem As Integer
            Dim curItem As ListViewItem

            For Each curItem In ListView_Headlines.Items
                intCurItem = curItem.Index

                '' Are multiple items selected already unselect
                If (boolMultiple = False) Then
                    If (ListView_Headlines.Items(intCurItem).Selected = True) Then

                        '' Unselect
                        ListView_Headlines.Items(intCurItem).Selected = False
                    End If
                End If

                If (curItem.SubItems(HEADLINE_MD5_SUBITEM).Text.Equals(strMD5)) Then
                    ListView_Headlines.Items(intCurItem).Focused = True
                    ListView_Headlines.Items(intCurItem).EnsureVisible()
                    ListView_Headlines.Items(intCurItem).Selected = True
                End If
            Next
        End If
    End Sub

    '' Set correct column sort order and column.
    Private Sub S_Headlines_SetSortColumn()

        ' Runs only when the "Selected" option is non-empty. The defaults are column 3, sorted as
        ' DATE, in ascending order.
        If (Common.C_RegistryEdit1.getStringOption("Selected", "").Length > 0) Then
            Dim curFeed As C_GetFeedData = F_Feeds_GetSelectedFeed()

            If (Not curFeed Is Nothing) Then

                '' Set HeadlinesTitle
                S_Headlines_UpdateLabel(curFeed)

                If (curFeed.Count > 0) Then

                    '' Set sort order and column
                    ListView_Headlines.BeginUpdate()

                    If (Common.C_RegistryEdit1.getIntOption("HeadlinesSortDesc", 0) = 1) Then
                        m_HeadlinesOrder = SortOrder.Descending
                    Else
                        m_HeadlinesOrder = SortOrder.Ascending
                    End If

                    ListView_Headlines.Tag = Common.C_RegistryEdit1.getIntOption("HeadlinesSortColumn", 3)
                    S_Headlines_Sort(Common.C_RegistryEdit1.getIntOption("HeadlinesSortColumn", 3), m_HeadlinesOrder, False)
                    ListView_Headlines.EndUpdate()
                End If
            End If
        End If
    End Sub

    '' Sort Headlines
    Private Sub S_Headlines_Sort(ByVal column As Integer, _
                                 ByVal order As SortOrder, _
                                 ByVal boolTitle As Boolean)
        ' Tag 0 to 5 always sorts; 6 sorts only when a tree node is selected. Any other value does
        ' nothing and saves nothing.
        If (CInt(ListView_Headlines.Tag) = 0 OrElse _
            CInt(ListView_Headlines.Tag) = 1 OrElse _
            CInt(ListView_Headlines.Tag) = 2 OrElse _
            CInt(ListView_Headlines.Tag) = 3 OrElse _
            CInt(ListView_Headlines.Tag) = 4 OrElse _
            CInt(ListView_Headlines.Tag) = 5 OrElse _
            (CInt(ListView_Headlines.Tag) = 6 AndAlso Not TreeView_Feeds.SelectedNode Is Nothing)) Then

            Dim curFeed As C_GetFeedData = F_Feeds_GetSelectedFeed()

            If (Not curFeed Is Nothing) Then

                ' The column index maps to the sort key, so this list must follow the column order
                ' of ListView_Headlines.
                If (0 = column) Then
                    curFeed.m_strSort = "READ"
                ElseIf (1 = column) Then
                    curFeed.m_strSort = "IMPORTANCE"
                ElseIf (2 = column) Then
                    curFeed.m_strSort = "TITLE"
                ElseIf (3 = column) Then
                    curFeed.m_strSort = "DATE"
                ElseIf (4 = column) Then
                    curFeed.m_strSort = "PUBDATE"
                ElseIf (5 = column) Then
                    curFeed.m_strSort = "AUTHOR"
                ElseIf (6 = column) Then
                    curFeed.m_strSort = "COMMENTS"
                End If

                If (order = SortOrder.Descending) Then
                    curFeed.m_strDir = "DESC"
                Else
                    curFeed.m_strDir = "ASC"
                End If

                curFeed.m_bUpdateOverview = True

                ' With an empty list, the sort key is still stored but no sort runs.
                If ListView_Headlines.Items.Count > 0 Then
                    curFeed.S_SortHeadlines()
                End If

            End If

            ' Runs even when no feed is selected.
            S_Headlines_LoadHeadlinesList(curFeed, boolTitle)

            '' Write back to settings file
            Common.C_RegistryEdit1.S_AddKeyValue("HeadlinesSortColumn", CInt(ListView_Headlines.Tag))
            Common.C_RegistryEdit1.S_AddKeyValue("HeadlinesSortDesc", CInt(IIf(m_HeadlinesOrder = SortOrder.Descending, 1, 0)))
            Common.C_RegistryEdit1.S_SaveKeys()
        End If
    End Sub

    Private Sub S_Headlines_MarkAllAsRead()
        Dim curFeed As C_GetFeedData = F_Feeds_GetSelectedFeed()

        ' With nothing selected, every feed is marked read.
        If (curFeed Is Nothing) Then
            Common.C_FeedEdit1.S_MarkAllFeedsAsRead(True)

            S_Feeds_MarkAllAsUnread(Nothing)
        ElseIf (TypeOf (curFeed) Is C_GetFeedGroupData) Then
            '' Mark all items in feed group to read
            curFeed.S_MarkAllAsRead(True)

            '' Update feed count
            S_Headlines_UpdateLabel(curFeed)
            S_Feeds_UpdateNumberUnreadHeadlines(curFeed)
        Else
            Dim item As ListViewItem

            ' Only a single feed restyles the list items here; for a group, the list items are
            ' left as they are.
            For Each item In ListView_Headlines.Items

                '' Set to mark as read
                item.Font = Common.FontHeadlinesRead

                Dim curHeadline As C_Headline = _
                    curFeed.F_GetHeadline(item.SubItems(HEADLINE_MD5_SUBITEM).Text)

                If (Not curHeadline Is Nothing) Then
                    ' Importance 1 keeps the important color even when read. A headline that is
                    ' not found takes the read color.
                    If (curHeadline.m_nImportance = ImportanceType.IMPORTANT) Then
                        item.ForeColor = Common.FontColorHeadlinesImportant
                    Else
                        item.ForeColor = Common.FontColorHeadlinesRead
                    End If
                Else
                    item.ForeColor = Common.FontColorHeadlinesRead
                End If

                item.ImageIndex = IMAGE_READ
            Next

            '' Mark the feed as read and update the feed title,
            '' changes to regular font to indicate there are no unread items.
            curFeed.S_MarkAllAsRead(True)

            '' Update feed count
            S_Headlines_UpdateLabel(curFeed)
            S_Feeds_UpdateNumberUnreadHeadlines(curFeed)
        End If

        '' Save feed data
        boolSaveFeedData = False
        Common.C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath())
    End Sub

    Private Sub S_Headlines_MarkAllAsUnread()
        Dim curFeed As C_GetFeedData = F_Feeds_GetSelectedFeed()


        If (curFeed Is Nothing) Then
            Common.C_FeedEdit1.S_MarkAllFeedsAsRead(False)

            S_Feeds_MarkAllAsUnread(Nothing)
        ElseIf (TypeOf (curFeed) Is C_GetFeedGroupData) Then
            '' Mark all items in feed group to unread
            curFeed.S_MarkAllAsRead(False)

            '' Update feed count
            S_Headlines_UpdateLabel(curFeed)
            S_Feeds_UpdateNumberUnreadHeadlines(curFeed)
        Else
            Dim item As ListViewItem

            For Each item In ListView_Headlines.Items

                '' Set to unread
                item.Font = Common.FontHeadlinesUnread

                Dim curHeadline As C_Headline = curFeed.F_GetHeadline(item.SubItems(HEADLINE_MD5_SUBITEM).Text)

                If (Not curHeadline Is Nothing) Then
                    If (curHeadline.m_nImportance = ImportanceType.IMPORTANT) Then
                        item.ForeColor = Common.FontColorHeadlinesImportant
                    Else
                        item.ForeColor = Common.FontColorHeadlinesUnread
                    End If
                Else
                    item.ForeColor = Common.FontColorHeadlinesUnread
                End If

                ' Image 5 is the unread image that the Space key search looks for.
                item.ImageIndex = IMAGE_UNREAD
            Next

            '' Mark the feed as unread and update the feed title.
            curFeed.S_MarkAllAsRead(False)

            '' Update feed count
            S_Headlines_UpdateLabel(curFeed)
            S_Feeds_UpdateNumberUnreadHeadlines(curFeed)
        End If

        '' Save feed data
        boolSaveFeedData = False
        Common.C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath())
    End Sub

    '' Change Headline mark to important
    Private Sub S_Headlines_MarkAsImportant(ByVal item As ListViewItem, _
                                            ByVal hd As C_Headline, _
                                            ByVal boolChangeColor As Boolean)
        ' SubItems(1) is the importance column, the one sorted as IMPORTANCE.
        Dim icon As ListViewItem.ListViewSubItem = item.SubItems(IMPORTANCE_SUBITEM)

        ' Importance 1 means important. A read important headline gets the important font; an
        ' unread one keeps the unread font so it still stands out as unread.
        If (hd.m_nImportance = ImportanceType.IMPORTANT) Then
            If (hd.m_bRead = True) Then
                item.Font = Common.FontHeadlinesImportant
            Else
                item.Font = Common.FontHeadlinesUnread
            End If
            item.ForeColor = Common.FontColorHeadlinesImportant

            '' Update subitem
            icon.ForeColor = Color.Red
            icon.Font = New Font(item.Font, item.Font.Style Or FontStyle.Bold)
            icon.Text = "!"
        Else
            ' With boolChangeColor False, only the "!" is cleared; the font and color stay as set.
            If (boolChangeColor) Then
                If (hd.m_bRead = True) Then
                    item.Font = Common.FontHeadlinesRead
                    item.ForeColor = Common.FontColorHeadlinesRead
                Else
                    item.Font = Common.FontHeadlinesUnread
                    item.ForeColor = Common.FontColorHeadlinesUnread
                End If

            End If

            '' Update subitem
            icon.Text = ""
        End If
    End Sub
End Class
