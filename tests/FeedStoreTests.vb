' The feed store (C_FeedEdit with storage.xml, C_Crypto, C_GetFeedImage) and F_CheckFeed, served
' from a local server (F_Serve).
Public Class FeedStoreTests

    ''' <summary>
    ''' An RSS 2.0 channel with an image block and two items whose pubDate values use a numeric
    ''' offset and a zone name, so the load test checks that both are converted.
    ''' </summary>
    Private Const RSS20 As String = "<?xml version=""1.0""?><rss version=""2.0""><channel><title>Twenty</title><link>http://twenty.example/</link><description>d</description>" &
        "<image><url>http://twenty.example/logo.png</url><link>http://twenty.example/</link><title>Logo</title></image>" &
        "<item><title>First</title><link>http://twenty.example/1</link><description>one</description><pubDate>Mon, 01 Jan 2024 10:00:00 +0100</pubDate></item>" &
        "<item><title>Second</title><link>http://twenty.example/2</link><description>two</description><pubDate>Wed, 31 Jul 2024 22:00:00 EDT</pubDate></item></channel></rss>"
    ''' <summary>
    ''' RSS 1.0: the root is in the RDF namespace that F_CheckFeed requires for the "rdf" case, and
    ''' the items stand outside the channel.
    ''' </summary>
    Private Const RSS10 As String = "<rdf:RDF xmlns:rdf=""http://www.w3.org/1999/02/22-rdf-syntax-ns#"" xmlns=""http://purl.org/rss/1.0/"">" &
        "<channel rdf:about=""http://ten.example/""><title>Ten</title><link>http://ten.example/</link><description>d</description></channel>" &
        "<item rdf:about=""http://ten.example/1""><title>Ten one</title><link>http://ten.example/1</link><description>one</description></item></rdf:RDF>"
    ''' <summary>
    ''' Atom with version "0.3", which F_CheckFeed and F_LoadFeed both map to
    ''' C_GetFeedFormatAtom010203; the entry's link carries no rel.
    ''' </summary>
    Private Const ATOM03 As String = "<feed version=""0.3"" xmlns=""http://purl.org/atom/ns#""><title>Atom</title><link rel=""alternate"" type=""text/html"" href=""http://atom.example/""/>" &
        "<tagline>t</tagline><entry><title>Atom one</title><link type=""text/html"" href=""http://atom.example/1""/><id>a1</id><summary>s</summary></entry></feed>"

    ''' <summary>
    ''' Sets the release and m_bOwnParse as F_CheckFeed does for an Atom 0.3 document, so the feed
    ''' is filled the way a fetched one would be.
    ''' </summary>
    Private Shared Function F_Atom(ByVal strURL As String) As RssReader.C_GetFeedData
        Dim data As New RssReader.C_GetFeedFormatAtom010203
        data.m_strRelease = "0.3"
        data.m_bOwnParse = True
        Return F_Feed(data, ATOM03, strURL)
    End Function

    <Fact>
    Public Sub SaveAndLoad_GiveBackFeedsGroupsHeadlinesImageAndPassword()
        ' The password mixes "%", angle brackets, "&", quotes and a non-ASCII letter, so both the
        ' C_Crypto encoding and XML escaping are exercised.
        Dim feed As RssReader.C_GetFeedData = F_Feed(New RssReader.C_GetFeedData, RSS20, "http://twenty.example/rss")
        feed.m_boolUseAuthentication = True
        feed.m_strUserName = "reader"
        feed.m_strPassword = "p%ss <wörd> & ""x"""
        ' Only the second headline is marked read, so the round trip must keep read state per
        ' headline.
        feed.F_GetHeadlineAt(1).m_bRead = True
        Dim store As New RssReader.C_FeedEdit
        store.F_AddFeed(feed)
        ' The group title holds a comma, so its key becomes "News_ world", the key the lookup
        ' after loading uses.
        store.F_AddFeed(F_Group("News, world", "desc of News, world", F_Feed(New RssReader.C_GetFeedData, RSS10, "http://ten.example/rdf"), F_Atom("http://atom.example/atom")))
        Dim strPath As String = Path.Combine(F_NewFolder(), "storage.xml")
        Assert.True(store.F_SaveFeedData(strPath))
        ' F_Encrypt writes each UTF-8 byte as "%" and two hex digits, so the plain password must
        ' not appear in the saved file.
        Assert.DoesNotContain("wörd", File.ReadAllText(strPath))

        Dim loaded As New RssReader.C_FeedEdit
        Assert.True(loaded.F_LoadXMLFeedList(strPath))
        ' Two top-level entries, the feed and the group, but three feeds, because F_GetFeedCount
        ' counts the group's children and not the group.
        Assert.Equal(2, loaded.Count)
        Assert.Equal(3, loaded.F_GetFeedCount())
        Dim feed2 As RssReader.C_GetFeedData = loaded.F_GetFeedWithURL("http://twenty.example/rss")
        Assert.Equal("Twenty", feed2.m_strTitle)
        Assert.Equal({"First", "Second"}, feed2.Cast(Of RssReader.C_Headline).Select(Function(h) h.m_strTitle).ToArray())
        ' 10:00 +0100 is 09:00 UTC; 22:00 EDT on 31 July is 02:00 UTC on 1 August.
        Assert.Equal({#1/1/2024 9:00 AM#, #8/1/2024 2:00 AM#}.Select(Function(d) d.ToLocalTime.ToShortDateString & " " & d.ToLocalTime.ToShortTimeString).ToArray(),
                     feed2.Cast(Of RssReader.C_Headline).Select(Function(h) h.m_strPubDate).ToArray())
        Assert.False(feed2.F_GetHeadlineAt(0).m_bRead)
        Assert.True(feed2.F_GetHeadlineAt(1).m_bRead)
        ' F_LoadFeed calls F_MarkAllOld on every stored feed, so loaded headlines are not new.
        Assert.False(feed2.F_GetHeadlineAt(0).m_bNew)
        Assert.Equal("http://twenty.example/logo.png", feed2.m_Image.m_strURL)
        Assert.Equal("Logo", feed2.m_Image.m_strTitle)
        Assert.True(feed2.m_boolUseAuthentication)
        Assert.Equal("reader", feed2.m_strUserName)
        Assert.Equal(feed.m_strPassword, feed2.m_strPassword)

        Dim grp As RssReader.C_GetFeedGroupData = loaded.F_GetFeedWithURL("News_ world")
        Assert.Equal("News, world", grp.m_strTitle)
        Assert.Equal("desc of News, world", grp.m_strDesc)
        Dim rdf As RssReader.C_GetFeedData = grp.F_GetFeedDataWithURL("http://ten.example/rdf")
        Dim atom As RssReader.C_GetFeedData = grp.F_GetFeedDataWithURL("http://atom.example/atom")
        ' F_LoadXMLFeedList sets m_group on each child it reads from a ChannelGroup element.
        Assert.Same(grp, rdf.m_group)
        Assert.Equal("Ten one", rdf.F_GetHeadlineAt(0).m_strTitle)
        ' F_LoadFeed picks the class from the stored version attribute, so the Atom feed comes
        ' back as its own class.
        Assert.IsType(Of RssReader.C_GetFeedFormatAtom010203)(atom)
        Assert.Equal("0.3", atom.F_GetRelease())
        Assert.Equal("Atom one", atom.F_GetHeadlineAt(0).m_strTitle)
        ' Its link has no rel, which means the alternate link.
        Assert.Equal({"http://atom.example/1", "s"}, {atom.F_GetHeadlineAt(0).m_strURL, atom.F_GetHeadlineAt(0).m_strDescription})

        ' A missing file is the first run: nothing is loaded and no message is shown.
        Assert.False(New RssReader.C_FeedEdit().F_LoadXMLFeedList(Path.Combine(F_NewFolder(), "storage.xml")))
    End Sub

    <Fact>
    Public Sub ChannelEnumerator_WalksEveryFeedOfTheStoreWithThoseInGroups()
        ' ChannelEnumerator reads the shared Common.C_FeedEdit1, so the test fills that store and
        ' empties it before and after.
        Dim store As RssReader.C_FeedEdit = F_Common("C_FeedEdit1")
        store.Clear()
        store.F_AddFeed(F_NewFeed("http://one.example/rss", "One", "One", 1))
        store.F_AddFeed(F_Group("Two", "", F_NewFeed("http://two.example/a", "A", "A", 1), F_NewFeed("http://two.example/b", "B", "B", 1)))
        Dim titles As New List(Of String)
        Dim channels As New RssReader.ChannelEnumerator
        While channels.MoveNext()
            titles.Add(CType(channels.Current, RssReader.C_GetFeedData).m_strTitle)
        End While
        ' Sorting makes the check independent of the Hashtable's order.
        titles.Sort()
        Assert.Equal({"A", "B", "One"}, titles.ToArray())
        store.Clear()
    End Sub

    <Fact>
    Public Sub Crypto_KeepsEmptyAndMarksEncodedPasswords()
        Dim crypto As New RssReader.C_Crypto
        Assert.Equal("", crypto.F_Encrypt(""))
        ' Length 0 is a multiple of 3, so F_Decrypt builds an empty byte array and decodes it to
        ' "".
        Assert.Equal("", crypto.F_Decrypt(""))
        ' Form_Main.SettingsAndUpdates.vb takes a stored proxy password without "%" for plain text.
        Assert.Contains("%", crypto.F_Encrypt("a"))
    End Sub

    <Fact>
    Public Sub CheckFeed_ClassifiesWhatTheAddressServes()
        Dim pages As New Dictionary(Of String, String) From {
            {"/rss20", RSS20}, {"/rss10", RSS10}, {"/atom03", ATOM03},
            {"/page", "<html><head><title>Home</title></head><body><p>Hello<br></body></html>"}}
        ' Each known path is answered with its page, and any other path with Nothing.
        Dim strRoot As String = "http://127.0.0.1:" & F_Serve(Function(strPath, n) If(pages.ContainsKey(strPath), pages(strPath), Nothing)) & "/"
        Dim store As New RssReader.C_FeedEdit
        ' Each entry holds the path, the expected channel title and the headline count that
        ' F_Parse is expected to return.
        For Each entry In {({"/rss20", "Twenty", "2"}), ({"/rss10", "Ten", "1"}), ({"/atom03", "Atom", "1"})}
            Dim strError As String = "", bConnected As Boolean
            Dim data As RssReader.C_GetFeedData = store.F_CheckFeed(strRoot & entry(0).Substring(1), strError, bConnected, False, "", "")
            Assert.Equal("ok", strError)
            Assert.True(bConnected)
            ' As the add dialogs go on: the address, then F_Parse of the fetched document.
            data.F_SetURL(strRoot & entry(0).Substring(1))
            Assert.Equal(CInt(entry(2)), data.F_Parse(""))
            Assert.Equal(entry(1), data.m_strTitle)
        Next
        ' F_CheckFeed only classifies what it fetches; none of the three feeds was added.
        Assert.Equal(0, store.Count)

        Dim strPageError As String = "", bPageConnected As Boolean
        ' An HTML page is reached, so bConnected is True, yet it is not a feed, so the result is
        ' Nothing with a non-empty error other than "ok".
        Assert.Null(store.F_CheckFeed(strRoot & "page", strPageError, bPageConnected, False, "", ""))
        Assert.True(bPageConnected)
        Assert.NotEqual("ok", strPageError)
        Assert.NotEqual("", strPageError)

        Dim strBadError As String = "", bBadConnected As Boolean = True
        ' Without a scheme Uri.TryCreate fails, so "wrong url" comes back before any request is
        ' made.
        Assert.Null(store.F_CheckFeed("not a feed address", strBadError, bBadConnected, False, "", ""))
        Assert.Equal("wrong url", strBadError)
        ' A path the server does not answer leaves bConnected False.
        Assert.Null(store.F_CheckFeed(strRoot & "missing", strBadError, bBadConnected, False, "", ""))
        Assert.False(bBadConnected)
    End Sub

    <Fact>
    Public Sub UpdateIconFile_KeepsTheSitesIconAndWritesNoneForASiteWithout()
        S_CopyProgram(Application.StartupPath, False)
        ' Only "/favicon.ico" is answered, with the text "icon", so the icon file written must
        ' hold exactly that.
        Dim feed As RssReader.C_GetFeedData = F_Feed(New RssReader.C_GetFeedData, RSS20, "http://127.0.0.1:" & F_Serve(Function(strPath, n) If(strPath = "/favicon.ico", "icon", Nothing)) & "/rss")
        Assert.True(feed.F_UpdateIconFile())
        Assert.Equal("icon", File.ReadAllText(feed.m_strIcon))
        File.Delete(feed.m_strIcon)
        ' This server answers no path, so m_strIcon must stay "" and no icon file may be written.
        Dim bare As RssReader.C_GetFeedData = F_Feed(New RssReader.C_GetFeedData, RSS20, "http://127.0.0.1:" & F_Serve(Function(strPath, n) Nothing) & "/rss")
        bare.F_UpdateIconFile()
        Assert.Equal("", bare.m_strIcon)
        Assert.False(File.Exists(bare.F_GetIconfile()))
    End Sub

    <Fact>
    Public Sub WebCommunication_ReceivesAFeedThroughTheDetectedProxyWithoutAnErrorBox()
        Dim reg As RssReader.C_RegistryEdit = F_Common("C_RegistryEdit1")
        ' With Proxy and ProxyAuto on, the fetch goes through the detected proxy setting; Proxy is
        ' switched off again in the Finally block.
        reg.S_AddKeyValue("Proxy", True)
        reg.S_AddKeyValue("ProxyAuto", True)
        ' Emptied first so that the final check sees only dialogs closed during this fetch.
        ClosedDialogs.Clear()
        Dim strURL As String = "http://127.0.0.1:" & F_Serve(RSS20) & "/rss"
        Try
            F_RunClosingDialogs(Sub()
                                    Dim strStatus As String = "", bConnected As Boolean, strUser As String = "", strPassword As String = "", strModified As String = "", strEtag As String = ""
                                    Dim doc As Xml.XmlDocument = New RssReader.C_WebCommunication().F_ReceivePage(strURL, strStatus, bConnected, False, strUser, strPassword, False, strModified, strEtag)
                                    Assert.Equal("Twenty", doc.SelectSingleNode("rss/channel/title").InnerText)
                                End Sub)
        Finally
            reg.S_AddKeyValue("Proxy", False)
        End Try
        ' No dialog was closed during the fetch, so no error box came up.
        Assert.Empty(ClosedDialogs)
    End Sub

    <Fact>
    Public Sub Overview_ListsTheHeadlinesOfEveryFeed()
        S_CopyProgram(Application.StartupPath, False)
        Dim store As New RssReader.C_FeedEdit
        Dim feed As RssReader.C_GetFeedData = F_Feed(New RssReader.C_GetFeedData, RSS20, "http://twenty.example/overview")
        ' Fetched yesterday: the date filter "Last 48 hours" keeps it.
        feed.F_GetHeadlineAt(1).m_strDate = CStr(Now.AddDays(-1))
        store.F_AddFeed(feed)
        store.F_AddFeed(F_Group("Overview group", "desc of Overview group", F_Atom("http://atom.example/overview")))
        ' Title and description are passed already escaped, so the page must show the entities as
        ' text rather than decode them.
        store.F_AddFeed(F_NewFeed("http://tj.example/overview", "Tom &amp; Jerry", "Is 5 &lt; 6", 1, "tj"))
        ' intDateFilterMin is a shared field of Common, reached by reflection; F_GetMyFeedsGroup
        ' copies it into the group, so it is set to 2880 minutes (48 × 60) before the update and
        ' reset to 0 after.
        Dim filter As Reflection.FieldInfo = GetType(RssReader.Form_Main).Assembly.GetType("RssReader.Common").GetField("intDateFilterMin")
        filter.SetValue(Nothing, 2880)
        Assert.True(store.F_MyFeedUpdateHTMLfile())
        filter.SetValue(Nothing, 0)
        ' F_MyFeedsHTMLfile builds a fresh "My feeds" group only to get the file name, which is
        ' the name the update wrote to.
        Dim strPage As String = File.ReadAllText(store.F_MyFeedsHTMLfile())
        ' Titles are shown as text.
        For Each strTitle As String In {"First", "Second", "Atom one", "Tom &amp; Jerry", "Is 5 &lt; 6 1"}
            Assert.Contains(strTitle, strPage)
        Next
        File.Delete(store.F_MyFeedsHTMLfile())
    End Sub

    <Fact>
    Public Sub DelFeed_OfAGroupRemovesItsFeedsFiles()
        S_CopyProgram(Application.StartupPath, False)
        Dim child1 As RssReader.C_GetFeedData = F_Feed(New RssReader.C_GetFeedData, RSS20, "http://twenty.example/deleted")
        Dim child2 As RssReader.C_GetFeedData = F_Feed(New RssReader.C_GetFeedData, RSS10, "http://ten.example/deleted")
        Dim store As New RssReader.C_FeedEdit
        store.F_AddFeed(F_Group("Deleted group", "desc of Deleted group", child1, child2))
        ' Each child writes its HTML file first, so the deletion has files to remove.
        For Each data As RssReader.C_GetFeedData In {child1, child2}
            Assert.True(data.F_FeedUpdateHTMLfile())
            Assert.True(File.Exists(data.F_GetHTMLfile()))
        Next
        ' A feed inside a group is no top-level entry: False, so that the caller searches the groups.
        Assert.False(store.F_DelFeed("http://ten.example/deleted"))
        ' The title has no comma, so the key equals the title; deleting a group calls S_DelFeeds,
        ' which is expected to take its children's files.
        Assert.True(store.F_DelFeed("Deleted group"))
        Assert.Equal(0, store.Count)
        Assert.False(File.Exists(child1.F_GetHTMLfile()))
        Assert.False(File.Exists(child2.F_GetHTMLfile()))
    End Sub

End Class
