Imports Microsoft.Win32
Imports RssReader

' The main window's event handlers, raised through its controls and menus on the form as Main
' starts it: the store in storage.xml, the options in the registry, the start-up timer run.
Public Class HandlerTests

    ''' <summary>
    ''' The feed URL also serves as the feed's key in both the tree and the store, as
    ''' F_Feeds_GetTreeNode(FEED_URL) and F_GetFeedWithURL(FEED_URL) show below.
    ''' </summary>
    Private Const FEED_URL As String = "http://127.0.0.1:9/news.xml"

    ''' <summary>
    ''' Reads an option straight from the current user's registry key, so a test checks what a
    ''' handler wrote rather than what it holds in memory; a value name that isn't there reads as an
    ''' empty string.
    ''' </summary>
    Private Shared Function F_Option(ByVal strName As String) As String
        Return CStr(Registry.CurrentUser.OpenSubKey("Software\Gartelor\RssReader").GetValue(strName, ""))
    End Function

    ' Stores a feed with two headlines, "Group one" holding a feed, and an empty group; sets the
    ' options a plain start needs; then starts the reader and waits for its start-up timer.
    Private Shared Function F_Start(Optional ByVal strURL As String = FEED_URL, Optional ByVal strBrowser As String = "0") As Form_Main
        ' Only the mail test passes Browser "1"; every other caller keeps "0". The count 2 given
        ' for the first feed matches the two headlines "News 1" and "News 2" that the tests expect
        ' once it is selected, and the "(2)" that the renaming test expects at the end of its
        ' label.
        Return F_StartReader({F_NewFeed(strURL, "News feed", "News", 2, ""),
                              F_Group("Group one", "", F_NewFeed("http://127.0.0.1:9/child.xml", "Child feed", "News", 1, "")),
                              New C_GetFeedGroupData("Empty group", "")},
                             {"Sound", "0"}, {"ShowPopupG", "False"}, {"Browser", strBrowser})
    End Function

    ' Raises a control's event the way the control itself does, through its protected On... method.
    Private Shared Sub S_Raise(ByVal control As Control, ByVal strMethod As String, ByVal e As EventArgs)
        ' The method is looked up by name and by the exact runtime type of e, so a MouseEventArgs
        ' finds OnMouseDown(MouseEventArgs); Invoke then runs the control's handlers on the
        ' calling thread, with no window message involved.
        control.GetType().GetMethod(strMethod, ALL, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    Private Shared Sub S_MouseDown(ByVal form As Form_Main, ByVal node As TreeNode, ByVal button As MouseButtons)
        ' EnsureVisible comes first so that the node has on-screen bounds; the click point lies 2
        ' pixels inside the node's top-left corner, so a handler that looks up the node at the
        ' mouse point finds this one.
        node.EnsureVisible()
        S_Raise(F_Get(form, "TreeView_Feeds"), "OnMouseDown", New MouseEventArgs(button, 1, node.Bounds.X + 2, node.Bounds.Y + 2, 0))
    End Sub

    <Fact>
    Public Sub TreeMouseDown_SelectsTheNodeUnderTheMouseAndShowsIt()
        F_RunClosingDialogs(Sub()
                                Dim form As Form_Main = F_Start()
                                Dim tree As TreeView = F_Get(form, "TreeView_Feeds")
                                ' The right button selects too, so that the feed menu acts on the node.
                                S_MouseDown(form, form.F_Feeds_GetTreeNode(FEED_URL), MouseButtons.Right)
                                ' The node's Tag holds the feed URL, so the selection is checked
                                ' by key rather than by label text.
                                Assert.Equal(FEED_URL, CStr(tree.SelectedNode.Tag))
                                ' The tree's context menu is expected to be swapped to the feed
                                ' menu when a feed node is clicked.
                                Assert.Same(F_Get(form, "ContextMenu_Feed"), tree.ContextMenu)
                                ' Selecting the feed also fills the headline list with its two
                                ' stored headlines, in order.
                                Assert.Equal({"News 1", "News 2"}, F_Titles(form))
                                form.Dispose()
                            End Sub)
    End Sub

    <Fact>
    Public Sub TreeKeys_ArrowsShowTheNewSelectionF2RenamesDeleteDeletes()
        F_RunClosingDialogs(Sub()
                                Dim form As Form_Main = F_Start()
                                Dim tree As TreeView = F_Get(form, "TreeView_Feeds")
                                ' Setting SelectedNode directly changes the selection without
                                ' showing it; the key-up for Down is what must bring its headlines
                                ' up.
                                tree.SelectedNode = form.F_Feeds_GetTreeNode(FEED_URL)
                                S_Raise(tree, "OnKeyUp", New KeyEventArgs(Keys.Down))
                                Assert.Equal({"News 1", "News 2"}, F_Titles(form))

                                ' F2 turns label editing on for the tree and leaves the selected
                                ' node's text unchanged until an edit ends.
                                S_Raise(tree, "OnKeyDown", New KeyEventArgs(Keys.F2))
                                Assert.True(tree.LabelEdit)
                                Assert.Equal("News feed", tree.SelectedNode.Text)
                                ' EndEdit(True) cancels the edit, so the feed keeps its label for
                                ' the rest of the test.
                                tree.SelectedNode.EndEdit(True)

                                ' An empty group goes without a question.
                                tree.SelectedNode = form.F_Feeds_GetTreeNode("Empty group")
                                ' Delete must remove the group from the tree and from the store;
                                ' both are checked through lookups by the group's title.
                                S_Raise(tree, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                                Assert.Null(form.F_Feeds_GetTreeNode("Empty group"))
                                Assert.Null(F_Common("C_FeedEdit1").F_GetFeedWithURL("Empty group"))
                                form.Dispose()
                            End Sub)
    End Sub

    <Fact>
    Public Sub AfterLabelEdit_RenamesFeedAndGroupAndTheNamesSurviveSaveAndLoad()
        F_RunClosingDialogs(Sub()
                                Dim form As Form_Main = F_Start()
                                Dim tree As TreeView = F_Get(form, "TreeView_Feeds")
                                Dim feedNode As TreeNode = form.F_Feeds_GetTreeNode(FEED_URL)
                                tree.SelectedNode = feedNode
                                ' The rename item starts the edit that AfterLabelEdit ends; the
                                ' event is raised directly because no real edit box runs here.
                                F_Get(form, "MenuItem_F_Rename").PerformClick()
                                S_Raise(tree, "OnAfterLabelEdit", New NodeLabelEditEventArgs(feedNode, "Renamed feed"))
                                ' The label keeps the count suffix, "Renamed feed" plus " (2)" for
                                ' the two headlines, and label editing is turned off again.
                                Assert.Equal("Renamed feed (2)", feedNode.Text)
                                Assert.False(tree.LabelEdit)

                                ' An edit left without a new name puts the old text back.
                                F_Get(form, "MenuItem_F_Rename").PerformClick()
                                ' A Nothing label is what NodeLabelEditEventArgs carries when an
                                ' edit ends with no change.
                                S_Raise(tree, "OnAfterLabelEdit", New NodeLabelEditEventArgs(feedNode, Nothing))
                                Assert.Equal("Renamed feed (2)", feedNode.Text)

                                ' A group is keyed by its title: the key and the tree node's Tag follow it.
                                Dim groupNode As TreeNode = form.F_Feeds_GetTreeNode("Group one")
                                tree.SelectedNode = groupNode
                                F_Get(form, "MenuItem_G_RenameGroup").PerformClick()
                                S_Raise(tree, "OnAfterLabelEdit", New NodeLabelEditEventArgs(groupNode, "Group, two"))
                                ' The comma in "Group, two" becomes an underscore in the key,
                                ' giving "Group_ two"; only the Tag is checked here, not the node
                                ' text.
                                Assert.Equal("Group_ two", CStr(groupNode.Tag))
                                form.Dispose()

                                ' The form is disposed first; clearing the shared store and
                                ' reloading it from the storage path then shows what reached the
                                ' file, not what stayed in memory.
                                Dim store As Object = F_Common("C_FeedEdit1")
                                store.Clear()
                                store.F_LoadXMLFeedList(F_StoragePath())
                                ' Only the plain title is stored; the " (2)" suffix belongs to the
                                ' node label alone.
                                Assert.Equal("Renamed feed", store.F_GetFeedWithURL(FEED_URL).m_strTitle)
                                ' The old group key is gone, and the renamed group still holds its
                                ' one child feed.
                                Assert.Null(store.F_GetFeedWithURL("Group one"))
                                Assert.Equal(1, store.F_GetFeedWithURL("Group_ two").m_childs.Count)
                            End Sub)
    End Sub

    <Fact>
    Public Sub ExpandingAGroupIsRememberedForTheNextStart()
        F_RunClosingDialogs(Sub()
                                Dim form As Form_Main = F_Start()
                                Dim groupNode As TreeNode = form.F_Feeds_GetTreeNode("Group one")
                                groupNode.Expand()
                                ' Each expand and collapse is written to the Expanded option at
                                ' once, as a comma-separated list of group keys, and is checked
                                ' right after each call.
                                Assert.Contains("Group one", F_Option("Expanded").Split(","c))
                                groupNode.Collapse()
                                Assert.DoesNotContain("Group one", F_Option("Expanded").Split(","c))
                                ' The group is expanded again before disposing, so the restart
                                ' below finds it in the option.
                                groupNode.Expand()
                                form.Dispose()

                                ' The shared store is cleared so that the new window can't reuse
                                ' the groups held in memory.
                                F_Common("C_FeedEdit1").Clear()
                                form = F_ShowReader()
                                Assert.True(form.F_Feeds_GetTreeNode("Group one").IsExpanded)
                                ' The empty group was never expanded, so it must start collapsed.
                                Assert.False(form.F_Feeds_GetTreeNode("Empty group").IsExpanded)
                                form.Dispose()
                            End Sub)
    End Sub

    <Fact>
    Public Sub TrayMenu_TogglesStoreSoundAndPopupAndOpenShowsTheWindow()
        F_RunClosingDialogs(Sub()
                                Dim form As Form_Main = F_Start()
                                ' The sound item switches between the stored values "0" (checked)
                                ' and "2" (unchecked), and each click updates the shared intSound
                                ' and the registry together.
                                F_Get(form, "MenuItem_S_SoundOn").PerformClick()
                                Assert.False(CBool(F_Get(form, "MenuItem_S_SoundOn").Checked))
                                Assert.Equal(2, CInt(F_Common("intSound")))
                                Assert.Equal("2", F_Option("Sound"))
                                F_Get(form, "MenuItem_S_SoundOn").PerformClick()
                                Assert.True(CBool(F_Get(form, "MenuItem_S_SoundOn").Checked))
                                Assert.Equal("0", F_Option("Sound"))

                                ' The popup item's check mark is the inverse of ShowPopupG:
                                ' unchecking writes "True" and checking writes "False".
                                F_Get(form, "MenuItem_S_ShowPopup").PerformClick()
                                Assert.False(CBool(F_Get(form, "MenuItem_S_ShowPopup").Checked))
                                Assert.Equal("True", F_Option("ShowPopupG"))
                                F_Get(form, "MenuItem_S_ShowPopup").PerformClick()
                                Assert.True(CBool(F_Get(form, "MenuItem_S_ShowPopup").Checked))
                                Assert.Equal("False", F_Option("ShowPopupG"))

                                form.S_System_MinimizeToSystemTray(False)
                                ' After the window is sent to the tray, the Open item is expected
                                ' to make it visible again.
                                F_Get(form, "MenuItem_S_OpenRssReader").PerformClick()
                                Assert.True(form.Visible)
                                form.Dispose()
                            End Sub)
    End Sub

    <Fact>
    Public Sub HeadlineMenu_DeletesPrintsMailsAndOpensOptions()
        Dim strFolder As String = F_NewFolder()
        ' The external browser that the program starts for a mailto: address: a script that logs it.
        File.WriteAllText(Path.Combine(strFolder, "IExplore.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & strFolder & "/mail.log""" & vbLf)
        ' chmod +x makes the script runnable; WaitForExit ensures the bit is set before the
        ' program can start it.
        Process.Start("chmod", "+x " & Path.Combine(strFolder, "IExplore.exe")).WaitForExit()
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The folder goes first on PATH so that its script is found before any other program of
        ' that name; the old PATH is put back in the Finally.
        Environment.SetEnvironmentVariable("PATH", strFolder & ":" & strPath)
        Try
            F_RunClosingDialogs(Sub()
                                    ' Browser "1" is the option value under which the mail item
                                    ' starts the external program.
                                    Dim form As Form_Main = F_Start(FEED_URL, "1")
                                    ' A left click selects the feed and fills the headline list.
                                    S_MouseDown(form, form.F_Feeds_GetTreeNode(FEED_URL), MouseButtons.Left)
                                    ' The second headline is selected, so the mail below is for
                                    ' "News 2", as the log read at the end shows.
                                    F_Get(form, "ListView_Headlines").Items(1).Selected = True
                                    F_Get(form, "MenuItem_H_EmailToFriend").PerformClick()
                                    ' Mark as important marks the selected one; then a right click on a plain one,
                                    ' where the button goes down before the selection changes, offers Mark again.
                                    Dim list As ListView = F_Get(form, "ListView_Headlines")
                                    F_Get(form, "MenuItem_H_MarkAsImportant").PerformClick()
                                    list.Items(1).Selected = False
                                    S_Raise(list, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                                    list.Items(0).Selected = True
                                    S_Raise(list, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                                    F_Get(form, "MenuItem_H_MarkAsImportant").PerformClick()
                                    ' Both headlines end with importance 1, which shows that the
                                    ' second click marked "News 1" rather than acting on the state
                                    ' of the earlier selection.
                                    Assert.Equal({1, 1}, form.F_Feeds_GetSelectedFeed().Cast(Of C_Headline)().Select(Function(h) h.m_nImportance).ToArray())
                                    F_Get(form, "ListView_Headlines").Items(1).Selected = False
                                    F_Get(form, "ListView_Headlines").Items(0).Selected = True
                                    ' With only item 0 selected, Delete removes "News 1" from both
                                    ' the list and the feed itself.
                                    F_Get(form, "MenuItem_H_Delete").PerformClick()
                                    Assert.Equal({"News 2"}, F_Titles(form))
                                    Assert.Equal(1, form.F_Feeds_GetSelectedFeed().Count)

                                    F_Get(form, "MenuItem_H_Print").PerformClick()
                                    ' Printing is checked through the scripts sent to the preview
                                    ' control, not through a printer.
                                    Dim scripts As List(Of String) = F_Get(form, "AxWebBrowser_Preview").Scripts
                                    Assert.Contains("window.print();", scripts)

                                    ' The closed-dialog list is cleared so that only the two
                                    ' options windows count: one opened from the headline menu and
                                    ' one from the main menu, each closing with the same title.
                                    ClosedDialogs.Clear()
                                    F_Get(form, "MenuItem_H_Options").PerformClick()
                                    F_Get(form, "MenuItem_Options").PerformClick()
                                    Assert.Equal({"RssReader - options", "RssReader - options"}, ClosedDialogs)
                                    form.Dispose()
                                End Sub)
            ' The script runs as a separate process, so the test waits up to 10 seconds, in 100 ms
            ' steps, for its log before reading it.
            Dim limit As Date = Now.AddSeconds(10)
            While Not File.Exists(Path.Combine(strFolder, "mail.log")) AndAlso Now < limit
                Threading.Thread.Sleep(100)
            End While
            ' The mailto address has an empty recipient, the headline title as subject and its
            ' link as body, each percent-encoded: the space becomes %20, and the link's ":" and
            ' "/" become %3A and %2F.
            Assert.Equal("mailto:?subject=News%202&body=http%3A%2F%2Fnews.example%2F2", File.ReadAllText(Path.Combine(strFolder, "mail.log")).Trim())
        Finally
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
    End Sub

    <Fact>
    Public Sub Options_ShowsPopupAlwaysKeepsTheStyleSheetOnACancelledBrowseAndOkSavesAll()
        Dim reg As RssReader.C_RegistryEdit = F_Common("C_RegistryEdit1")
        ' The options are written before the window opens, so it loads a popup period of -1, shown
        ' as "Always", and a custom style sheet path.
        S_SaveOptions(reg, {"PopupPeriod", "-1"}, {"CustomStyleSheet", "True"}, {"CustomStyleSheetFile", "/tmp/my.css"})
        Try
            F_RunClosingDialogs(Sub()
                                    Dim options As New Form_Options
                                    options.Show()
                                    Assert.Equal("Always", F_Get(options, "ComboBox_PopupPeriod").Text)
                                    ' The file dialog is cancelled as soon as its loop runs.
                                    options.BeginInvoke(New Action(Sub()
                                                                       ' The one open modal form is taken as the file
                                                                       ' dialog; setting DialogResult before Close makes
                                                                       ' its ShowDialog return Cancel.
                                                                       Dim dialog As Form = Application.OpenForms.Cast(Of Form)().First(Function(f) f.Modal)
                                                                       dialog.DialogResult = DialogResult.Cancel
                                                                       dialog.Close()
                                                                   End Sub))
                                    ' OnClick is raised directly, so Browse runs on this thread
                                    ' and blocks in its dialog until the queued callback above
                                    ' closes it.
                                    S_Raise(F_Get(options, "Button_Browse"), "OnClick", EventArgs.Empty)
                                    ' A cancelled browse keeps the earlier file path in the text
                                    ' box.
                                    Assert.Equal("/tmp/my.css", F_Get(options, "TextBox_CustomStyleSheetFile").Text)
                                    F_Get(options, "CheckBox_BrowserStatus").Checked = False
                                    ' Ok writes every field at once, including the unchanged
                                    ' period and path, and the cleared BrowserStatus box as
                                    ' "False".
                                    F_Get(options, "Button_Ok").PerformClick()
                                    Assert.Equal("-1", F_Option("PopupPeriod"))
                                    Assert.Equal("/tmp/my.css", F_Option("CustomStyleSheetFile"))
                                    Assert.Equal("False", F_Option("BrowserStatus"))
                                End Sub)
        Finally
            ' The Finally puts back the values that the other tests expect, whether or not the
            ' window test passed.
            S_SaveOptions(reg, {"PopupPeriod", "60"}, {"CustomStyleSheet", "False"}, {"CustomStyleSheetFile", ""}, {"BrowserStatus", "True"})
        End Try
    End Sub

    <Fact>
    Public Sub FeedMenuGetNewHeadlines_ChecksTheSelectedFeedAndEnablesItsItemsAgain()
        ' The feed now has a third headline; the next request fails.
        Dim strURL As String = "http://127.0.0.1:" & F_Serve(F_FeedXml("News feed", "News", 3, ""), Nothing) & "/news.xml"
        F_RunClosingDialogs(Sub()
                                Dim form As Form_Main = F_Start(strURL)
                                F_Common("C_RegistryEdit1").S_AddKeyValue("ShowPopupG", "True")
                                ' Popups are turned on and the shared sound value is set to 2
                                ' after start-up, through the registry and by reflection on the
                                ' Common module's field, so the check runs with both.
                                GetType(Form_Main).Assembly.GetType("RssReader.Common").GetField("intSound").SetValue(Nothing, 2)
                                S_MouseDown(form, form.F_Feeds_GetTreeNode(strURL), MouseButtons.Right)
                                F_Get(form, "MenuItem_F_GetNewFeedHeadlines").PerformClick()
                                ' The item is disabled while the check runs on the worker; S_Join
                                ' waits for that worker before the counts are read.
                                Assert.False(CBool(F_Get(form, "MenuItem_F_GetNewFeedHeadlines").Enabled))
                                S_Join(form, "m_tw2")
                                ' After the check the feed holds 3 headlines, and both check items
                                ' are enabled again.
                                Assert.Equal(3, form.F_Feeds_GetSelectedFeed().Count)
                                Assert.True(CBool(F_Get(form, "MenuItem_F_GetNewFeedHeadlines").Enabled))
                                Assert.True(CBool(F_Get(form, "MenuItem_S_GetAllNewHeadlines").Enabled))
                                ' A failed check marks the feed's node.
                                F_Get(form, "MenuItem_F_GetNewFeedHeadlines").PerformClick()
                                S_Join(form, "m_tw2")
                                ' The second request gets the failing reply, so the node's color
                                ' must become the shared failed color.
                                Assert.Equal(F_Common("FontColorFeedsFailed"), form.F_Feeds_GetTreeNode(strURL).ForeColor)
                                ' With My feeds selected there is no feed to check, and the check (the
                                ' worker's body, here on this thread) ends without an error.
                                Dim tree As TreeView = F_Get(form, "TreeView_Feeds")
                                tree.SelectedNode = tree.Nodes(0)
                                ' Calling the shared method directly runs it synchronously, so the
                                ' assertion after it needs no join.
                                Form_Main.S_GetNewFeedHeadlines(form)
                                Assert.True(CBool(F_Get(form, "MenuItem_F_GetNewFeedHeadlines").Enabled))
                                form.Dispose()
                            End Sub)
    End Sub

    <Fact>
    Public Sub FeedMenuGetNewHeadlines_OnAGroupPopsUpTheNewHeadlinesOfEachFeed()
        ' The first feed that the group's check takes has a second headline, the last one none new.
        Dim strFirst As String = "?"
        ' strFirst starts as "?", which no path ends with, so every request gets one headline
        ' until strFirst is set; each reply uses the request path as its headline prefix, so a
        ' second headline for /a.xml is titled "/a.xml 2".
        Dim strURL As String = "http://127.0.0.1:" & F_Serve(Function(strPath, n) F_FeedXml("Feed", strPath, If(strFirst.EndsWith(strPath), 2, 1), strPath))
        F_RunClosingDialogs(Sub()
                                Dim form As Form_Main = F_StartReader({F_Group("Group", "", F_NewFeed(strURL & "/a.xml", "A", "/a.xml", 1, "/a.xml"),
                                                                                      F_NewFeed(strURL & "/b.xml", "B", "/b.xml", 1, "/b.xml"))},
                                                                      {"Sound", "2"}, {"ShowPopupG", "False"})
                                ' The group's first child key is the feed whose next reply carries
                                ' the second headline; stripping the server part from that key
                                ' gives the prefix the server used, such as "/a.xml".
                                strFirst = CType(Form_Main.F_Feeds_GetFeed("Group"), C_GetFeedGroupData).m_childs.Keys.Cast(Of String)().First()
                                S_MouseDown(form, form.F_Feeds_GetTreeNode("Group"), MouseButtons.Left)
                                F_Get(form, "MenuItem_F_GetNewFeedHeadlines").PerformClick()
                                S_Join(form, "m_tw2")
                                Dim popup As ListBox = F_Get(F_Common("FormPopup"), "ListBox_NewHeadlines")
                                ' Only that first feed's new headline reaches the popup; the other
                                ' feed's reply repeats its one stored headline.
                                Assert.Equal({strFirst.Substring(strURL.Length) & " 2"}, popup.Items.Cast(Of C_Headline)().Select(Function(h) h.m_strTitle).ToArray())
                                ' The group stays shown as a group.
                                Assert.Equal({"No feed selected"}, F_Titles(form))
                                form.Dispose()
                            End Sub)
    End Sub

    <Fact>
    Public Sub Check_PopsUpTheNewHeadlinesOfThisCheckOnly_AndSavesThem()
        ' Each check finds one more headline.
        Dim strURL As String = "http://127.0.0.1:" & F_Serve(F_FeedXml("News feed", "News", 3, ""), F_FeedXml("News feed", "News", 4, "")) & "/news.xml"
        F_RunClosingDialogs(Sub()
                                Dim form As Form_Main = F_Start(strURL)
                                Dim popup As ListBox = F_Get(F_Common("FormPopup"), "ListBox_NewHeadlines")
                                For Each strNew As String In {"News 3", "News 4"}
                                    ' Each round starts a background check and joins its m_tw
                                    ' worker; the popup must list only that round's headline, so
                                    ' "News 3" is gone from it in the second round.
                                    form.S_Headlines_BackgroundCheckForNewHeadlines(False, Nothing)
                                    S_Join(form, "m_tw")
                                    Assert.Equal({strNew}, popup.Items.Cast(Of C_Headline)().Select(Function(h) h.m_strTitle).ToArray())
                                    ' The storage file must already hold the new title after each
                                    ' check, with the form still open.
                                    Assert.Contains("<title>" & strNew & "</title>", File.ReadAllText(F_StoragePath()))
                                Next
                                form.Dispose()
                            End Sub)
    End Sub

End Class
