' Downloads a directory of available feeds, lists them in a check-box list view and adds the
' checked ones that are not yet known to the main form. Load fetches a first XML document, follows
' its Latest/Link address to a second document, and turns each complete rssreader/feeds/item into
' a row: checked if Form_Main.F_Feeds_GetFeed finds its URL, otherwise unchecked and marked "New".
' Button_Add hands each checked, still unknown URL to F_GetFeed, which validates it through
' C_FeedEdit1.F_CheckFeed, creates the group if needed, puts the feed into the main form's tree
' and saves storage.xml. The boolStart flag lets code change check boxes without ItemCheck
' reacting, and Timer1 re-checks rows the user tries to uncheck. FormMain must be set before Add
' is used, because F_GetFeed and Button_Add_Click call into it.
Option Explicit On 

Imports System.Threading

Public Class Form_AddFavoriteFeed
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Written by F_GetFeed with the result of F_CheckFeed, and also reused as a scratch variable
    ''' by Load, Select all and ItemCheck for their lookups, so its value is whatever the last
    ''' lookup or check produced.
    ''' </summary>
    Public Feed As C_GetFeedData
    Private m_thread As System.Threading.Thread
    Private m_load As Load_Thread
    ''' <summary>
    ''' Set for the length of Button_Add_Click so that a second Add click made while the first is
    ''' still running does not start another add pass.
    ''' </summary>
    Private boolAddStarted As Boolean = False
    ''' <summary>
    ''' Bundles the arguments for F_GetFeed so it can be called from Run. Run discards both the
    ''' returned feed and any exception.
    ''' </summary>
    Private Class Load_Thread
        Private m_form As Form_AddFavoriteFeed

        Private m_strGroup As String
        Private m_strURL As String
        Private m_UseAuthentication As Boolean
        Private m_strUserName As String
        Private m_strPassword As String

        Public Sub New(ByVal form As Form_AddFavoriteFeed, ByVal strGroup As String, ByVal strURL As String, ByVal boolUseAuthentication As Boolean, ByVal strUserName As String, ByVal strPassword As String)
            m_form = form
            m_strGroup = strGroup
            m_strURL = strURL
            m_UseAuthentication = boolUseAuthentication
            m_strUserName = strUserName
            m_strPassword = strPassword
        End Sub

        Public Sub Run()
            Try
                m_form.F_GetFeed(m_form, m_strGroup, m_strURL, m_UseAuthentication, m_strUserName, m_strPassword)
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Main form that receives added feeds and groups; F_GetFeed and Button_Add_Click dereference
    ''' it, so it has to be assigned before the user can press Add.
    ''' </summary>
    Public FormMain As Form_Main
    ''' <summary>
    ''' True while code, not the user, is changing check boxes; ListView_Feeds_ItemCheck does
    ''' nothing while it is set.
    ''' </summary>
    Private boolStart As Boolean
    ''' <summary>
    ''' Row index handed from ItemCheck to Timer1_Tick. Load and Button_Add_Click declare their own
    ''' local intIndex, which hides this field inside those methods.
    ''' </summary>
    Private intIndex As Integer

    ''' <summary>
    ''' Each fetch and lookup stage is nested inside the previous one. A failure at any stage closes
    ''' the wait window, shows its numbered message (1 to 5 in order of the stages) and closes this
    ''' form, so the list is only filled when every stage succeeds.
    ''' </summary>
    Private Sub Form_AddFavoriteFeed_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        boolStart = True
        Dim boolOk As Boolean

        Dim FormWait As New Form_Wait
        FormWait.Show()
        FormWait.Label_Message.Text = "Loading feeds, one moment...."
        FormWait.Label_Message.Refresh()
        ' Add stays disabled until Select all or a user check of a "New" row finds a feed that is
        ' not present yet.
        Button_Add.Enabled = False
        Dim xmlDoc As Xml.XmlDocument
        Dim strText As String
        Dim strProxyURL As String
        Dim strProxyDomain As String
        Dim strProxyUserName As String
        Dim strProxyPassword As String

        strProxyURL = ""
        strProxyDomain = ""
        strText = ""
        ' The first document only has to contain the Latest/Ass and Latest/Link nodes. Ass is
        ' checked for presence, and the text of Link is the address of the actual feed list.
        xmlDoc = F_ReceivePage("http://www.feeds-directory.example/feeds.xml", strText, boolOk, strProxyURL, strProxyDomain)

        If xmlDoc IsNot Nothing Then
            Dim xmlNodeAss As Xml.XmlNode
            Dim xmlNodeLink As Xml.XmlNode
            Dim xmlNodeCurrent As Xml.XmlNode
            Dim xmlNodeCurrent2 As Xml.XmlNode
            Dim xmlNodeCurrent3 As Xml.XmlNode
            xmlNodeAss = xmlDoc.SelectSingleNode("//*/Latest/Ass")

            If xmlNodeAss IsNot Nothing Then
                xmlNodeLink = xmlDoc.SelectSingleNode("//*/Latest/Link")

                If xmlNodeLink IsNot Nothing Then
                    Dim xmlDoc2 As Xml.XmlDocument
                    Dim xmlNode As Xml.XmlNode
                    Dim xmlNodes As Xml.XmlNodeList
                    Dim i As Integer
                    Dim strGroup As String
                    Dim strLanguauge As String
                    Dim strName As String
                    Dim strURL As String
                    Dim intIndex As Integer
                    Dim strFeedURL As String

                    Dim boolOk2 As Boolean
                    Dim strText2 As String
                    Dim strProxyURL2 As String
                    Dim strProxyDomain2 As String
                    Dim strProxyUserName2 As String
                    Dim strProxyPassword2 As String

                    strProxyURL2 = ""
                    strProxyDomain2 = ""
                    xmlDoc2 = F_ReceivePage(xmlNodeLink.InnerText, strText, boolOk2, strProxyURL2, strProxyDomain2)

                    If xmlDoc2 IsNot Nothing Then
                        xmlNodeCurrent = F_GetFirstChild(xmlDoc2)
                        If xmlNodeCurrent Is Nothing Then
                            xmlNodeCurrent = xmlDoc2.FirstChild
                        End If
                        xmlNodeCurrent = xmlDoc2.SelectSingleNode("//rssreader/feeds")

                        If xmlNodeCurrent IsNot Nothing Then
                            ' Only item elements directly under rssreader/feeds are read. Each one
                            ' needs a non-empty language, group, title and link, otherwise it is
                            ' left out of the list.
                            xmlNodes = xmlNodeCurrent.SelectNodes("item")

                            For i = 0 To xmlNodes.Count - 1
                                strLanguauge = F_GetSubNodeText(xmlNodes.Item(i), "language")
                                strGroup = F_GetSubNodeText(xmlNodes.Item(i), "group")
                                strName = F_GetSubNodeText(xmlNodes.Item(i), "title")
                                strURL = F_GetSubNodeText(xmlNodes.Item(i), "link")

                                If strLanguauge.Length > 0 And strGroup.Length > 0 And strName.Length > 0 And strURL.Length > 0 Then
                                    With ListView_Feeds
                                        ' Column layout used by the whole form: Items.Add("")
                                        ' creates subitem 0 for the status text ("", "New",
                                        ' "Added", "Failed"), and the following adds become 1
                                        ' language, 2 group, 3 title and 4 link. Other methods
                                        ' read the group from index 2 and the URL from index 4.
                                        .Items.Add("")
                                        .Items.Item(.Items.Count - 1).SubItems.Add(strLanguauge)
                                        .Items.Item(.Items.Count - 1).SubItems.Add(strGroup)
                                        .Items.Item(.Items.Count - 1).SubItems.Add(strName)
                                        .Items.Item(.Items.Count - 1).SubItems.Add(strURL)
                                    End With
                                End If
                            Next

                            ' boolStart is still True here, so these check changes do not trigger
                            ' the ItemCheck logic.
                            For intIndex = 0 To ListView_Feeds.Items.Count - 1
                                strFeedURL = ListView_Feeds.Items.Item(intIndex).SubItems(4).Text
                                ' A Nothing result is taken to mean the URL is not yet among the
                                ' main form's feeds. Only the exact URL is looked up here, with no
                                ' trailing-slash variant.
                                Feed = Form_Main.F_Feeds_GetFeed(strFeedURL)
                                If Feed IsNot Nothing Then
                                    ListView_Feeds.Items.Item(intIndex).Checked = True
                                Else
                                    ListView_Feeds.Items.Item(intIndex).Checked = False
                                    ListView_Feeds.Items.Item(intIndex).SubItems(0).Text = "New"
                                End If
                            Next
                            ' Counts rows, not items. For example, 10 items with 2 of them missing
                            ' a link give 8.
                            Label_FeedsFound.Text = ListView_Feeds.Items.Count
                            FormWait.Close()
                        Else
                            FormWait.Close()
                            MsgBox("Error 5: error reading feed database, wrong data found", MsgBoxStyle.Critical)
                            Me.Close()
                        End If
                    Else
                        FormWait.Close()
                        MsgBox("Error 4: can't connect to remote feeds database", MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                Else
                    FormWait.Close()
                    MsgBox("Error 3: error reading server versions database, wrong data found", MsgBoxStyle.Critical)
                    Me.Close()
                End If
            Else
                FormWait.Close()
                MsgBox("Error 2: can't connect to remote server versions database", MsgBoxStyle.Critical)
                Me.Close()
            End If
        Else
            FormWait.Close()
            MsgBox("Error 1: can't connect to remote server versions database", MsgBoxStyle.Critical)
            Me.Close()
        End If
        boolStart = False
    End Sub

    ''' <summary>
    ''' Works in two passes over the checked rows. The first pass counts the rows still to add, for
    ''' the progress text. The second pass adds them one by one and writes "Added" or "Failed" into
    ''' column 0.
    ''' </summary>
    Private Sub Button_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Add.Click
        ' Module-level flag that stays True for the whole add run and is cleared again at the end,
        ' whether or not the add branch ran.
        boolAddFeed = True
        Button_Cancel.Text = "Cancel"
        Dim FormWait As New Form_Wait
        FormWait.Show()
        Button_Add.Enabled = False
        Button_SelectAll.Enabled = False
        Button_UnselectAll.Enabled = False
        If Not boolAddStarted Then
            boolAddStarted = True
            ' Before anything is added, the main form's type filter is set to its first entry and
            ' filterType.ALL, and the keyword filter is emptied. The main form's boolTypeFilter
            ' and boolKeywordFilter flags are raised only around these control changes.
            FormMain.boolTypeFilter = True
            FormMain.ComboBox_TypeFilter.SelectedIndex = 0
            intTypeFilter = filterType.ALL
            FormMain.boolTypeFilter = False
            FormMain.boolKeywordFilter = True
            FormMain.TextBox_Keyword.Text = ""
            strKeyWoordFilter = ""
            FormMain.boolKeywordFilter = False
            Dim Feed As C_GetFeedData
            Dim intTelCheck As Integer
            Dim intIndex As Integer
            Dim strGroup As String
            Dim strURL As String
            Dim strURLVariant As String
            Dim strFeedURL As String
            Dim boolOk2 As Boolean
            Dim strGroup2 As String
            Dim strURL2 As String
            Dim strURLVariant2 As String
            intTelCheck = 0
            For intIndex = 0 To ListView_Feeds.Items.Count - 1
                If ListView_Feeds.Items.Item(intIndex).Checked Then
                    strGroup = ListView_Feeds.Items.Item(intIndex).SubItems(2).Text
                    strURL = ListView_Feeds.Items.Item(intIndex).SubItems(4).Text

                    Feed = Form_Main.F_Feeds_GetFeed(strURL)
                    If Feed Is Nothing Then
                        If Microsoft.VisualBasic.Right(strURL, 1) = "/" Then
                            strURLVariant = Microsoft.VisualBasic.Left(strURL, Microsoft.VisualBasic.Len(strURL) - 1)
                            Feed = Form_Main.F_Feeds_GetFeed(strURLVariant)
                        End If
                    End If
                    If Feed Is Nothing Then
                        intTelCheck = intTelCheck + 1
                    End If
                End If
            Next

            ' The lookup is repeated right before each add, so if the same URL appears twice in
            ' the list, the second row is found as existing once the first has been added, and it
            ' is skipped.
            Dim intTelAdd As Integer = 0
            For intIndex = 0 To ListView_Feeds.Items.Count - 1
                If ListView_Feeds.Items.Item(intIndex).Checked Then
                    strGroup2 = ListView_Feeds.Items.Item(intIndex).SubItems(2).Text
                    strURL2 = ListView_Feeds.Items.Item(intIndex).SubItems(4).Text

                    Feed = Form_Main.F_Feeds_GetFeed(strURL2)
                    If Feed Is Nothing Then
                        If Microsoft.VisualBasic.Right(strURL2, 1) = "/" Then
                            strURLVariant2 = Microsoft.VisualBasic.Left(strURL2, Microsoft.VisualBasic.Len(strURL2) - 1)
                            Feed = Form_Main.F_Feeds_GetFeed(strURLVariant2)
                        End If
                    End If
                    If Feed Is Nothing Then
                        intTelAdd = intTelAdd + 1
                        FormWait.Label_Message.Text = "Adding feeds, one moment.... " & intTelAdd & " from " & intTelCheck & " feeds"
                        FormWait.Refresh()
                        boolOk2 = False

                        ' Credentials are never used from this form. F_GetFeed shows its own
                        ' message boxes for each failure, so this loop only marks the row.
                        Feed = F_GetFeed(Me, strGroup2, strURL2, False, "", "")
                        If Feed IsNot Nothing Then
                            ListView_Feeds.Items.Item(intIndex).SubItems(0).Text = "Added"
                        Else
                            ListView_Feeds.Items.Item(intIndex).SubItems(0).Text = "Failed"
                            ' Unchecking the failed row is wrapped in boolStart so that ItemCheck
                            ' does not react to it.
                            boolStart = True
                            ListView_Feeds.Items.Item(intIndex).Checked = False
                            boolStart = False
                        End If

                        Me.Refresh()

                    Else
                        ' Rows whose feed already exists keep their status text and stay checked.
                        Feed = Nothing
                    End If
                End If
            Next
            Label_Status.Text = "Finished"
            Button_Cancel.Text = "Close"
        Else
        End If
        boolAddFeed = False
        Button_SelectAll.Enabled = True
        Button_UnselectAll.Enabled = True
        boolAddStarted = False
        ' The wait window is closed on every path, including when boolAddStarted stopped a second
        ' run.
        FormWait.Close()
    End Sub

    ''' <summary>
    ''' The form parameter supplies the label used for progress and receives the checked feed in its
    ''' Feed field. The function returns the feed that the main form reports as selected after the
    ''' add, or Nothing when validation fails, parsing fails, or an exception stops the add block
    ''' before that selection.
    ''' </summary>
    Public Function F_GetFeed(ByVal form As Form_AddFavoriteFeed, ByVal strGroup As String, ByVal strURL As String, ByVal boolUseAuthentication As Boolean, ByVal strUserName As String, ByVal strPassword As String) As C_GetFeedData
        Dim feedAdded As C_GetFeedData = Nothing
        Dim strError As String = ""
        Dim boolConnectionOK As Boolean = False
        form.Label_Status.Text = "Checking " & strURL
        ' F_CheckFeed returns the feed object and fills strError and boolConnectionOK by
        ' reference; the branches below depend only on these three results.
        form.Feed = C_FeedEdit1.F_CheckFeed(strURL, strError, boolConnectionOK, boolUseAuthentication, strUserName, strPassword)
        ' "wrong url" skips every other message. boolConnectionOK is tested before the error strings, so a
        ' failed check always shows the generic message.
        If strError <> "wrong url" Then
            If boolConnectionOK = False Then
                Beep()
                MsgBox("Feed not found or connection failed", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
            ElseIf strError = "time out" Then
                Beep()
                MsgBox("Feed connection failed time out", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
            ElseIf strError = "rssreader" Then
                MsgBox("This is a RssReader import file, open with import option", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
            ElseIf strError = "opml" Then
                MsgBox("This is a OPML import file, open with import option", MsgBoxStyle.Critical, "RssReader - add a new feed failed")
            ElseIf strError = "xml error" Then
                Beep()
                MsgBox("Feed is not a XML (RSS/Atom) document or contains a XML syntax error", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
            ElseIf strError = "version error" Then
                Beep()
                MsgBox("Feed contains an unexpected RSS or Atom version number", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
            ElseIf strError = "format error" Then
                Beep()
                Dim Form_AddFeedFailed As New Form_AddFeedFailed
                Form_AddFeedFailed.Label_Error.Text = "Feed is not a RSS or Atom feed"
                Form_AddFeedFailed.m_strURL = strURL
                Form_AddFeedFailed.ShowDialog()
            ElseIf strError = "format error" Then
                Beep()
                MsgBox("Feed not found", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
            ElseIf strError <> "ok" Then
                Beep()
                Dim Form_AddFeedFailed As New Form_AddFeedFailed
                Form_AddFeedFailed.Label_Error.Text = "Feed contains a XML syntax error:" & vbCrLf & vbCrLf & strError
                Form_AddFeedFailed.m_strURL = strURL
                Form_AddFeedFailed.ShowDialog()
            ElseIf form.Feed Is Nothing Then
                Beep()
                Dim Form_AddFeedFailed As New Form_AddFeedFailed
                Form_AddFeedFailed.Label_Error.Text = "Feed has not a valid RSS or Atom format"
                Form_AddFeedFailed.m_strURL = strURL
                Form_AddFeedFailed.ShowDialog()
            Else
                If strURL.ToLower.StartsWith("www.") Then
                    strURL = "http://" & strURL
                End If
                form.Feed.F_SetURL(strURL)
                ' A result of -1 from F_Parse is reported to the user as a missing title, and in
                ' that case nothing is added.
                If form.Feed.F_Parse("") <> -1 Then

                    ' A failure to create the group is only reported, and adding the feed
                    ' continues afterwards.
                    If strGroup.Length > 0 Then
                        Try
                            form.Label_Status.Text = "Check if group " & strGroup & "need to be added"
                            form.Label_Status.Refresh()
                            If Not C_FeedEdit1.Contains(strGroup) Then
                                form.Label_Status.Text = "Adding group " & strGroup
                                form.Label_Status.Refresh()
                                FormMain.S_Feeds_AddGroup(strGroup)
                                form.Label_Status.Text = "Group " & strGroup & " added"
                                form.Label_Status.Refresh()
                            Else
                                form.Label_Status.Text = "Group " & strGroup & " allready added"
                                form.Label_Status.Refresh()
                            End If
                        Catch ex As Exception
                            MsgBox("Can't add group " & strGroup & ": " & vbCrLf & ex.Message)
                        End Try
                    End If
                    Dim feedTemp As C_GetFeedData
                    Try
                        ' Both branches together make m_bAutoUpdateTitle equal to the stored
                        ' CheckUpdateTitle option, with False as its default.
                        If C_RegistryEdit1.getBooleanOption("CheckUpdateTitle", False) = False Then
                            form.Feed.m_bAutoUpdateTitle = C_RegistryEdit1.getBooleanOption("CheckUpdateTitle", False)
                        Else
                            form.Feed.m_bAutoUpdateTitle = True
                        End If
                        form.Feed.m_nPopup = -1

                        Try
                            form.Label_Status.Text = "Check for feed icon " & form.Feed.m_strTitle
                            form.Label_Status.Refresh()
                            ' A failed icon check is reported but does not stop the feed from
                            ' being added.
                            form.Feed.F_UpdateIconFile()
                        Catch ex As Exception
                            MsgBox("Can't check for feed icon " & form.Feed.m_strTitle & ": " & vbCrLf & ex.Message)
                        End Try

                        ' The group name is looked up as if it were a feed URL. If the result is a
                        ' group, the feed is stored among that group's children, keyed by its own
                        ' URL, and loaded under the group's tree node. Otherwise it is added at
                        ' the top level.
                        feedTemp = C_FeedEdit1.F_GetFeedWithURL(strGroup)
                        form.Label_Status.Text = "Adding feed " & form.Feed.m_strTitle
                        form.Refresh()
                        If feedTemp IsNot Nothing AndAlso TypeOf feedTemp Is C_GetFeedGroupData Then
                            form.Feed.m_group = CType(feedTemp, C_GetFeedGroupData)
                            CType(feedTemp, C_GetFeedGroupData).m_childs.Add(form.Feed.F_GetFeedURL, form.Feed)
                            FormMain.S_Feeds_LoadFeeds(form.Feed, FormMain.F_Feeds_GetTreeNode(feedTemp.F_GetFeedURL, Nothing))
                        Else
                            C_FeedEdit1.F_AddFeed(form.Feed)
                            FormMain.S_Feeds_LoadFeeds(form.Feed, Nothing)
                        End If
                        ' These flags tell the main form that the feed data changed.
                        ' boolSaveFeedData is cleared because the data is written to storage.xml
                        ' in the startup folder right here.
                        FormMain.boolFeedExist = True
                        FormMain.boolFeedChanged = True
                        FormMain.S_Feeds_SelectFeed(form.Feed, Nothing)
                        ' The return value comes from the main form's selection after
                        ' S_Feeds_SelectFeed, not directly from form.Feed.
                        feedAdded = FormMain.F_Feeds_GetSelectedFeed
                        FormMain.S_Feeds_UpdateNumberUnreadHeadlines(feedAdded)
                        FormMain.boolSaveFeedData = False
                        C_FeedEdit1.F_SaveFeedData(Application.StartupPath & "\storage.xml")
                        form.Label_Status.Text = "Finished adding " & form.Feed.m_strTitle
                        form.Label_Status.Refresh()
                        FormMain.Refresh()
                    Catch ex As Exception
                        ' Any exception in the block above also ends up here, and feedAdded stays
                        ' Nothing unless the exception came after its assignment.
                        MsgBox("Can't add feed " & form.Feed.m_strTitle & ": " & vbCrLf & ex.Message)
                    End Try
                Else
                    Beep()
                    MsgBox("Feed contains no title", MsgBoxStyle.OKOnly, "RssReader - add new feed failed")
                End If
            End If
        Else
            Beep()
            MsgBox("Wrong feed URL", MsgBoxStyle.OKOnly, "RssReader - add new feed failed")
        End If


        Return feedAdded
    End Function

    ''' <summary>
    ''' Aborts the worker thread only when it exists and is still running, then drops both
    ''' references. The form is closed only when boolClose is True.
    ''' </summary>
    Private Sub Terminate_Thread(ByVal boolClose As Boolean)
        If m_thread IsNot Nothing Then
            If m_thread.IsAlive Then
                m_thread.Abort()
                m_thread = Nothing
                m_load = Nothing
            End If
        End If
        If boolClose = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The same button is labelled "Cancel" or "Close" by the other handlers, but in both cases it
    ''' just closes the form.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks every row and enables Add when at least one exact URL is not found in the main form.
    ''' Unlike Add, this check does not try the trailing-slash variant.
    ''' </summary>
    Private Sub Button_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelectAll.Click
        boolStart = True
        Button_Add.Enabled = False
        Dim intIndex As Integer
        Dim strFeedURL As String

        For intIndex = 0 To ListView_Feeds.Items.Count - 1
            ListView_Feeds.Items.Item(intIndex).Checked = True
            strFeedURL = ListView_Feeds.Items.Item(intIndex).SubItems(4).Text

            Feed = Form_Main.F_Feeds_GetFeed(strFeedURL)
            If Feed Is Nothing Then
                Button_Cancel.Text = "Cancel"
                Button_Add.Enabled = True
            End If
        Next
        boolStart = False
    End Sub

    ''' <summary>
    ''' Unchecks only "New" rows, so feeds that already exist, or rows marked "Added" or "Failed",
    ''' keep their check state.
    ''' </summary>
    Private Sub Button_UnselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_UnselectAll.Click
        boolStart = True
        Dim intIndex As Integer

        For intIndex = 0 To ListView_Feeds.Items.Count - 1
            If ListView_Feeds.Items.Item(intIndex).SubItems(0).Text = "New" Then
                ListView_Feeds.Items.Item(intIndex).Checked = False
            End If
        Next
        Button_Cancel.Text = "Close"
        Button_Add.Enabled = False
        boolStart = False
    End Sub

    ''' <summary>
    ''' e.CurrentValue holds the state before the click. For a "New" row, Unchecked means the row is
    ''' being checked, and Add is enabled if its feed is unknown. For a row being unchecked, Add is
    ''' recomputed from the other checked rows; the clicked row is still Checked at this point, so
    ''' it has to be excluded explicitly. For example, with new rows A and B checked, unchecking A
    ''' leaves Add enabled because of B.
    ''' </summary>
    Private Sub ListView_Feeds_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView_Feeds.ItemCheck
        ' boolStart is True while code changes check boxes (Load, Select all, Unselect all, Add
        ' unchecking a failed row and this handler itself), so those changes skip this logic.
        If Not boolStart Then
            boolStart = True
            Dim intItem As Integer
            Dim strFeedURL As String

            If ListView_Feeds.Items.Item(e.Index).SubItems(0).Text = "New" Then
                If e.CurrentValue = CheckState.Unchecked Then
                    strFeedURL = ListView_Feeds.Items.Item(e.Index).SubItems(4).Text

                    Feed = Form_Main.F_Feeds_GetFeed(strFeedURL)
                    If Feed Is Nothing Then
                        Button_Cancel.Text = "Cancel"
                        Button_Add.Enabled = True
                    End If
                Else
                    Button_Add.Enabled = False
                    For intItem = 0 To ListView_Feeds.Items.Count - 1
                        If ListView_Feeds.Items.Item(intItem).Checked And (Not (intItem = e.Index And e.CurrentValue = CheckState.Checked)) Then
                            strFeedURL = ListView_Feeds.Items.Item(intItem).SubItems(4).Text

                            Feed = Form_Main.F_Feeds_GetFeed(strFeedURL)
                            If Feed Is Nothing Then
                                Button_Cancel.Text = "Cancel"
                                Button_Add.Enabled = True
                            End If
                        End If
                    Next
                End If
            Else
                ' Rows that are not "New" must stay checked. Setting Checked inside this handler
                ' would be overridden by e.NewValue once the handler returns, so the re-check is
                ' deferred to Timer1.
                intIndex = e.Index
                Timer1.Enabled = True
                Timer1.Start()

            End If
            boolStart = False
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is stopped first so that each start from ItemCheck produces a single tick.
        Timer1.Stop()
        Timer1.Enabled = False
        ' boolStart is False here, so this change raises ItemCheck again and goes through its
        ' non-"New" branch.
        ListView_Feeds.Items.Item(intIndex).Checked = True
    End Sub

    Private Sub ListView_Feeds_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_Feeds.ColumnClick
        ' The sort order flips on every header click, whichever column is clicked, and a new
        ' C_SortListView is then built for the clicked column index.
        If ListView_Feeds.Sorting = SortOrder.Ascending Then
            ListView_Feeds.Sorting = SortOrder.Descending
        Else
            ListView_Feeds.Sorting = SortOrder.Ascending
        End If
        Dim oCompare As New C_SortListView(e.Column)
        ListView_Feeds.ListViewItemSorter = oCompare
    End Sub

End Class
