' Lists the feeds from Common.C_FeedEdit1 in a checkable list view and writes the checked rows to
' an XML file the user picks. Groups are flattened, so each child feed gets its own row that
' carries the group's title. Load fills the list through the recursive S_Feeds_LoadFeeds, which
' uses the strGroup field to pass down the current group name. The select and unselect buttons and
' the ItemCheck handler share boolStart, which keeps the handler from recomputing the export
' button's state during bulk changes.
Option Explicit On 

Imports System.Xml

Public Class Form_Export
    Inherits System.Windows.Forms.Form

#Region "Declarations"
    ''' <summary>
    ''' Title of the group S_Feeds_LoadFeeds is expanding, or empty for top-level feeds; it is
    ''' copied into each row's group column.
    ''' </summary>
    Private strGroup As String
    ''' <summary>
    ''' True while rows are checked in bulk or while ListView_Feeds_ItemCheck is running, so that
    ''' the handler ignores those events.
    ''' </summary>
    Private boolStart As Boolean
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Form Controls"
    Private Sub Form_Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intCount As Int32
        Button_Export.Enabled = False
        strGroup = ""
        For intCount = 0 To Common.C_FeedEdit1.Count - 1
            S_Feeds_LoadFeeds(Common.C_FeedEdit1.F_GetFeedAtPosition(intCount))
        Next
        Label_FeedsFound.Text = CType(ListView_Feeds.Items.Count, String)
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Button_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SelectAll.Click
        Dim intCount As Int32
        ' Raising boolStart first stops each Checked assignment from re-running the ItemCheck
        ' scan; the export state is then set once, after the loop.
        boolStart = True
        For intCount = 0 To ListView_Feeds.Items.Count - 1
            ListView_Feeds.Items(intCount).Checked = True
        Next
        Button_Export.Enabled = True
        boolStart = False
    End Sub

    Private Sub Button_UnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_UnselectAll.Click
        Dim intCount As Int32
        boolStart = True
        For intCount = 0 To ListView_Feeds.Items.Count - 1
            ListView_Feeds.Items(intCount).Checked = False
        Next
        Button_Export.Enabled = False
        boolStart = False
    End Sub
#End Region

#Region "Subs"
    ''' <summary>
    ''' A group adds no row of its own: it sets strGroup to its title, recurses over m_childs, then
    ''' resets strGroup to empty. For example, a group "News" with two child feeds gives two rows
    ''' whose group column is "News". A nested group also resets strGroup to empty when it returns,
    ''' so any outer-group children after it get an empty group column.
    ''' </summary>
    Public Sub S_Feeds_LoadFeeds(ByVal Feed As C_GetFeedData)
        Dim strLanguage As String
        Dim strTitle As String
        Dim strName As String
        Dim strURL As String
        strLanguage = Feed.m_strLanguage
        strTitle = Feed.m_strTitle
        strURL = Feed.F_GetFeedURL()
        If TypeOf (Feed) Is C_GetFeedGroupData Then
            strGroup = strTitle
            For Each FeedItem As C_GetFeedData In CType(Feed, C_GetFeedGroupData).m_childs.Values
                S_Feeds_LoadFeeds(FeedItem)
            Next
            strGroup = ""
        Else
            With ListView_Feeds
                ' Sub-item 0 is the empty check column, followed by language, group, title and
                ' URL; Button_Export_Click reads sub-items 1 to 4 in that same order.
                .Items.Add("")
                .Items(.Items.Count - 1).SubItems.Add(strLanguage)
                .Items(.Items.Count - 1).SubItems.Add(strGroup)
                .Items(.Items.Count - 1).SubItems.Add(strTitle)
                .Items(.Items.Count - 1).SubItems.Add(strURL)
            End With
        End If
    End Sub
#End Region


    Private Sub Button_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Export.Click
        Dim intCount As Int32
        Dim intCurrentFeed As Int32
        Dim SaveFileDialog As SaveFileDialog
        Dim xmlWriter As XmlTextWriter
        With ListView_Feeds
            If .Items.Count > 0 Then
                intCurrentFeed = 0
                SaveFileDialog = New SaveFileDialog
                SaveFileDialog.Filter = "xml files (*.xml)|*.xml|All files (*.*)|*.*"
                SaveFileDialog.FilterIndex = 1
                SaveFileDialog.RestoreDirectory = True
                If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                    ' A Nothing encoding makes XmlTextWriter write UTF-8 and leave the encoding
                    ' attribute out of the declaration.
                    xmlWriter = New XmlTextWriter(SaveFileDialog.OpenFile, Nothing)
                    With xmlWriter
                        .Formatting = Formatting.Indented
                        .WriteStartDocument(False)
                        .WriteStartElement("rssreader")
                        .WriteStartElement("feeds")
                        ' Each checked row becomes one item element under rssreader/feeds.
                        For intCount = 0 To ListView_Feeds.Items.Count - 1
                            If ListView_Feeds.Items(intCount).Checked = True Then
                                'get the feeddata and save that !
                                .WriteStartElement("item")
                                .WriteElementString("language", ListView_Feeds.Items(intCount).SubItems(1).Text)
                                .WriteElementString("group", ListView_Feeds.Items(intCount).SubItems(2).Text)
                                .WriteElementString("title", ListView_Feeds.Items(intCount).SubItems(3).Text)
                                .WriteElementString("link", ListView_Feeds.Items(intCount).SubItems(4).Text)
                                .WriteEndElement()
                                intCurrentFeed = intCurrentFeed + 1
                            End If
                        Next
                        .WriteEndElement()
                        .WriteEndElement()
                        .Flush()
                        .Close()
                    End With
                    ' intCurrentFeed counts only the checked rows that were written.
                    MsgBox(CType(intCurrentFeed, String) & " feeds exported succesfull", MsgBoxStyle.Information, "RssReader - export feeds")
                End If
            Else
                MsgBox("no feeds to export", MsgBoxStyle.Information, "RssReader - export feeds")
            End If
        End With
    End Sub


    ''' <summary>
    ''' ItemCheck fires before the check changes, so e.CurrentValue holds the old state. Checking a
    ''' row always enables export. Unchecking a row scans for any other checked row and skips the
    ''' row being unchecked, because its Checked still reads True. For example, with A and B
    ''' checked, unchecking A skips A, finds B, and keeps export enabled.
    ''' </summary>
    Private Sub ListView_Feeds_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListView_Feeds.ItemCheck
        Dim intCount As Int32
        If boolStart = False Then
            boolStart = True
            If e.CurrentValue = CheckState.Unchecked Then
                Button_Export.Enabled = True
            Else
                Button_Export.Enabled = False
                For intCount = 0 To ListView_Feeds.Items.Count - 1
                    If ListView_Feeds.Items(intCount).Checked = True And Not (intCount = e.Index And e.CurrentValue = CheckState.Checked) Then
                        Button_Export.Enabled = True
                    End If
                Next
            End If
            boolStart = False
        End If
    End Sub
End Class
