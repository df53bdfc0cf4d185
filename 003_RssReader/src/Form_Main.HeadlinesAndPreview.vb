Imports System.Web
Imports System.Xml.Serialization
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Headlines : Headlines list & preview methods & events "

    'session vars

    Private Sub S_Headlines_ClearHistory(ByVal Feed As C_GetFeedData)
        ' nListItems holds the count returned by one F_ClearHeadlines call and nRemoved totals
        ' them; the view is refreshed and the data saved only when that total is positive.
        Dim nListItems, nRemoved As Integer

        nListItems = 0
        nRemoved = 0

        ' A Nothing feed means every feed, and that path runs only after the user confirms with
        ' Yes.
        If Feed Is Nothing Then
            If MsgBox("Are you sure to clear history of ALL your feeds?", MsgBoxStyle.YesNo, "RssReader - clear history") = MsgBoxResult.Yes Then
                ' C_FeedEdit1 is enumerated as DictionaryEntry pairs whose values are the feeds.
                For Each item As DictionaryEntry In C_FeedEdit1
                    Feed = CType(item.Value, C_GetFeedData)

                    nListItems = Feed.F_ClearHeadlines
                    ' Only positive counts are added, so a zero or negative return never lowers
                    ' the total.
                    If nListItems > 0 Then
                        nRemoved = nRemoved + nListItems
                    End If
                Next

                If nRemoved > 0 Then
                    ' Headline rows get the headline URL as their Tag, while the placeholder
                    ' message row gets none, so an existing placeholder is left in place here.
                    If ListView_Headlines.Items.Count > 0 AndAlso ListView_Headlines.Items.Item(0).Tag IsNot Nothing Then
                        ListView_Headlines.Items.Clear()
                    End If
                    S_Feeds_LoadMyFeedsTree()
                    C_FeedEdit1.F_MyFeedUpdateHTMLfile()
                    AxWebBrowser_Preview.Refresh2()

                    ' The flag is cleared just before the explicit save, whereas
                    ' S_Headlines_Delete sets it True instead of saving.
                    boolSaveFeedData = False
                    C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
                End If

            End If
        Else
            ' For a group, only the feeds in its m_childs collection are cleared, and the counts
            ' and label are then refreshed for the group itself.
            If TypeOf (Feed) Is C_GetFeedGroupData Then
                'clear group history 
                For Each item As DictionaryEntry In CType(Feed, C_GetFeedGroupData).m_childs
                    Dim echild As C_GetFeedData
                    echild = CType(item.Value, C_GetFeedData)

                    nListItems = echild.F_ClearHeadlines
                    If nListItems > 0 Then
                        nRemoved = nRemoved + nListItems
                    End If
                Next

                If nRemoved > 0 Then
                    S_Feeds_LoadMyFeedsTree()

                    If ListView_Headlines.Items.Count > 0 AndAlso ListView_Headlines.Items.Item(0).Tag IsNot Nothing Then
                        ListView_Headlines.Items.Clear()
                    End If

                    Dim groupData As C_GetFeedGroupData
                    groupData = CType(Feed, C_GetFeedGroupData)

                    S_Feeds_UpdateNumberUnreadHeadlines(groupData)
                    S_Headlines_UpdateLabel(groupData)
                    groupData.F_GroupUpdateHTMLfile()
                    AxWebBrowser_Preview.Refresh2()

                    boolSaveFeedData = False
                    C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
                End If

            Else
                'clear feed history
                nRemoved = Feed.F_ClearHeadlines
                ' In the single-feed case the list is cleared unconditionally, without the Tag
                ' check used for groups and all feeds.
                If nRemoved > 0 Then
                    ListView_Headlines.Items.Clear()
                    S_Headlines_UpdateLabel(Feed)
                    S_Feeds_UpdateNumberUnreadHeadlines(Feed)
                    Feed.F_FeedUpdateHTMLfile()
                    AxWebBrowser_Preview.Refresh2()

                    boolSaveFeedData = False
                    C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes every selected headline from the selected feed, reloads the list and reselects the
    ''' row at the old position. Example: with 5 headlines and index 4 selected, Count becomes 4, 3
    ''' &lt; 4, so index 3 (the new last row) is selected. With nothing selected, Item(0) throws and
    ''' the Catch shows the error.
    ''' </summary>
    Private Sub S_Headlines_Delete()
        Dim Feed As C_GetFeedData
        Dim nIndex As Integer
        Dim Headline As C_Headline

        Try

            ' The index is read before the list is reloaded, because reloading clears the
            ' selection.
            nIndex = ListView_Headlines.SelectedItems.Item(0).Index
            Feed = F_Feeds_GetSelectedFeed()
            For Each itemSel As ListViewItem In ListView_Headlines.SelectedItems
                Feed.F_DeleteHeadline(itemSel.SubItems(HEADLINE_MD5_SUBITEM).Text)
            Next

            ' boolTitle is False so the label is not touched here; it is updated further down once
            ' the feed has its final count.
            S_Headlines_LoadHeadlinesList(Feed, False)
            If Feed.Count > 0 And (Feed.Count - 1) < nIndex Then
                nIndex = nIndex - 1
            End If
            If Feed.Count > 0 Then
                Headline = Feed.F_GetHeadlineAt(nIndex)
                ' The key is built with the same MD5 expression as the list's hash column, so
                ' S_Headlines_Select can match the row.
                S_Headlines_Select(New System.Text.UnicodeEncoding().GetString(New MD5CryptoServiceProvider().ComputeHash(New System.Text.UnicodeEncoding().GetBytes(Headline.m_strTitle + Headline.m_strDescription + Headline.m_strURL))), False)
            End If
            S_Preview_CreateHTMLFile(Feed)
            ' The data is only flagged for saving here rather than written immediately.
            boolSaveFeedData = True

            S_Headlines_UpdateLabel(Feed)
            S_Feeds_UpdateNumberUnreadHeadlines(Feed)

        Catch ex As Exception
            MsgBox("Can't delete headline" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    '-----------------------------------------------------------------------------------
    ' Name:     S_Headlines_LoadHeadlinesList
    ' purpose:  all headlines will be loaded in listview
    '           headlines will be filtered
    '-----------------------------------------------------------------------------------
    Public Sub S_Headlines_LoadHeadlinesList(ByVal feed As C_GetFeedData, ByVal boolTitle As Boolean)
        ' Set for the whole load and cleared after the Try block, so it is reset even when an
        ' error has been caught.
        boolLoadHeadlines = True
        Dim nListViewItems As Integer
        Dim i As Integer
        Dim boolFilter As Boolean
        Dim Headline As C_Headline
        Dim nDateDiff As Integer
        Dim headlineDate As Date
        Dim valuesitem As ListViewItem
        Try
            ' EndUpdate in Finally resumes drawing even when filling the list fails.
            ListView_Headlines.BeginUpdate()
            ListView_Headlines.Items.Clear()

            ' Until startup has finished, the passed feed is ignored and the feed named by the
            ' "Selected" registry option is loaded instead.
            If Not boolStarted Then
                feed = F_Feeds_GetFeed(C_RegistryEdit1.getStringOption("Selected", ""))
            End If

            If Not feed Is Nothing Then
                If boolTitle = True Then S_Headlines_UpdateLabel(feed)
                If Not TreeView_Feeds.SelectedNode Is Nothing Then


                    'check if node is not group: otherwise no headlines
                    If Not TreeView_Feeds.SelectedNode.Parent Is Nothing Then

                        For i = 0 To feed.Count - 1
                            Headline = feed.F_GetHeadlineAt(i)
                            boolFilter = False
                            'start with filtering

                            If intTypeFilter > filterType.ALL Then
                                Select Case intTypeFilter
                                    Case filterType.NEW
                                        If Headline.m_bNew = False Then boolFilter = True
                                    Case filterType.LATEST_UNREAD
                                        If Headline.m_bRead Then boolFilter = True
                                    Case filterType.FLAGGED_ITEM
                                        If Headline.m_nImportance = False Then boolFilter = True
                                    Case filterType.UNREAD
                                        If Headline.m_bRead = False Then boolFilter = True
                                End Select
                            End If
                            ' intDateFilterMin is a maximum age in minutes. The WEEK value is
                            ' replaced by the minutes elapsed since today's midnight: at 14:30
                            ' this gives 870, so headlines older than 870 minutes are hidden.
                            nDateDiff = intDateFilterMin
                            If nDateDiff = dateFilter.WEEK Then
                                nDateDiff = DateDiff(DateInterval.Minute, New Date(Year(Now), Month(Now), Microsoft.VisualBasic.DateAndTime.Day(Now)), Now)
                            End If
                            ' Only values above ALL_DATES apply a date filter.
                            If nDateDiff > dateFilter.ALL_DATES Then
                                Try
                                    ' A date string that cannot be converted falls back to Now,
                                    ' giving an age of 0, so such headlines always pass the date
                                    ' filter.
                                    headlineDate = CType(Headline.m_strDate, Date)
                                Catch
                                    headlineDate = Now
                                End Try

                                If DateDiff(DateInterval.Minute, headlineDate, Now) > nDateDiff Then boolFilter = True
                            End If
                            If boolFilter = False Then
                                ' The keyword test is a case-insensitive substring search on the
                                ' HTML-decoded title (with &apos; turned into an apostrophe first)
                                ' and description. The headline is hidden only when neither
                                ' contains the keyword.
                                If strKeyWoordFilter.Length > 0 Then
                                    If HttpUtility.HtmlDecode(Headline.m_strTitle.Replace("&apos;", "'")).ToLower.IndexOf(strKeyWoordFilter.ToLower) < 0 And _
                                        HttpUtility.HtmlDecode(Headline.m_strDescription).ToLower.IndexOf(strKeyWoordFilter.ToLower) < 0 Then boolFilter = True
                                End If
                            End If

                            If boolFilter = False Then
                                valuesitem = New ListViewItem

                                ' With this True, every sub-item cell takes the item's font and
                                ' color set below.
                                valuesitem.UseItemStyleForSubItems = True

                                ' Styles are applied in increasing precedence: read state sets
                                ' font, color and icon, "new" overrides font and color, and
                                ' "important" overrides both. The icon always stays from the read
                                ' state, so an unread, new, important headline gets the important
                                ' style with IMAGE_UNREAD.
                                If Headline.m_bRead Then
                                    valuesitem.Font = FontHeadlinesRead
                                    valuesitem.ForeColor = FontColorHeadlinesRead
                                    valuesitem.ImageIndex = IMAGE_READ
                                Else
                                    valuesitem.Font = FontHeadlinesUnread
                                    valuesitem.ForeColor = FontColorHeadlinesUnread
                                    valuesitem.ImageIndex = IMAGE_UNREAD
                                End If

                                If Headline.m_bNew Then
                                    valuesitem.Font = FontHeadlinesNew
                                    valuesitem.ForeColor = FontColorHeadlinesNew
                                End If

                                If Headline.m_nImportance = ImportanceType.IMPORTANT Then
                                    valuesitem.Font = FontHeadlinesImportant
                                    valuesitem.ForeColor = FontColorHeadlinesImportant
                                End If

                                ' The first sub-item is blank; then come title, date, pubDate,
                                ' author, comments and the MD5 key of title+description+URL.
                                valuesitem.SubItems.Add("")
                                valuesitem.SubItems.Add(HttpUtility.HtmlDecode(Headline.m_strTitle.Replace("&apos;", "'")))
                                valuesitem.SubItems.Add(Headline.m_strDate)
                                valuesitem.SubItems.Add(Headline.m_strPubDate)
                                valuesitem.SubItems.Add(HttpUtility.HtmlDecode(Headline.m_strAuthor))
                                valuesitem.SubItems.Add(HttpUtility.HtmlDecode(Headline.m_strComments))
                                valuesitem.SubItems.Add(New System.Text.UnicodeEncoding().GetString(New MD5CryptoServiceProvider().ComputeHash(New System.Text.UnicodeEncoding().GetBytes(Headline.m_strTitle + Headline.m_strDescription + Headline.m_strURL))))

                                ' The URL in Tag is also what lets S_Headlines_ClearHistory tell
                                ' headline rows from the placeholder.
                                valuesitem.Tag = Headline.m_strURL
                                valuesitem.Focused = True

                                S_Headlines_MarkAsImportant(valuesitem, Headline, False)
                                ListView_Headlines.Items.Add(valuesitem)

                                nListViewItems = nListViewItems + 1
                            End If
                        Next

                    End If
                End If
            End If

            ' With no rows, every context menu item is disabled and a single message row is added;
            ' otherwise every item is enabled, and boolHeadlinesContextMenu records the state.
            If nListViewItems = 0 Then
                'no headlines in this feed
                For Each item As Object In ContextMenu_Headlines.MenuItems
                    item.Enabled = False
                    boolHeadlinesContextMenu = False
                Next
                Dim strMessage As String
                strMessage = ""
                ' Any active type, date or keyword filter gives the filter message. Without
                ' filters, a missing or group feed reads "No feed selected" and an empty feed
                ' reads "No headlines found".
                If intDateFilterMin > dateFilter.DISABLED Or strKeyWoordFilter.Length > 0 Or intTypeFilter > filterType.ALL Then
                    strMessage = "No headlines found with this type, date filter and/or keyword"
                Else
                    If feed Is Nothing OrElse TypeOf (feed) Is C_GetFeedGroupData Then
                        strMessage = "No feed selected"
                    Else
                        strMessage = "No headlines found in this feed"
                    End If
                End If
                ' The placeholder row has no Tag and no hash column.
                valuesitem = New ListViewItem
                valuesitem.Font = FontHeadlinesRead
                valuesitem.ForeColor = FontColorHeadlinesRead
                valuesitem.SubItems.Add("")
                valuesitem.SubItems.Add(strMessage)
                valuesitem.Focused = True

                Me.ListView_Headlines.Items.Add(valuesitem)
            Else
                'nListViewItems <> 0 : enable context menu
                For Each item As Object In ContextMenu_Headlines.MenuItems
                    item.Enabled = True
                    boolHeadlinesContextMenu = True
                Next

            End If

        Catch ex As Exception
            MsgBox("Can't update headline window" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
        Finally
            ListView_Headlines.EndUpdate()
        End Try
        boolLoadHeadlines = False
    End Sub

    ''' <summary>
    ''' Shows the feed title with the unread count in parentheses when it is above zero, e.g. "News
    ''' (3)"; with no unread headlines only the title is shown.
    ''' </summary>
    Public Sub S_Headlines_UpdateLabel(ByVal Feed As C_GetFeedData)
        Me.Label_HeadlinesFeed.Text = Feed.m_strTitle
        Dim nUnread As Integer
        nUnread = Feed.F_GetUnread
        If nUnread > 0 Then
            Me.Label_HeadlinesFeed.Text = Me.Label_HeadlinesFeed.Text & " (" & nUnread & ")"
        End If
    End Sub

#Region "Preview"
    ' <summary>
    ' Fires when progress updates while downloading a page
    ' </summary>
    ' <param name="sender"></param>
    ' <param name="e"></param>
    Private Sub AxWebBrowser_Preview_ProgressChange(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_ProgressChangeEvent) Handles AxWebBrowser_Preview.ProgressChange
        ' Maximum is set first so that the progress is checked against the new range. A progress
        ' outside it, such as -1 when the page is done, leaves the bar as it is.
        Progressbar1.Maximum = e.progressMax
        If e.progress >= Progressbar1.Minimum And e.progress <= Progressbar1.Maximum Then
            Progressbar1.Value = e.progress
        End If
    End Sub

    ' <summary>
    ' holds status text
    ' </summary>
    ' <param name="sender"></param>
    ' <param name="e"></param>
    Private Sub AxWebBrowser_Preview_StatusTextChange(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_StatusTextChangeEvent) Handles AxWebBrowser_Preview.StatusTextChange
        ' The status text is copied only while the browser's StatusBar property is True.
        If AxWebBrowser_Preview.StatusBar Then
            StatusText.Text = e.text
        End If
    End Sub

    ''' <summary>
    ''' Restores focus after the preview has navigated. A pending filter flag takes priority over
    ''' the keyboard flags; only one flag is handled per navigation, checked in the order type,
    ''' date, keyword, and each is cleared once used so focus moves back only once.
    ''' </summary>
    Private Sub AxWebBrowser_Preview_NavigateComplete2(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NavigateComplete2Event) Handles AxWebBrowser_Preview.NavigateComplete2
        If boolFilterType = False And boolFilterDate = False And boolFilterKeyword = False Then
            If boolKeyFeedsPressed = True Then
                If TreeView_Feeds.Focus = False Then TreeView_Feeds.Focus()
                boolKeyFeedsPressed = False
            ElseIf boolKeyHeadlinesPressed = True Then
                If ListView_Headlines.Focus = False Then ListView_Headlines.Focus()
                boolKeyHeadlinesPressed = False
            End If
        Else
            'focus headlines combo box after filtering
            If boolFilterType = True Then
                ComboBox_TypeFilter.Focus()
                boolFilterType = False
            ElseIf boolFilterDate = True Then
                ComboBox_DateFilter.Focus()
                boolFilterDate = False
            ElseIf boolFilterKeyword = True Then
                TextBox_Keyword.Focus()
                boolFilterKeyword = False
            End If
        End If

    End Sub

    Private Sub AxWebBrowser_Preview_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AxWebBrowser_Preview.GotFocus
        'cancel keyboard events
        Try
            ' Moves focus into the loaded document's window. When no HTML document is loaded the
            ' cast or call fails, and the error is ignored.
            CType(AxWebBrowser_Preview.Document, mshtml.IHTMLDocument2).parentWindow.focus()
        Catch
        End Try
    End Sub

    ' <summary>
    ' This function is used when the user clicks on a link within this browser object
    ' </summary>
    ' <param name="sender"></param>
    ' <param name="e"></param>
    Private Sub AxWebBrowser_Preview_NewWindow2(ByVal sender As System.Object, ByVal e As AxSHDocVw.DWebBrowserEvents2_NewWindow2Event) Handles AxWebBrowser_Preview.NewWindow2
        'open links in internal browser
        If intBrowser = browser.INTERNAL Then
            Dim Browser As New Form_Browser
            Browser.AxWebBrowser1.RegisterAsBrowser = True
            e.ppDisp = Browser.AxWebBrowser1.Application
        End If

    End Sub

#End Region

    Public Shared Sub S_System_OpenInBrowser(ByVal strAddress As String)
        'std. use iexplore.exe
        Try
            ' In INTERNAL mode the address itself is started, so the shell picks the handler; in
            ' any other mode IExplore.exe is started with the address as argument. Any failure is
            ' shown together with the URL.
            If intBrowser = browser.INTERNAL Then
                Process.Start(strAddress)
            Else
                Process.Start("IExplore.exe", strAddress)
            End If
        Catch ex As Exception
            MsgBox("Can't open browser with URL " & strAddress & vbNewLine & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites HTML\default.css under the startup folder. A custom sheet import takes priority
    ''' over the preset. StyleSheet values 1 to 4 import a bundled sheet, and other positive values
    ''' leave the file empty. With neither set, rules are built from the preview font and color
    ''' settings.
    ''' </summary>
    Public Sub S_System_WriteStyleSheet()
        Dim nPos As Integer = 0
        Try

            Dim writer As TextWriter = File.CreateText(Application.StartupPath & "\HTML\default.css")
            If C_RegistryEdit1.getIntOption("StyleSheet", 0) > 0 Or C_RegistryEdit1.getBooleanOption("CustomStyleSheet", False) Then
                If C_RegistryEdit1.getBooleanOption("CustomStyleSheet", False) = False Then
                    Select Case C_RegistryEdit1.getIntOption("StyleSheet", 0)
                        Case 1 'blue
                            writer.WriteLine("@import url('blue.css');")
                        Case 2 'green
                            writer.WriteLine("@import url('green.css');")
                        Case 3 'grey
                            writer.WriteLine("@import url('grey.css');")
                        Case 4 'two column
                            writer.WriteLine("@import url('two_column.css'); ")
                    End Select
                Else
                    writer.WriteLine("@import url('" & C_RegistryEdit1.getStringOption("CustomStyleSheetFile", "") & "'); ")
                End If
            Else
                Dim boldFeedTitle, boldDetails, boldDescription, boldHeadlineTitle, boldLinks As String

                boldFeedTitle = "Normal"
                If FontPreviewFeedTitle.Bold = True Then boldFeedTitle = "Bold"
                boldHeadlineTitle = "Normal"
                If FontPreviewTitle.Bold = True Then boldHeadlineTitle = "Bold"
                boldDetails = "Normal"
                If FontPreviewDetails.Bold = True Then boldDetails = "Bold"
                boldDescription = "Normal"
                If FontPreviewDescription.Bold = True Then boldDescription = "Bold"
                boldLinks = "Normal"
                If FontPreviewLinks.Bold = True Then boldLinks = "Bold"


                ' nPos records the last rule reached, so the error message shows which step
                ' failed.
                nPos = 1
                writer.WriteLine("body { background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & " }")
                nPos = 2
                writer.WriteLine("a { color: " & ColorTranslator.ToHtml(FontColorPreviewLinks) & "; background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & "; text-decoration: none; }")
                nPos = 3
                writer.WriteLine("a:hover { color: Blue; background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & "; text-decoration: underline; }")
                nPos = 4
                writer.WriteLine("a:active { color: Black; background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & "; text-decoration: underline; }")
                nPos = 5
                writer.WriteLine("a:visited { color: Black; background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & "; text-decoration: underline; }")
                nPos = 6
                writer.WriteLine(".feed { margin-bottom: 5px; }")
                nPos = 7
                ' Font sizes become Int(Size)+5 pixels, e.g. 9.75 gives 14px;
                ' ColorTranslator.ToHtml writes a color name or #RRGGBB.
                writer.WriteLine(".feedtitle { color: " & ColorTranslator.ToHtml(FontColorPreviewFeedTitle) & "; background-color: " & ColorTranslator.ToHtml(FontBgColorPreviewFeedTitle) & "; font-family: '" & FontPreviewFeedTitle.Name & "'; font-size: " & Int(FontPreviewFeedTitle.Size) + 5 & "px; font-weight: " & boldFeedTitle & "; padding: 5px; }")
                nPos = 8
                writer.WriteLine(".feedimage { background-color: " & ColorTranslator.ToHtml(FontBgColorPreviewFeedTitle) & "; padding: 5px; }")
                nPos = 9
                writer.WriteLine(".headline { }")

                nPos = 10
                writer.WriteLine(".headlinetitle { font-family: '" & FontPreviewTitle.Name & "'; font-size: " & Int(FontPreviewTitle.Size) + 5 & "px; color: " & ColorTranslator.ToHtml(FontColorPreviewTitle) & "; background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & "; font-weight: " & boldHeadlineTitle & "; padding-left: 10px; margin-bottom: 5px; }")
                nPos = 11
                writer.WriteLine(".headlinedescription { font-family: '" & FontPreviewDescription.Name & "'; font-size: " & Int(FontPreviewDescription.Size) + 5 & "px; color: " & ColorTranslator.ToHtml(FontColorPreviewDescription) & "; background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & "; font-weight: " & boldDescription & ";padding-left: 10px; margin-bottom: 5px; clear: both; }")
                nPos = 12
                ' Details use +3 instead of +5, so they are rendered two pixels smaller than the
                ' other text at the same font size.
                writer.WriteLine(".headlinedetails { font-family: '" & FontPreviewDetails.Name & "'; font-size: " & Int(FontPreviewDetails.Size) + 3 & "px; color: " & ColorTranslator.ToHtml(FontColorPreviewDetails) & "; background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & "; font-weight: " & boldDetails & "; margin-top: 5px; padding-right: 5px; float: right; }")
                nPos = 13
                writer.WriteLine(".headlinelink { font-family: '" & FontPreviewLinks.Name & "'; font-size: " & Int(FontPreviewLinks.Size) + 5 & "px; color: " & ColorTranslator.ToHtml(FontColorPreviewLinks) & "; background-color: " & ColorTranslator.ToHtml(FontBgColorPreview) & "; font-weight: " & boldLinks & ";padding-left: 10px; margin-bottom: 15px; clear: both;}")
                nPos = 14
            End If
            writer.Close()
        Catch ex As Exception
            MsgBox("Error: " & nPos & " Can't write style sheet" & vbNewLine & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Regenerates and shows the preview. With no feed, the combined page is rebuilt and shown, or
    ''' the start page if no feeds exist. With a feed, the current date filter is copied into it,
    ''' its group or feed page is rebuilt, and that page is loaded.
    ''' </summary>
    Private Sub S_Preview_CreateHTMLFile(ByVal Feed As C_GetFeedData)
        If Feed Is Nothing Then
            C_FeedEdit1.F_MyFeedUpdateHTMLfile()
            If (C_FeedEdit1.Count = 0) Then
                S_Preview_LoadHTMLFile(F_System_GetStartPage)
            Else
                S_Preview_LoadHTMLFile(C_FeedEdit1.F_MyFeedsHTMLfile)
            End If
        Else
            Feed.m_nDateFilterMin = intDateFilterMin
            If TypeOf (Feed) Is C_GetFeedGroupData Then
                Dim groupData As C_GetFeedGroupData
                groupData = CType(Feed, C_GetFeedGroupData)
                ' With no feeds, the group page is not rebuilt and the start page is loaded here
                ' and again just below.
                If (C_FeedEdit1.Count = 0) Then
                    S_Preview_LoadHTMLFile(Me.F_System_GetStartPage)
                Else
                    groupData.F_GroupUpdateHTMLfile()
                End If
            Else
                Feed.F_FeedUpdateHTMLfile()
            End If

            If (C_FeedEdit1.Count = 0) Then
                S_Preview_LoadHTMLFile(F_System_GetStartPage)
            Else
                S_Preview_LoadHTMLFile(Feed.F_GetHTMLfile(False))
            End If

        End If

        ' Setting Enabled and then calling Stop and Start restarts the flush timer's interval from
        ' zero after every preview change.
        Me.Timer_FlushMemory.Enabled = True
        Me.Timer_FlushMemory.Stop()
        Me.Timer_FlushMemory.Start()
    End Sub

    Private Sub S_Preview_LoadHTMLFile(Optional ByVal strFeedPage As String = "")
        Try
            If strFeedPage Is Nothing Then
                MsgBox("Please, select a headline first", 0, "RssReader")
                AxWebBrowser_Preview.Navigate2(F_System_GetStartPage)
            Else
                If File.Exists(strFeedPage) = True Then
                    AxWebBrowser_Preview.Navigate2(strFeedPage)
                Else
                    If strFeedPage.ToLower.StartsWith("http://") = True Then
                        AxWebBrowser_Preview.Navigate2(strFeedPage)
                    Else
                        AxWebBrowser_Preview.Navigate2(F_System_GetStartPage)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error occured while showing page: " & strFeedPage)
            AxWebBrowser_Preview.Navigate2(F_System_GetStartPage)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only after startup and while boolTypeFilter is False. It sets boolFilterType so the
    ''' navigation handler returns focus to this combo, and disables the date filter controls for
    ''' the NEW type.
    ''' </summary>
    Private Sub ComboBox_TypeFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_TypeFilter.SelectedIndexChanged
        If boolStarted = True And boolTypeFilter = False Then
            boolFilterType = True
            intTypeFilter = CType(ComboBox_TypeFilter.SelectedItem, UpdateItem).m_nValue
            If intTypeFilter = filterType.NEW Then
                Me.Label_DateFilter.Enabled = False
                Me.ComboBox_DateFilter.Enabled = False
            Else
                Me.Label_DateFilter.Enabled = True
                Me.ComboBox_DateFilter.Enabled = True
            End If
            Dim Feed As C_GetFeedData
            Feed = F_Feeds_GetSelectedFeed()
            S_Headlines_LoadHeadlinesList(Feed, False)
            S_Preview_CreateHTMLFile(Feed)

            ' The new filter value is stored as a key and then written out by S_SaveKeys.
            C_RegistryEdit1.S_AddKeyValue("TypeFilter", intTypeFilter)
            C_RegistryEdit1.S_SaveKeys()

        End If
    End Sub

#End Region

End Class
