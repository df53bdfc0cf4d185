' Builds the feed import dialog: it reads an OPML or RssReader export, from a web address or a
' local file, into a checklist of feeds, and adds the chosen ones to the main window's feed tree.
' Load fills the list through S_GetPage or S_Getfile, compares each URL with the feeds already
' known to the main form, and checks and locks the rows already present. The check-box handlers
' and Timer1 keep the Import button in step with the selection, and share the boolStart flag so
' that changes the code makes itself are not handled as user clicks. Button_Import_Click then
' calls F_GetFeed once for each checked new row, and F_GetFeed validates, groups, registers and
' saves each feed.
Option Explicit On 

Imports System.ComponentModel 
Imports System.Xml
Imports System.Windows.Forms

Public Class Form_Import
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Holds the feed most recently looked up or created; the load, selection and check handlers
    ''' and F_GetFeed all overwrite this one shared field.
    ''' </summary>
    Public Feed As C_GetFeedData
    ''' <summary>
    ''' Main window instance that F_GetFeed and the import loop use to reset filters, add groups,
    ''' load tree nodes and select feeds; it must be set before Import is clicked.
    ''' </summary>
    Public FormMain As Form_Main

    ''' <summary>
    ''' While True, ListView_Feeds_ItemCheck does nothing, so every block that changes check states
    ''' in code sets it first and clears it afterwards.
    ''' </summary>
    Private boolStart As Boolean
    ''' <summary>
    ''' Row index that ListView_Feeds_ItemCheck saves for Timer1_Tick to check again.
    ''' </summary>
    Private intIndex As Integer

    ''' <summary>
    ''' Fills the list, then pre-checks the rows whose feed already exists and marks the others
    ''' "New" and unchecked, so that at first only feeds the user picks get imported.
    ''' </summary>
    Private Sub Form_Import_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intCounter, intFeeds As Integer
        Dim strURL, strNewUrl As String

        ' Suppresses ItemCheck while rows are added and their check states are set below.
        boolStart = True
        Button_Import.Enabled = False

        ' The global boolWebImport chooses the source: S_GetPage downloads strImportAddress,
        ' S_Getfile reads strImportPath.
        If boolWebImport = True Then
            S_GetPage(strImportAddress)
        Else
            S_Getfile(strImportPath)
        End If

        If ListView_Feeds.Items.Count > 0 Then
            For intCounter = 0 To ListView_Feeds.Items.Count - 1
                ' SubItems(4) is the URL column that S_Getfile fills; column 0 is the status text.
                strURL = ListView_Feeds.Items(intCounter).SubItems(4).Text
                Feed = Form_Main.F_Feeds_GetFeed(strURL)
                If Feed Is Nothing Then
                    If Microsoft.VisualBasic.Right(strURL, 1) = "/" Then
                        strNewUrl = Microsoft.VisualBasic.Left(strURL, Len(strURL) - 1)
                        Feed = Form_Main.F_Feeds_GetFeed(strNewUrl)
                    End If
                End If
                If Not Feed Is Nothing Then
                    ListView_Feeds.Items(intCounter).Checked = True
                    intFeeds = intFeeds + 1
                Else
                    ListView_Feeds.Items(intCounter).Checked = False
                    ' Column 0 becomes "New", which ItemCheck and Button_UnselectAll use to tell
                    ' importable rows from locked ones.
                    ListView_Feeds.Items(intCounter).SubItems(0).Text = "New"
                End If
            Next
        Else
            Button_Import.Enabled = False
        End If

        Label_FeedsFound.Text = ListView_Feeds.Items.Count

        boolStart = False
    End Sub

    ''' <summary>
    ''' Imports each checked row whose URL is not yet known, showing progress in a Form_Wait window,
    ''' and writes "Added" or "Failed" into the row's status column.
    ''' </summary>
    Private Sub Button_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Import.Click
        Dim intCounter, intCounterFeeds, intTotalFeeds, intRow As Integer
        Dim strURL, strNewUrl As String
        Dim strGroup, strName, strLanguage As String
        Dim boolFeedAdded As Boolean

        ' The global boolAddFeed stays True for the whole import and is cleared at the end.
        boolAddFeed = True
        Button_Cancel.Text = "Cancel"

        Dim Feed As C_GetFeedData
        Dim form_wait As New RssReader.Form_Wait
        form_wait.Show()

        Button_Import.Enabled = False
        Button_SelectAll.Enabled = False
        Button_UnselectAll.Enabled = False

        ' Each filter flag is raised while the main form's filter control is reset and lowered
        ' afterwards, so the main form shows all types and no keyword before feeds are loaded into
        ' it.
        FormMain.boolTypeFilter = True
        FormMain.ComboBox_TypeFilter.SelectedIndex = 0
        intTypeFilter = filterType.ALL
        FormMain.boolTypeFilter = False
        FormMain.boolKeywordFilter = True
        FormMain.TextBox_Keyword.Text = ""
        strKeyWoordFilter = ""
        FormMain.boolKeywordFilter = False

        ' First pass: counts only the checked rows that are still unknown after the trailing-slash
        ' retry, so the progress text can show a total such as "2 from 5 feeds".
        For intRow = 0 To ListView_Feeds.Items.Count - 1
            If ListView_Feeds.Items(intRow).Checked = True Then
                strGroup = ListView_Feeds.Items(intRow).SubItems(2).Text
                strURL = ListView_Feeds.Items(intRow).SubItems(4).Text
                Feed = Form_Main.F_Feeds_GetFeed(strURL)
                If Feed Is Nothing Then
                    If Microsoft.VisualBasic.Right(strURL, 1) = "/" Then
                        strNewUrl = Microsoft.VisualBasic.Left(strURL, Len(strURL) - 1)
                        Feed = Form_Main.F_Feeds_GetFeed(strNewUrl)
                    End If
                End If
                If Feed Is Nothing Then intTotalFeeds = intTotalFeeds + 1
            End If
        Next

        intCounterFeeds = 0
        ' Second pass repeats the same lookup, so rows that already exist are skipped and
        ' intCounterFeeds climbs only for feeds that really get added.
        For intRow = 0 To ListView_Feeds.Items.Count - 1
            If ListView_Feeds.Items(intRow).Checked = True Then
                ' SubItems(2) is the group column, and it reaches F_GetFeed as its strGroup
                ' parameter.
                strName = ListView_Feeds.Items(intRow).SubItems(2).Text
                strURL = ListView_Feeds.Items(intRow).SubItems(4).Text
                Feed = Form_Main.F_Feeds_GetFeed(strURL)
                If Feed Is Nothing Then
                    If Microsoft.VisualBasic.Right(strURL, 1) = "/" Then
                        strNewUrl = Microsoft.VisualBasic.Left(strURL, Len(strURL) - 1)
                        Feed = Form_Main.F_Feeds_GetFeed(strNewUrl)
                    End If
                End If
                If Feed Is Nothing Then
                    intCounterFeeds = intCounterFeeds + 1

                    form_wait.Label_Message.Text = "Adding feeds, one moment.... " & intCounterFeeds & " from " & intTotalFeeds & " feeds"
                    form_wait.Refresh()

                    boolFeedAdded = False

                    ' F_GetFeed reports its own errors in message boxes; a return of Nothing is
                    ' all this loop needs to mark the row as failed.
                    Feed = F_GetFeed(Me, strName, strURL, False, "", "")
                    If Not Feed Is Nothing Then
                        ListView_Feeds.Items(intRow).SubItems(0).Text = "Added"
                    Else
                        ListView_Feeds.Items(intRow).SubItems(0).Text = "Failed"
                        ' boolStart is raised around the uncheck so that ItemCheck does not
                        ' re-check the row through Timer1.
                        boolStart = True
                        ListView_Feeds.Items(intRow).Checked = False
                        boolStart = False
                    End If

                    ' Repaints the dialog after each feed so the new status text shows while the
                    ' loop keeps the UI thread busy.
                    Me.Refresh()

                Else
                    Feed = Nothing
                End If
            End If
        Next

        ' The Cancel button becomes Close, and the selection buttons come back on, but Import
        ' stays off until a new selection turns it on.
        Label_Status.Text = "Finished"
        Button_Cancel.Text = "Close"
        Button_SelectAll.Enabled = True
        Button_UnselectAll.Enabled = True

        boolAddFeed = False
        form_wait.Close()
    End Sub

    ''' <summary>
    ''' Checks one URL through C_FeedEdit1.F_CheckFeed, turns each error code into its own message,
    ''' and on success adds the feed under its group in the main form, selects it and saves
    ''' storage.xml; it returns the selected feed, or Nothing when any step before that fails.
    ''' </summary>
    Function F_GetFeed(ByVal form As Form_Import, ByVal strGroup As String, ByVal strURL As String, ByVal boolUseAuthentication As Boolean, ByVal strUserName As String, ByVal strPassword As String) As C_GetFeedData
        Dim strErrorMessage As String = ""
        Dim boolConnectionOK As Boolean = False

        form.Label_Status.Text = "Checking " + strURL
        ' F_CheckFeed sets strErrorMessage and boolConnectionOK through its by-reference arguments
        ' and returns the parsed feed, which is kept in form.Feed for all later steps.
        form.Feed = C_FeedEdit1.F_CheckFeed(strURL, strErrorMessage, boolConnectionOK, boolUseAuthentication, strUserName, strPassword)

        ' The error codes are tested in a fixed order: "wrong url" first, then a failed
        ' connection, then each named code; any other text except "ok" is shown as raw XML syntax
        ' error detail.
        If strErrorMessage <> "wrong url" Then
            If boolConnectionOK = False Then
                Beep()
                MsgBox("Feed not found or connection failed", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
            Else
                If strErrorMessage = "time out" Then
                    Beep()
                    MsgBox("Feed connection failed time out", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
                Else

                    ' "rssreader" and "opml" mean that the URL points to an import file and not a
                    ' feed, so the user is sent to the import option.
                    If strErrorMessage = "rssreader" Then
                        MsgBox("This is a RssReader import file, open with import option", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
                    Else
                        If strErrorMessage = "opml" Then
                            MsgBox("This is a OPML import file, open with import option", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
                        Else
                            If strErrorMessage = "xml error" Then
                                Beep()
                                MsgBox("Feed is not a XML (RSS/Atom) document or contains a XML syntax error", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
                            Else
                                If strErrorMessage = "version error" Then
                                    Beep()
                                    MsgBox("Feed contains an unexpected RSS or Atom version number", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
                                Else
                                    If strErrorMessage = "format error" Then
                                        Beep()
                                        Dim form_feedFailed As New Form_AddFeedFailed
                                        form_feedFailed.Label_Error.Text = "Feed is not a RSS or Atom feed"
                                        form_feedFailed.m_strURL = strURL
                                        form_feedFailed.ShowDialog()
                                    Else
                                        If strErrorMessage = "format error" Then
                                            Beep()
                                            MsgBox("Feed not found", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")
                                        Else
                                            If strErrorMessage <> "ok" Then
                                                Beep()
                                                Dim form_feedFailed As New Form_AddFeedFailed
                                                form_feedFailed.Label_Error.Text = "Feed contains a XML syntax error:" & vbCrLf & vbCrLf & strErrorMessage
                                                form_feedFailed.m_strURL = strURL
                                                form_feedFailed.ShowDialog()
                                            Else
                                                ' An "ok" status with no feed object is still a
                                                ' failure, reported as an invalid RSS or Atom
                                                ' format.
                                                If form.Feed Is Nothing Then
                                                    Beep()
                                                    Dim form_feedFailed As New Form_AddFeedFailed
                                                    form_feedFailed.Label_Error.Text = "Feed has not a valid RSS or Atom format"
                                                    form_feedFailed.m_strURL = strURL
                                                    form_feedFailed.ShowDialog()
                                                Else
                                                    'Do normal stuff with feed

                                                    If strURL.ToLower.StartsWith("www.") = True Then
                                                        strURL = "http://" + strURL
                                                    End If

                                                    form.Feed.F_SetURL(strURL)

                                                    ' The feed is added only when F_Parse("") does not
                                                    ' return -1; the -1 case is reported as a feed
                                                    ' without a title.
                                                    If form.Feed.F_Parse("") <> -1 Then
                                                        ' An empty group name skips group creation, and the
                                                        ' feed is then added at top level further down.
                                                        If strGroup.Length > 0 Then

                                                            Try
                                                                form.Label_Status.Text = "Check if group " & strGroup & "need to be added"
                                                                form.Label_Status.Refresh()

                                                                ' The main form creates the group only when
                                                                ' C_FeedEdit1 does not yet contain that name; a
                                                                ' failure here is reported but does not stop the
                                                                ' feed from being added.
                                                                If C_FeedEdit1.Contains(strGroup) = False Then

                                                                    form.Label_Status.Text = "Adding group " & strGroup
                                                                    form.Label_Status.Refresh()

                                                                    FormMain.S_Feeds_AddGroup(strGroup)

                                                                    form.Label_Status.Text = "Group " & strGroup & " added"
                                                                    form.Label_Status.Refresh()
                                                                Else

                                                                    form.Label_Status.Text = "Group " & strGroup & " allready added"
                                                                    form.Label_Status.Refresh()

                                                                End If
                                                            Catch excpt As Exception
                                                                MsgBox("Can't add group " & strGroup & ": " & vbCrLf & excpt.Message)
                                                            End Try

                                                        End If

                                                        Try

                                                            ' Both branches end with m_bAutoUpdateTitle equal to
                                                            ' the registry option "CheckUpdateTitle", which
                                                            ' defaults to False.
                                                            If C_RegistryEdit1.getBooleanOption("CheckUpdateTitle", False) = False Then
                                                                form.Feed.m_bAutoUpdateTitle = C_RegistryEdit1.getBooleanOption("CheckUpdateTitle", False)
                                                            Else
                                                                form.Feed.m_bAutoUpdateTitle = True
                                                            End If

                                                            form.Feed.m_nPopup = -1

                                                            ' Icon lookup has its own Try, so a failed icon
                                                            ' check does not stop the feed from being added.
                                                            Try
                                                                form.Label_Status.Text = "Check for feed icon " & form.Feed.m_strTitle
                                                                form.Label_Status.Refresh()
                                                                form.Feed.F_UpdateIconFile()
                                                            Catch excpt As Exception
                                                                MsgBox("Can't check for feed icon " & form.Feed.m_strTitle & ": " & vbCrLf & excpt.Message)
                                                            End Try

                                                            Dim checkgroup As C_GetFeedData
                                                            ' The group is looked up through the same URL-keyed
                                                            ' feed lookup, by its name; only a result of type
                                                            ' C_GetFeedGroupData counts as a group.
                                                            checkgroup = C_FeedEdit1.F_GetFeedWithURL(strGroup)

                                                            form.Label_Status.Text = "Adding feed " & form.Feed.m_strTitle
                                                            form.Refresh()

                                                            If Not checkgroup Is Nothing AndAlso TypeOf checkgroup Is C_GetFeedGroupData Then
                                                                ' The feed is linked both ways, to its parent group
                                                                ' and into the group's m_childs under the feed's
                                                                ' URL, then loaded into the tree under the group's
                                                                ' node.
                                                                form.Feed.m_group = CType(checkgroup, C_GetFeedGroupData)
                                                                CType(checkgroup, C_GetFeedGroupData).m_childs.Add(form.Feed.F_GetFeedURL(), form.Feed)
                                                                FormMain.S_Feeds_LoadFeeds(form.Feed, FormMain.F_Feeds_GetTreeNode(checkgroup.F_GetFeedURL(), Nothing))
                                                            Else
                                                                ' Without a matching group the feed is registered
                                                                ' with C_FeedEdit1 directly and loaded at the root
                                                                ' of the tree.
                                                                C_FeedEdit1.F_AddFeed(form.Feed)
                                                                FormMain.S_Feeds_LoadFeeds(form.Feed, Nothing)
                                                            End If

                                                            FormMain.boolFeedExist = True
                                                            FormMain.boolFeedChanged = True

                                                            FormMain.S_Feeds_SelectFeed(form.Feed, Nothing)
                                                            ' The return value is whatever the main form has
                                                            ' selected after S_Feeds_SelectFeed, not form.Feed
                                                            ' itself.
                                                            F_GetFeed = FormMain.F_Feeds_GetSelectedFeed()

                                                            FormMain.S_Feeds_UpdateNumberUnreadHeadlines(F_GetFeed)

                                                            FormMain.boolSaveFeedData = False

                                                            ' Feed data is saved to storage.xml in the startup
                                                            ' folder after each added feed, so each success is
                                                            ' stored even if a later feed fails.
                                                            C_FeedEdit1.F_SaveFeedData(Application.StartupPath + "\storage.xml")

                                                            form.Label_Status.Text = "Finished adding " & form.Feed.m_strTitle
                                                            form.Label_Status.Refresh()

                                                            FormMain.Refresh()

                                                        Catch excpt As Exception
                                                            ' An exception after the return value is set still
                                                            ' shows this message, but the caller gets the feed
                                                            ' and marks the row "Added".
                                                            MsgBox("Can't add feed " & form.Feed.m_strTitle & ": " & vbCrLf & excpt.Message)
                                                        End Try

                                                    Else
                                                        Beep()
                                                        MsgBox("Feed contains no title", MsgBoxStyle.OKOnly, "RssReader - add new feed failed")
                                                    End If
                                                    'End of normal stuff with feed
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else
            Beep()
            MsgBox("Wrong feed URL", MsgBoxStyle.OKOnly, "RssReader - add new feed failed")
        End If

    End Function


    ''' <summary>
    ''' Closes the dialog; during an import this click is not handled until Button_Import_Click
    ''' returns.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Checks every row while ItemCheck is suppressed, and enables Import if at least one URL is
    ''' not yet known.
    ''' </summary>
    Private Sub Button_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelectAll.Click
        Dim intCounter As Integer
        Dim strURL As String

        boolStart = True
        Button_Import.Enabled = False

        For intCounter = 0 To ListView_Feeds.Items.Count - 1
            ListView_Feeds.Items(intCounter).Checked = True

            strURL = ListView_Feeds.Items(intCounter).SubItems(4).Text
            ' Only the exact URL is looked up here, without the trailing-slash retry used on load
            ' and import.
            Feed = Form_Main.F_Feeds_GetFeed(strURL)
            If Feed Is Nothing Then
                Button_Cancel.Text = "Cancel"
                Button_Import.Enabled = True
            End If
        Next

        boolStart = False

    End Sub

    ''' <summary>
    ''' Unchecks only "New" rows; existing, "Added" and "Failed" rows keep their state, and Import
    ''' is turned off.
    ''' </summary>
    Private Sub Button_UnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_UnselectAll.Click
        Dim intCounter As Integer
        Dim strURL As String

        boolStart = True

        For intCounter = 0 To ListView_Feeds.Items.Count - 1
            If ListView_Feeds.Items(intCounter).SubItems(0).Text = "New" Then
                ListView_Feeds.Items(intCounter).Checked = False
            End If
        Next
        Button_Cancel.Text = "Close"
        Button_Import.Enabled = False

        boolStart = False
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so Items(e.Index).Checked still holds the
    ''' old value, which tells a check from an uncheck.
    ''' </summary>
    Private Sub ListView_Feeds_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView_Feeds.ItemCheck
        Dim intCounter As Integer
        Dim strURL As String

        If boolStart = False Then
            ' boolStart is raised here as a re-entry guard while this handler runs.
            boolStart = True

            If ListView_Feeds.Items(e.Index).SubItems(0).Text = "New" Then
                ' A "New" row about to be checked enables Import if its URL is not already a feed.
                If ListView_Feeds.Items(e.Index).Checked = False Then
                    strURL = ListView_Feeds.Items(e.Index).SubItems(4).Text
                    Feed = Form_Main.F_Feeds_GetFeed(strURL)
                    If Feed Is Nothing Then
                        Button_Cancel.Text = "Cancel"
                        Button_Import.Enabled = True
                    End If
                Else
                    ' A "New" row being unchecked first disables Import, then scans the other
                    ' checked rows; the row at e.Index is left out because its Checked is still
                    ' True, and any remaining unknown URL turns Import back on.
                    Button_Import.Enabled = False
                    For intCounter = 0 To ListView_Feeds.Items.Count - 1
                        If ListView_Feeds.Items(intCounter).Checked = True And Not (intCounter = e.Index And ListView_Feeds.Items(e.Index).Checked = True) Then
                            strURL = ListView_Feeds.Items(intCounter).SubItems(4).Text
                            Feed = Form_Main.F_Feeds_GetFeed(strURL)
                            If Feed Is Nothing Then
                                Button_Cancel.Text = "Cancel"
                                Button_Import.Enabled = True
                            End If
                        End If
                    Next
                End If
            Else
                ' A row that is not "New" cannot be unchecked here, since the event runs before
                ' the change; Timer1 re-checks it on its next tick, after the change has been
                ' applied.
                intIndex = e.Index
                Timer1.Enabled = True
                Timer1.Start()
            End If

            boolStart = False
        End If
    End Sub
    ''' <summary>
    ''' Stops the one-shot timer first so it fires only once, then re-checks the row saved by
    ''' ItemCheck.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Timer1.Enabled = False

        ListView_Feeds.Items(intIndex).Checked = True

    End Sub

    ''' <summary>
    ''' Every header click flips the sort order, then installs a new C_SortListView for the clicked
    ''' column as the list's comparer.
    ''' </summary>
    Private Sub ListView_Feeds_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_Feeds.ColumnClick
        Dim lvColumnSort As C_SortListView

        If ListView_Feeds.Sorting = SortOrder.Ascending Then
            ListView_Feeds.Sorting = SortOrder.Descending
        Else
            ListView_Feeds.Sorting = SortOrder.Ascending
        End If

        lvColumnSort = New C_SortListView(e.Column)
        ListView_Feeds.ListViewItemSorter = lvColumnSort

    End Sub


    ''' <summary>
    ''' Downloads the import page and, if its root element is opml or rssreader, saves it as
    ''' import.xml in the startup folder and parses it through S_Getfile; in every other case it
    ''' shows an error and closes the dialog.
    ''' </summary>
    Private Sub S_GetPage(ByVal strAddress As String)
        Dim form_wait As New RssReader.Form_Wait
        form_wait.Show()

        form_wait.Label_Message.Text = "Loading, one moment...."
        form_wait.Label_Message.Refresh()

        Dim xmldoc As XmlDocument
        Dim boolConnectionOK As Boolean
        Dim strErrorMessage As String = "", strName As String = "", strValue As String = ""

        ' F_ReceivePage reports through by-reference arguments; only a Nothing document is used
        ' here to detect a failed download.
        xmldoc = F_ReceivePage(strAddress, strErrorMessage, boolConnectionOK, strName, strValue)

        If Not xmldoc Is Nothing Then
            Try
                ' The root name is compared in lower case, so "OPML" and "opml" both count.
                If xmldoc.DocumentElement.LocalName.ToLower.Equals("opml") = True Or xmldoc.DocumentElement.LocalName.ToLower.Equals("rssreader") = True Then
                    xmldoc.Save(Application.StartupPath + "\import.xml")
                    S_Getfile(Application.StartupPath + "\import.xml")
                    form_wait.Close()
                Else
                    form_wait.Close()
                    MsgBox("Import page is not a RssReader export file or OPML file", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
                    Close()
                End If
            Catch
                form_wait.Close()
                MsgBox("Import page is not a RssReader export file or OPML file", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
                Close()
            End Try

        Else
            form_wait.Close()
            MsgBox("Can't connect or find page at remote server", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
            Close()
        End If

    End Sub


    ''' <summary>
    ''' Reads an OPML or RssReader XML file node by node and adds one list row for each feed URL
    ''' found, with columns status, language, group, name and URL.
    ''' </summary>
    Private Sub S_Getfile(ByVal strPath As String)
        Dim intFeeds As Integer = 0
        Dim strGroup As String = "", strElementName As String
        Dim strLanguage As String = "", strName As String = "", strURL As String = ""
        Dim boolFound As Boolean = False
        Dim currentFile As XmlTextReader = New XmlTextReader(strPath)
        Dim boolIsRSSReaderImportFile As Boolean

        ' With no XmlResolver set, the reader does not fetch external entities or DTDs that the
        ' file refers to.
        currentFile.XmlResolver = Nothing
        boolIsRSSReaderImportFile = False
        Try

            While currentFile.Read()
                If currentFile.NodeType = XmlNodeType.Element Then 'node elementname
                    ' Get the node name.
                    strElementName = currentFile.Name
                    ' An element named rssreader or opml anywhere in the file marks it as
                    ' importable; no rows are added before that element is read.
                    If strElementName.ToLower.Equals("rssreader") = True Or strElementName.ToLower.Equals("opml") = True Then
                        boolIsRSSReaderImportFile = True
                    End If

                    ' An OPML outline gives its name from "text", or from "title" when text is
                    ' empty, and its feed URL from "xmlUrl".
                    If strElementName = "outline" Then
                        If currentFile.HasAttributes Then
                            strName = currentFile.GetAttribute("text")
                            If strName = "" Then strName = currentFile.GetAttribute("title")
                            strURL = currentFile.GetAttribute("xmlUrl")

                            ' A missing attribute comes back as Nothing, which VB compares equal
                            ' to "", so an outline with a name and no xmlUrl is taken as a group:
                            ' e.g. <outline text="News"> sets strGroup to "News" for the outlines
                            ' that follow it.
                            If strURL = "" And strName <> "" Then
                                strGroup = strName
                                boolFound = True
                            End If
                        End If
                    End If
                End If

                If currentFile.NodeType = XmlNodeType.Text Then 'value
                    ' Text nodes are assigned by the name of the most recently read element, which
                    ' is how the RssReader format's language, group, title and link children fill
                    ' the same variables as OPML attributes.
                    If strElementName = "language" Then strLanguage = currentFile.Value
                    If strElementName = "group" Then strGroup = currentFile.Value
                    If strElementName = "title" Then strName = currentFile.Value
                    If strElementName = "link" Then strURL = currentFile.Value
                End If

                If boolIsRSSReaderImportFile = True Then
                    ' A row is added as soon as any node leaves a non-empty URL, so in the
                    ' RssReader format the language, group and title must come before the link of
                    ' the same feed.
                    If strURL <> "" Then
                        ListView_Feeds.Items.Add("")
                        ListView_Feeds.Items(ListView_Feeds.Items.Count - 1).SubItems.Add(strLanguage)
                        ListView_Feeds.Items(ListView_Feeds.Items.Count - 1).SubItems.Add(strGroup)
                        ListView_Feeds.Items(ListView_Feeds.Items.Count - 1).SubItems.Add(strName)
                        ListView_Feeds.Items(ListView_Feeds.Items.Count - 1).SubItems.Add(strURL)
                        strLanguage = ""
                        ' Once an OPML group has been seen, boolFound stays True and the group
                        ' name is kept for every later row until another group replaces it;
                        ' otherwise the group resets after each row.
                        If boolFound = False Then strGroup = ""
                        strName = ""
                        strURL = ""
                        intFeeds = intFeeds + 1
                    End If
                End If

            End While
        Catch ex As Exception
            ' A read error in a recognised file is reported and the rows read so far are kept; for
            ' an unrecognised file the error is left to the message below.
            If boolIsRSSReaderImportFile Then
                MsgBox("Error importing " + vbCrLf + ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
            End If
        End Try
        currentFile.Close()

        ' An unrecognised file closes the dialog, which here can happen while the form is still
        ' loading.
        If Not boolIsRSSReaderImportFile Then
            MsgBox("Import file is not a RssReader export file or OPML file", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly)
            Close()
        End If

        currentFile = Nothing

    End Sub

End Class
