''' <summary>
''' The program's list of subscriptions (Common.C_FeedEdit1). Each top-level feed or group
''' (C_GetFeedGroupData) is keyed by its F_GetFeedURL(), which is also its tree node's Tag. It is
''' kept in storage.xml: a storage element around the rss and ChannelGroup elements that the feeds
''' and groups write themselves.
''' </summary>
Public Class C_FeedEdit
    Inherits Hashtable

    Public Function F_GetFeedWithURL(ByVal strURL As String) As C_GetFeedData
        ' The root node's Tag is Nothing, and callers pass it as it is.
        If strURL Is Nothing OrElse strURL.Length = 0 Then Return Nothing
        Return CType(Me(strURL), C_GetFeedData)
    End Function

    Public Function F_AddFeed(ByVal data As C_GetFeedData) As Boolean
        Dim bResult As Boolean = False
        Try
            Add(data.F_GetFeedURL, data)
            bResult = True
        Catch
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' False when strURL is no top-level entry; the caller then searches the groups. A group takes
    ''' the files of its feeds with it.
    ''' </summary>
    Public Function F_DelFeed(ByVal strURL As String) As Boolean
        Dim bResult As Boolean = False
        Try
            Dim data As C_GetFeedData = F_GetFeedWithURL(strURL)
            If Not data Is Nothing Then
                Remove(strURL)
                If TypeOf data Is C_GetFeedGroupData Then
                    CType(data, C_GetFeedGroupData).S_DelFeeds()
                Else
                    data.F_DelFiles()
                End If
                bResult = True
            End If
        Catch
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Moves an entry to a new key. A group's key is its title with "," made "_"
    ''' (C_GetFeedGroupData.F_GetFeedURL), and the group rename passes the new title.
    ''' </summary>
    Public Function F_ChangeFeedURL(ByVal strOldURL As String, ByVal strNewURL As String) As Boolean
        Dim data As C_GetFeedData = F_GetFeedWithURL(strOldURL)
        If data Is Nothing Then Return False
        If TypeOf data Is C_GetFeedGroupData Then strNewURL = strNewURL.Replace(","c, "_"c)
        Remove(strOldURL)
        Add(strNewURL, data)
        Return True
    End Function

    ''' <summary>
    ''' The n-th top-level entry in order of title, so that the tree and the export, which walk
    ''' 0..Count-1, see the same order on every call.
    ''' </summary>
    Public Function F_GetFeedAtPosition(ByVal nPosition As Int32) As C_GetFeedData
        Dim sldata As New SortedList
        For Each data As C_GetFeedData In Values
            Dim strKey As String = data.m_strTitle
            While sldata.ContainsKey(strKey)
                strKey &= "."
            End While
            sldata.Add(strKey, data)
        Next
        Return CType(sldata.GetByIndex(nPosition), C_GetFeedData)
    End Function

    ''' <summary>
    ''' Every feed of the store, those inside groups included, without the groups themselves.
    ''' </summary>
    Friend Function F_GetAllFeeds() As ArrayList
        Dim arFeeds As New ArrayList
        For Each data As C_GetFeedData In Values
            If TypeOf data Is C_GetFeedGroupData Then
                arFeeds.AddRange(CType(data, C_GetFeedGroupData).m_childs.Values)
            Else
                arFeeds.Add(data)
            End If
        Next
        Return arFeeds
    End Function

    Public Function F_GetFeedCount() As Int32
        Return F_GetAllFeeds().Count
    End Function

    Public Sub S_MarkAllFeedsAsRead(Optional ByVal bRead As Boolean = True)
        For Each data As C_GetFeedData In Values
            data.S_MarkAllAsRead(bRead)
        Next
    End Sub

    Public Function F_SaveFeedData(ByVal strPath As String) As Boolean
        Dim bResult As Boolean = False
        Common.boolSaveDataBusy = True
        Try
            Dim doc As New Xml.XmlDocument
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Dim root As Xml.XmlElement = doc.CreateElement("storage")
            doc.AppendChild(root)
            For Each data As C_GetFeedData In Values
                data.F_Save(root)
            Next
            doc.Save(strPath)
            bResult = True
        Catch ex As Exception
            MsgBox("Can't save feeds to " & strPath & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        Finally
            Common.boolSaveDataBusy = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Adds what strPath holds. A missing file is the first run and gives False.
    ''' </summary>
    Public Function F_LoadXMLFeedList(ByVal strPath As String) As Boolean
        Dim bResult As Boolean = False
        If Not IO.File.Exists(strPath) Then Return bResult
        Try
            Dim doc As New Xml.XmlDocument
            doc.XmlResolver = Nothing
            doc.Load(strPath)
            For Each node As Xml.XmlNode In doc.DocumentElement.ChildNodes
                If node.Name = "ChannelGroup" Then
                    Dim grp As New C_GetFeedGroupData(Common.F_GetSubNodeText(node, "title"), Common.F_GetSubNodeText(node, "desc"))
                    For Each nodeFeed As Xml.XmlNode In node.SelectNodes("rss")
                        Dim data As C_GetFeedData = F_LoadFeed(nodeFeed)
                        data.m_group = grp
                        grp.m_childs(data.F_GetFeedURL) = data
                    Next
                    F_AddFeed(grp)
                ElseIf node.Name = "rss" Then
                    F_AddFeed(F_LoadFeed(node))
                End If
            Next
            bResult = True
        Catch ex As Exception
            MsgBox("Can't load feeds from " & strPath & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' A stored feed of the class that its version calls for, filled by F_Parse from its rss
    ''' element. Its headlines were new when they were fetched, not now.
    ''' </summary>
    Private Function F_LoadFeed(ByVal nodeRSS As Xml.XmlNode) As C_GetFeedData
        Dim data As C_GetFeedData
        Dim strRelease As String = CType(nodeRSS, Xml.XmlElement).GetAttribute("version")
        Select Case strRelease
            Case "0.1", "0.2", "0.3"
                data = New C_GetFeedFormatAtom010203
            Case "2.0b1"
                data = New C_GetFeedFormat20b1
            Case Else
                data = New C_GetFeedData
        End Select
        data.m_strRelease = strRelease
        data.S_LoadXML(nodeRSS.OuterXml)
        data.F_Parse("")
        data.F_MarkAllOld()
        Return data
    End Function

    ''' <summary>
    ''' Fetches strURL and tells in strError what came back: "wrong url", "time out", "rssreader",
    ''' "opml", "xml error", "version error", "format error", the XML parser's message, or "ok".
    ''' On "ok" the result is a feed of the right class holding the document, ready for
    ''' F_Parse(""), with the credentials used; otherwise Nothing. Nothing is added to the store.
    ''' </summary>
    Public Function F_CheckFeed(ByVal strURL As String, ByRef strError As String, ByRef bConnected As Boolean, _
                                ByVal bUseAuthentication As Boolean, ByVal strUser As String, ByVal strPassword As String) As C_GetFeedData
        Dim data As C_GetFeedData = Nothing
        Dim uriFeed As Uri = Nothing
        strError = ""
        bConnected = False
        If strURL.ToLower.StartsWith("www.") Then strURL = "http://" & strURL
        If Not Uri.TryCreate(strURL, UriKind.Absolute, uriFeed) OrElse (uriFeed.Scheme <> Uri.UriSchemeHttp And uriFeed.Scheme <> Uri.UriSchemeHttps) Then
            strError = "wrong url"
            Return Nothing
        End If
        If Not bUseAuthentication Then
            strUser = ""
            strPassword = ""
        End If

        Dim doc As Xml.XmlDocument = Common.F_ReceivePage(strURL, strError, bConnected, strUser, strPassword)
        If Not bConnected Then
            If strError.Length = 0 Then strError = "time out"
            Return Nothing
        End If
        If strError.Length > 0 Then Return Nothing
        If doc.DocumentElement Is Nothing Then
            strError = "xml error"
            Return Nothing
        End If

        Dim root As Xml.XmlElement = doc.DocumentElement
        Dim strRelease As String = root.GetAttribute("version")
        Select Case root.LocalName.ToLower
            Case "rssreader"
                strError = "rssreader"
            Case "opml"
                strError = "opml"
            Case "rss"
                Select Case strRelease
                    Case "0.91", "0.92", "0.93", "0.94", "2.0"
                        data = New C_GetFeedData
                End Select
            Case "rdf"
                If root.NamespaceURI = "http://www.w3.org/1999/02/22-rdf-syntax-ns#" Then
                    strRelease = "1.0"
                    data = New C_GetFeedData
                Else
                    strError = "format error"
                End If
            Case "feed"
                Select Case strRelease
                    Case "0.1", "0.2", "0.3"
                        Dim dataAtom As New C_GetFeedFormatAtom010203
                        dataAtom.m_bOwnParse = True
                        data = dataAtom
                End Select
            Case "scriptingnews"
                If strRelease.Length = 0 Then strRelease = Common.F_GetSubNodeText(root, "header/scriptingNewsVersion")
                If strRelease = "2.0b1" Then
                    Dim data20b1 As New C_GetFeedFormat20b1
                    data20b1.m_bOwnParse = True
                    data = data20b1
                End If
            Case Else
                strError = "format error"
        End Select
        If data Is Nothing Then
            If strError.Length = 0 Then strError = "version error"
            Return Nothing
        End If

        data.m_strRelease = strRelease
        data.m_doc = doc
        data.m_boolUseAuthentication = strUser.Length > 0
        data.m_strUserName = strUser
        data.m_strPassword = strPassword
        strError = "ok"
        Return data
    End Function

    ''' <summary>
    ''' Writes the overview page of all feeds as C_GetFeedGroupData.F_GroupUpdateHTMLfile writes a
    ''' group's page, through a group "My feeds" that holds every feed, under the root filters.
    ''' </summary>
    Public Function F_MyFeedUpdateHTMLfile() As Boolean
        Dim grpAll As C_GetFeedGroupData = F_GetMyFeedsGroup()
        Dim nFeed As Int32 = 0
        For Each data As C_GetFeedData In F_GetAllFeeds()
            grpAll.m_childs.Add(nFeed, data)
            nFeed += 1
        Next
        Return grpAll.F_GroupUpdateHTMLfile()
    End Function

    Public Function F_MyFeedsHTMLfile() As String
        Return F_GetMyFeedsGroup().F_GetHTMLfile(False)
    End Function

    Private Function F_GetMyFeedsGroup() As C_GetFeedGroupData
        Dim grpAll As New C_GetFeedGroupData("My feeds", "")
        grpAll.m_nDateFilterMin = Common.intDateFilterMin
        Return grpAll
    End Function

End Class
