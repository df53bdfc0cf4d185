' Holds one feed's settings and headlines, and its own list of items is the headline store.
' F_Parse reads channel settings and new items either from a freshly fetched page or from the
' already loaded m_doc. F_GetHeadlines adds only items not already held, and records them in
' m_arNewHeadlines. F_Save writes the same settings and all headlines back as an rss/channel
' element, which F_Parse can later reread with an empty URL. The other members mark, sort, prune,
' delete or render these headlines, and look some of them up by an MD5 key built from title,
' description and link.
Imports System.Xml
''' <summary>
''' The inherited ArrayList holds the headlines; most methods cast its items to C_Headline, so
''' nothing else should be added to it.
''' </summary>
Public Class C_GetFeedData
    Inherits ArrayList

    ''' <summary>
    ''' Minute window used by F_FeedUpdateHTMLfile: 0 or less means no time filter, 1 means since
    ''' midnight today, and any other value means that many minutes back.
    ''' </summary>
    Public m_nDateFilterMin As Integer = -1
    ''' <summary>
    ''' F_Parse reads this document; it comes from F_ReceivePage when a URL is given, or from
    ''' S_LoadXML beforehand.
    ''' </summary>
    Public m_doc As XmlDocument
    ''' <summary>
    ''' F_Parse sets this to "1.0" for an RDF root, and F_Save writes it as the rss version
    ''' attribute.
    ''' </summary>
    Public m_strRelease As String = "RSS release should be set in derived classes here"

    Protected m_strURL As String
    ''' <summary>
    ''' F_Parse keeps a non-empty title unless m_bAutoUpdateTitle is set, so a title the user has
    ''' set survives a refresh.
    ''' </summary>
    Public m_strTitle As String = ""
    Public m_strLink As String
    Public m_strDescription As String
    Public m_strLanguage As String
    Public m_strWebMaster As String
    Public m_strLastBuildDate As String
    Public m_bActive As Boolean = True
    ''' <summary>
    ''' -100 is a marker for "use the global option", resolved in F_GetUpdateInterval; the same
    ''' applies to m_nStoragePeriod below.
    ''' </summary>
    Private m_nUpdateInterval As Integer = -100
    Private m_nStoragePeriod As Integer = -100
    Public m_strLastUpdate As String
    ''' <summary>
    ''' Cleared at the start of each F_Parse, then filled by F_GetHeadlines with only the headlines
    ''' that call added.
    ''' </summary>
    Public m_arNewHeadlines As New ArrayList
    Public m_bAutoUpdateTitle As Boolean = False
    ''' <summary>
    ''' -1 means no popup element was read; otherwise it holds the element's number, or 1 or 0 for a
    ''' True or False value.
    ''' </summary>
    Public m_nPopup As Integer = -1
    ''' <summary>
    ''' m_strSort picks the S_SortHeadlines key, and m_strDir set to "ASC" sorts ascending; any
    ''' other value sorts descending.
    ''' </summary>
    Public m_strSort As String
    Public m_strDir As String
    Public m_bUpdateOverview As Boolean = True
    Public m_Image As New C_GetFeedImage
    Public m_group As C_GetFeedGroupData
    Public m_strIcon As String = ""
    ''' <summary>
    ''' These three are read back from stored settings in F_Parse, written by F_Save, and the name
    ''' and password are passed to F_ReceivePage and F_GetFile.
    ''' </summary>
    Public m_boolUseAuthentication As Boolean = False
    Public m_strUserName As String = ""
    Public m_strPassword As String = ""

    Public Overridable Function F_GetFeedURL() As String
        Return m_strURL
    End Function
    ''' <summary>
    ''' Only stores the URL; the HTML and icon file names derive from it, so files made under an old
    ''' URL keep their old names.
    ''' </summary>
    Public Function F_SetURL(ByVal strURL As String) As String
        m_strURL = strURL
    End Function
    ''' <summary>
    ''' With a URL, the page is fetched into m_doc first; with an empty URL, the m_doc already
    ''' loaded is parsed. Returns -1 if no channel is found, the title or URL ends up empty, or an
    ''' error occurs before the channel is found. Otherwise it returns the count of headlines newly
    ''' added, or 0 if an error occurs later.
    ''' </summary>
    Public Overridable Function F_Parse(Optional ByVal strURL As String = "") As Integer
        Dim nRet As Integer = -1
        Dim nStep As Integer = 0
        Try
            m_arNewHeadlines.Clear()
            Dim strError As String = ""
            Dim blnSuccess As Boolean = False
            If strURL.Length > 0 Then
                nStep = 1
                m_doc = F_ReceivePage(strURL, strError, blnSuccess, m_strUserName, m_strPassword)
            End If

            ' VB's And binds tighter than Or, so this reads: (no URL, or fetched without error)
            ' and a document exists.
            If ((strURL.Length = 0) Or blnSuccess And strError = "") And Not m_doc Is Nothing Then
                nStep = 2
                Dim ns As String = ""
                Dim nodeFirstChild As XmlNode = F_GetFirstChild(m_doc)
                ' F_GetFirstChild may return Nothing, so the document's own first child is used
                ' instead; without any child the parse stops at -1.
                If nodeFirstChild Is Nothing Then nodeFirstChild = m_doc.FirstChild
                If Not nodeFirstChild Is Nothing Then
                    nStep = 3

                    Dim strPrefix As String
                    ' An RDF root in the RDF namespace is RSS 1.0. The channel namespace comes
                    ' from a first child named channel, or else defaults to the RSS 1.0 namespace.
                    If m_doc.DocumentElement.LocalName.ToLower.Equals("rdf") And m_doc.DocumentElement.NamespaceURI.Equals("http://www.w3.org/1999/02/22-rdf-syntax-ns#") Then 'RSS1.0
                        nStep = 33
                        m_strRelease = "1.0"
                        If nodeFirstChild.Name.Equals("channel") = True Then
                            ns = nodeFirstChild.NamespaceURI
                        Else
                            ns = "http://purl.org/rss/1.0/"
                        End If
                        strPrefix = "rdf:"
                    ElseIf m_doc.DocumentElement.LocalName.ToLower.Equals("rss") Then    'Is this some kind of RSS file // RSS0.9x
                        nStep = 44
                        ns = m_doc.DocumentElement.NamespaceURI
                        strPrefix = "rss:"
                    End If

                    nStep = 4
                    Dim nsMgr As New XmlNamespaceManager(m_doc.NameTable)
                    ' Substring(0, 3) strips the colon, so "rdf:" binds "rdf" and "rss:" binds
                    ' "rss". The prefix lets XPath name channel elements, because an unprefixed
                    ' XPath 1.0 name matches only no-namespace elements.
                    nsMgr.AddNamespace(strPrefix.Substring(0, 3), ns)   'if you add the defauk cahnnel nameSprace as empty I get the exception: Namespace prefix '' cannot be defined, because it is reserved for system use.
                    nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                    nsMgr.AddNamespace("content", "http://purl.org/rss/1.0/modules/content/")

                    nStep = 5
                    ' The leading "//" takes the first channel anywhere in the document, not only
                    ' directly under the root.
                    Dim nodeChannel As XmlNode = m_doc.SelectSingleNode("//" + strPrefix + "channel", nsMgr)
                    If Not nodeChannel Is Nothing Then
                        ' From here on a thrown error returns 0 instead of -1, because the catch
                        ' keeps whatever nRet holds.
                        nRet = 0

                        nStep = 6
                        Dim strOption As String = F_GetSubNodeText(nodeChannel, "AutoUpdateTitle", Nothing)
                        ' Implicit string-to-Boolean conversion: "True" or "False" work, and other
                        ' text throws into the catch.
                        If strOption.Length > 0 Then m_bAutoUpdateTitle = strOption
                        strOption = F_GetSubNodeText(nodeChannel, "popup", Nothing)
                        If strOption.Length > 0 Then
                            ' The authentication settings are read only when rereading stored
                            ' settings (no URL), and only when a popup element is present.
                            If strURL.Length <= 0 Then 'add abilitt for a 'network welcom'
                                Dim strUseAuth As String = F_GetSubNodeText(nodeChannel, "UseAuthentication", Nothing)
                                If strUseAuth.Length > 0 Then m_boolUseAuthentication = CBool(strUseAuth)
                                m_strUserName = F_GetSubNodeText(nodeChannel, "user", nsMgr)
                                ' The stored password goes through C_Crypto1.F_Decrypt, which
                                ' pairs with the F_Encrypt call in F_Save.
                                If m_strUserName.Length > 0 Then m_strPassword = C_Crypto1.F_Decrypt(F_GetSubNodeText(nodeChannel, "password", nsMgr))
                                ' Authentication is switched off unless both a user name and a
                                ' password were found.
                                If m_boolUseAuthentication And (m_strUserName.Length = 0 Or m_strPassword.Length = 0) Then m_boolUseAuthentication = False
                            End If

                            ' For example, "2" gives 2, "True" gives 1 and "False" gives 0; any
                            ' other text throws in CBool.
                            If IsNumeric(strOption) Then
                                m_nPopup = CInt(strOption)
                            Else
                                If CBool(strOption) Then
                                    m_nPopup = 1
                                Else
                                    m_nPopup = 0
                                End If
                            End If
                        End If

                        nStep = 7
                        If m_strTitle.Length = 0 Or m_bAutoUpdateTitle Then
                            m_strTitle = F_GetSubNodeText(nodeChannel, "title", nsMgr).Trim
                            If m_strTitle.Length = 0 Then m_strTitle = F_GetSubNodeText(nodeChannel, strPrefix + "title", nsMgr).Trim
                        End If
                        nStep = 8
                        ' Each channel field from here is looked up first by its plain name and
                        ' then with the format prefix, such as rss:link or rdf:link.
                        m_strLink = F_GetSubNodeText(nodeChannel, "link", nsMgr)
                        If m_strLink.Length = 0 Then m_strLink = F_GetSubNodeText(nodeChannel, strPrefix + "link", nsMgr)
                        nStep = 9
                        m_strDescription = F_GetSubNodeText(nodeChannel, "description", nsMgr).Trim
                        If m_strDescription.Length = 0 Then m_strDescription = F_GetSubNodeText(nodeChannel, strPrefix + "description", nsMgr).Trim
                        nStep = 10
                        m_strLanguage = F_GetSubNodeText(nodeChannel, "language", nsMgr)
                        If m_strLanguage.Length = 0 Then
                            m_strLanguage = F_GetSubNodeText(nodeChannel, strPrefix + "language", nsMgr)
                            If m_strLanguage.Length = 0 Then
                                'default given Stand alone??
                            End If
                        End If
                        nStep = 11
                        m_strWebMaster = F_GetSubNodeText(nodeChannel, "webMaster", nsMgr).Trim
                        If m_strWebMaster.Length = 0 Then
                            m_strWebMaster = F_GetSubNodeText(nodeChannel, strPrefix + "webMaster", nsMgr).Trim
                            If m_strWebMaster.Length = 0 Then
                                'default given Stand alone??
                            End If
                        End If
                        nStep = 12
                        m_strLastBuildDate = F_GetSubNodeText(nodeChannel, "lastBuildDate", nsMgr)
                        If m_strLastBuildDate.Length = 0 Then
                            m_strLastBuildDate = F_GetSubNodeText(nodeChannel, strPrefix + "lastBuildDate", nsMgr)
                            If m_strLastBuildDate.Length = 0 Then
                                'default given Stand alone??
                            End If
                        End If
                        nStep = 13
                        strOption = F_GetSubNodeText(nodeChannel, "url", nsMgr)
                        ' A stored url element replaces the current URL. The prefixed form is
                        ' tried only if the URL is still empty.
                        If strOption.Length > 0 Then m_strURL = strOption
                        If m_strURL.Length = 0 Then m_strURL = F_GetSubNodeText(nodeChannel, strPrefix + "url", nsMgr)
                        strOption = F_GetSubNodeText(nodeChannel, "active", nsMgr)
                        If strOption.Length = 0 Then strOption = F_GetSubNodeText(nodeChannel, strPrefix + "active", nsMgr)
                        ' CBool and CInt here throw on malformed stored values, which ends the
                        ' parse with 0 before any headline is read.
                        If strOption.Length > 0 Then m_bActive = CBool(strOption)
                        strOption = F_GetSubNodeText(nodeChannel, "update", nsMgr)
                        If strOption.Length = 0 Then strOption = F_GetSubNodeText(nodeChannel, strPrefix + "update", nsMgr)
                        If strOption.Length > 0 Then m_nUpdateInterval = CInt(strOption)
                        strOption = F_GetSubNodeText(nodeChannel, "StoragePeriod", nsMgr)
                        If strOption.Length = 0 Then strOption = F_GetSubNodeText(nodeChannel, strPrefix + "StoragePeriod", nsMgr)
                        If strOption.Length > 0 Then m_nStoragePeriod = CInt(strOption)
                        m_strLastUpdate = F_GetSubNodeText(nodeChannel, "lastUpdate", nsMgr)
                        If m_strLastUpdate.Length = 0 Then m_strLastUpdate = F_GetSubNodeText(nodeChannel, strPrefix + "lastUpdate", nsMgr)
                        m_strIcon = F_GetSubNodeText(nodeChannel, "icon", nsMgr)
                        If m_strIcon.Length = 0 Then m_strIcon = F_GetSubNodeText(nodeChannel, strPrefix + "icon", nsMgr)
                        nStep = 14
                        ' The channel's image settings are parsed by m_Image with the same
                        ' namespace manager.
                        m_Image.S_Parse(nodeChannel, nsMgr)
                        nStep = 15
                        If m_strTitle.Length > 0 And m_strURL.Length > 0 Then
                            ' In RSS 1.0, items are siblings of channel under the RDF root, so
                            ' they are selected from the document element with type 10. Other
                            ' feeds keep their items inside channel.
                            If m_doc.DocumentElement.LocalName.ToLower.Equals("rdf") And m_strRelease.Equals("1.0") Then 'Is this some kind of RSS file // RSS1.0
                                nRet = F_GetHeadlines(m_doc.DocumentElement, nsMgr, 10)
                            Else
                                nRet = F_GetHeadlines(nodeChannel, nsMgr) 'nodeChannel needed for RDF??
                            End If
                        Else
                            nRet = -1
                        End If
                        If strURL.Length > 0 Then
                            ' The last update time is stamped only after a network fetch;
                            ' rereading stored settings keeps the stored value.
                            m_strLastUpdate = DateAndTime.Now
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Return nRet
    End Function
    ''' <summary>
    ''' intType picks the item path: 0 gives rss:item, 10 gives rdf:item, and any other value gives
    ''' feed:entry. Each item becomes a C_Headline; those with an empty title are skipped. The
    ''' return value is the number actually added. An exception stops the loop but still returns the
    ''' count added so far.
    ''' </summary>
    Public Function F_GetHeadlines(ByVal nodeCHannel As XmlNode, Optional ByVal nsMgr As XmlNamespaceManager = Nothing, Optional ByVal intType As Integer = 0) As Integer
        Dim nRet As Integer = 0
        Try
            Dim i As Integer

            Dim strPrefix As String
            If intType = 0 Then ' RSS0.91 - RSS2.0
                strPrefix = "rss:item"
            ElseIf intType = 10 Then
                strPrefix = "rdf:item"
            Else
                strPrefix = "feed:entry"    'ATOM ATOMFORMAT
            End If
            ' SelectNodes is relative to the node given, so only direct children with that
            ' prefixed name are taken.
            Dim nodelstHeadlines As XmlNodeList = nodeCHannel.SelectNodes(strPrefix, nsMgr)
            For i = 0 To nodelstHeadlines.Count - 1
                Dim Headline As New C_Headline(nodelstHeadlines.Item(i), nsMgr, intType)
                If Headline.m_strTitle.Length > 0 Then
                    Dim blnFound As Boolean = False
                    ' A headline counts as a duplicate when title, description and link all match
                    ' one already held. Items are read late-bound as Object.
                    For Each item As Object In Me

                        If item.m_strTitle = Headline.m_strTitle And item.m_strDescription = Headline.m_strDescription And item.m_strURL = Headline.m_strURL Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFound Then
                        ' Inserting at index nRet puts the new headlines at the top in feed order:
                        ' for new items A, B, C against an existing X, the list becomes A, B, C,
                        ' X.
                        Me.Insert(nRet, Headline)
                        Headline.m_strChannelURL = m_strURL
                        m_arNewHeadlines.Add(Headline)
                        nRet += 1
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        Return nRet

    End Function
    ''' <summary>
    ''' Returns True only if the whole rss element was built and appended to root; on any exception
    ''' nothing is appended and the result is False.
    ''' </summary>
    Public Overridable Function F_Save(ByRef root As System.Xml.XmlElement) As Boolean
        Dim nRet As Boolean = False
        Try
            Dim xmlElementRSS As XmlElement = root.OwnerDocument.CreateElement("rss")
            xmlElementRSS.SetAttribute("version", m_strRelease)
            Dim xmlElementCHannel As XmlElement = root.OwnerDocument.CreateElement("channel")
            setSubNodeText(xmlElementCHannel, "title", m_strTitle)
            setSubNodeText(xmlElementCHannel, "link", m_strLink)
            setSubNodeText(xmlElementCHannel, "url", Me.m_strURL)
            setSubNodeText(xmlElementCHannel, "description", m_strDescription)
            setSubNodeText(xmlElementCHannel, "language", m_strLanguage)
            setSubNodeText(xmlElementCHannel, "webMaster", m_strWebMaster)
            setSubNodeText(xmlElementCHannel, "lastBuildDate", m_strLastBuildDate)
            ' The Boolean and Integer values are written in their text form, which the CBool and
            ' CInt calls in F_Parse read back. The -100 markers are saved as well, so a "use the
            ' global option" setting survives a reload.
            setSubNodeText(xmlElementCHannel, "active", Me.m_bActive)
            setSubNodeText(xmlElementCHannel, "AutoUpdateTitle", Me.m_bAutoUpdateTitle)
            setSubNodeText(xmlElementCHannel, "update", Me.m_nUpdateInterval)
            setSubNodeText(xmlElementCHannel, "lastUpdate", Me.m_strLastUpdate)
            setSubNodeText(xmlElementCHannel, "popup", Me.m_nPopup)
            setSubNodeText(xmlElementCHannel, "StoragePeriod", Me.m_nStoragePeriod)
            setSubNodeText(xmlElementCHannel, "UseAuthentication", m_boolUseAuthentication)
            setSubNodeText(xmlElementCHannel, "user", m_strUserName)
            ' The password is saved through C_Crypto1.F_Encrypt; F_Parse reverses it with
            ' F_Decrypt when rereading.
            setSubNodeText(xmlElementCHannel, "password", C_Crypto1.F_Encrypt(m_strPassword))
            setSubNodeText(xmlElementCHannel, "icon", m_strIcon)
            m_Image.S_Save(xmlElementCHannel)

            Dim ni As Integer
            Dim Headline As C_Headline
            ' Headlines are saved in the current list order, so any sort applied with
            ' S_SortHeadlines persists.
            For ni = 0 To Me.Count - 1
                Headline = Me.Item(ni)
                Headline.F_SaveHeadline(xmlElementCHannel)
            Next

            xmlElementRSS.AppendChild(xmlElementCHannel)
            root.AppendChild(xmlElementRSS)
            nRet = True
        Catch ex As Exception

        End Try

        Return nRet
    End Function
    ''' <summary>
    ''' Two feeds are equal when their URLs match, which is what ArrayList.Contains and IndexOf use.
    ''' A key that is not a C_GetFeedData fails the cast and gives False.
    ''' </summary>
    Public Overrides Function Equals(ByVal key As Object) As Boolean
        Dim nRet As Boolean = False
        Try
            If (CType(key, C_GetFeedData).m_strURL = Me.m_strURL) Then
                nRet = True
            End If
        Catch ex As Exception

        End Try
        Return nRet
    End Function
    ''' <summary>
    ''' Counts the headlines whose m_bRead is False.
    ''' </summary>
    Public Overridable Function F_GetUnread() As Integer
        Dim nRet As Integer = 0
        Dim ni As Integer
        For ni = 0 To Me.Count - 1
            If CType(Me.Item(ni), C_Headline).m_bRead = False Then nRet += 1
        Next ni

        Return nRet
    End Function
    Public Function F_GetHeadlineAt(ByVal indx As Integer) As C_Headline
        Return CType(Me.Item(indx), C_Headline)
    End Function
    ''' <summary>
    ''' Returns how many headlines were removed, which is all of them.
    ''' </summary>
    Public Overridable Function F_ClearHeadlines() As Integer
        Dim nRet = Me.Count
        Me.Clear()

        Return nRet

    End Function
    Public Function F_GetHeadline(ByVal strMD5 As String) As C_Headline
        Dim ni As Integer
        For ni = 0 To Me.Count - 1
            Dim Headline As C_Headline = Me.F_GetHeadlineAt(ni)
            Dim unicode As New System.Text.UnicodeEncoding()
            Dim MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            ' The key is an MD5 of the UTF-16 bytes of title + description + link, turned back
            ' into an 8-character string with the same encoding. Callers must build strMD5 this
            ' way, because it is not the plain title.
            If unicode.GetString(MD5.ComputeHash(unicode.GetBytes(Headline.m_strTitle + Headline.m_strDescription + Headline.m_strURL))) = strMD5 Then
                Return Headline
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Uses the same MD5 key as F_GetHeadline and changes only the first match. Marking a headline
    ''' read also clears its new flag; marking it unread leaves that flag as it is.
    ''' </summary>
    Public Sub S_SetHeadlineRead(ByVal strMD5 As String, Optional ByVal bRead As Boolean = True)
        Dim ni As Integer
        For ni = 0 To Me.Count - 1
            Dim Headline As C_Headline = Me.F_GetHeadlineAt(ni)
            Dim unicode As New System.Text.UnicodeEncoding()
            Dim MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
            If unicode.GetString(MD5.ComputeHash(unicode.GetBytes(Headline.m_strTitle + Headline.m_strDescription + Headline.m_strURL))) = strMD5 Then
                Headline.m_bRead = bRead
                If bRead Then Headline.m_bNew = False
                Exit For
            End If
        Next
    End Sub
    Public Sub S_ChangeHeadlineImportance(ByVal strTitle As String, ByVal nImportance As Integer)
        Dim ni As Integer
        For ni = 0 To Me.Count - 1
            Dim Headline As C_Headline = Me.F_GetHeadlineAt(ni)
            ' This matches the decoded title, with &apos; replaced first. Only the first headline
            ' with that title changes.
            If System.Web.HttpUtility.HtmlDecode(Headline.m_strTitle.Replace("&apos;", "'")) = strTitle Then
                Headline.m_nImportance = nImportance
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Marking read clears every new flag as well; marking unread leaves the new flags untouched.
    ''' </summary>
    Public Overridable Sub S_MarkAllAsRead(Optional ByVal bRead As Boolean = True)
        Dim ni As Integer
        For ni = 0 To Me.Count - 1
            Dim Headline As C_Headline = Me.F_GetHeadlineAt(ni)
            Headline.m_bRead = bRead
            If bRead Then Headline.m_bNew = False
        Next
    End Sub
    ''' <summary>
    ''' Flips the new flag on every headline whose flag equals bOld and returns how many changed.
    ''' For example, with five headlines of which two are new, F_MarkAllOld() clears those two and
    ''' returns 2.
    ''' </summary>
    Public Overridable Function F_MarkAllOld(Optional ByVal bOld As Boolean = True) As Integer
        Dim Headline As C_Headline
        Dim ni As Integer
        Dim nRet As Integer = 0
        For ni = 0 To Me.Count - 1
            Headline = Me.F_GetHeadlineAt(ni)
            If Headline.m_bNew = bOld Then
                Headline.m_bNew = (Not bOld)
                nRet += 1
            End If
        Next
        Return nRet
    End Function
    ''' <summary>
    ''' Reuses an existing document. With XmlResolver set to Nothing, no external DTDs or entities
    ''' are fetched. Malformed XML throws to the caller. Call F_Parse with no URL afterwards to read
    ''' the settings.
    ''' </summary>
    Public Sub S_LoadXML(ByVal strXML As String)
        If m_doc Is Nothing Then m_doc = New System.Xml.XmlDocument
        m_doc.XmlResolver = Nothing
        m_doc.LoadXml(strXML)
    End Sub
    ''' <summary>
    ''' The icon file is tried only if the HTML file was deleted; the 1 or 0 is returned converted
    ''' to Boolean.
    ''' </summary>
    Public Function F_DelFiles() As Boolean
        Dim nRet As Integer
        If F_DelHTMLfile() = False Then
            nRet = 0
        ElseIf F_DelIconfile() = False Then
            nRet = 0
        Else
            nRet = 1
        End If
        Return nRet
    End Function
    ''' <summary>
    ''' File.Delete does not throw when the file is missing, so an absent page still counts as
    ''' deleted.
    ''' </summary>
    Protected Function F_DelHTMLfile() As Boolean
        Dim nRet As Boolean = False
        Try
            System.IO.File.Delete(F_GetHTMLfile())
            nRet = True
        Catch
        End Try
        Return nRet
    End Function
    Protected Function F_DelIconfile() As Boolean
        Dim nRet As Boolean = False
        Try
            ' With no icon recorded, nothing is deleted and the result is True.
            If m_strIcon.Length > 0 Then System.IO.File.Delete(F_GetIconfile())
            nRet = True
        Catch
        End Try

        Return nRet
    End Function
    ''' <summary>
    ''' The icon is fetched from favicon.ico at the root of the feed's host. The result is True
    ''' whenever no exception occurs, even if the download failed and m_strIcon was cleared.
    ''' </summary>
    Public Overridable Function F_UpdateIconFile() As Boolean
        Dim nRet As Boolean = False
        Try
            F_DelIconfile()
            Dim strUrl As String = F_GetFeedURL()
            Dim nStart As Integer = 7
            If strUrl.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then nStart = 8
            If strUrl.IndexOf("/"c, nStart) > 0 Then strUrl = strUrl.Substring(0, strUrl.IndexOf("/"c, nStart))
            strUrl += "/favicon.ico"
            If F_GetFile(strUrl, F_GetIconfile(), m_strUserName, m_strPassword) Then
                m_strIcon = F_GetIconfile()
            Else
                m_strIcon = ""
            End If
            nRet = True
        Catch ex As Exception

        End Try
        Return nRet
    End Function
    ''' <summary>
    ''' Writes the feed's headlines, after the type, time and keyword filters, to the HTML file
    ''' named from the URL. It returns False if anything throws, and the writer is closed either
    ''' way.
    ''' </summary>
    Public Function F_FeedUpdateHTMLfile() As Boolean
        Dim blnSuccess As Boolean = False
        Dim nNumberOfItems As Integer = 0
        Dim i As Integer
        Dim cont As Boolean = True
        Dim strImportantType As String
        Dim strTimeperiod As String
        Dim strKeywordText As String
        Dim nTimeComparer As Integer
        Dim sw As IO.TextWriter = Nothing

        Try

            sw = System.IO.File.CreateText(F_GetHTMLfile())
            C_Headline.S_WriteHeaderToHTML(sw, m_strTitle)
            Select Case intTypeFilter
                Case 0
                    strImportantType = ""
                Case 1
                    strImportantType = "new "
                Case 2
                    strImportantType = "unread "
                Case 3
                    strImportantType = "important "
                Case 4
                    strImportantType = "read "
            End Select
            ' This is only the label text. For example, 120 gives "last 2 hours " and 30 gives
            ' "last 30 minutes "; 0 or less (no time filter) gives "all ".
            If Me.m_nDateFilterMin <= 0 Then strTimeperiod = "all " Else If Me.m_nDateFilterMin = 1 Then strTimeperiod = "today " Else If Me.m_nDateFilterMin = 60 Then strTimeperiod = "last hour " Else If Me.m_nDateFilterMin < 60 Then strTimeperiod = "last " & CStr(Me.m_nDateFilterMin) & " minutes " Else strTimeperiod = "last " & CStr(Me.m_nDateFilterMin / 60) & " hours "

            ' Filter 1 becomes the minutes since midnight, so at 14:30 the window is 870 minutes.
            ' Other values are used as given, for example 90 minutes, which the label shows as
            ' "last 1.5 hours ".
            nTimeComparer = Me.m_nDateFilterMin
            If nTimeComparer = 1 Then nTimeComparer = CInt(DateDiff(DateInterval.Minute, New Date(Year(Now), Month(Now), Microsoft.VisualBasic.DateAndTime.Day(Now)), Now()))
            If strKeyWoordFilter.Length > 0 Then strKeywordText = " with keyword " + strKeyWoordFilter Else strKeywordText = ""

            If intTypeFilter > 0 Then

                C_Headline.S_WriteFeedTitleToHTML(sw, m_strTitle & " " & strImportantType & "headlines" & strKeywordText, m_Image.m_strURL, m_Image.m_strLink, m_Image.m_strTitle)
            Else
                C_Headline.S_WriteFeedTitleToHTML(sw, m_strTitle & " " & strTimeperiod & "headlines" & strKeywordText, m_Image.m_strURL, m_Image.m_strLink, m_Image.m_strTitle)
            End If

            Dim Headline As C_Headline
            Dim dt As DateTime
            Dim blnResult As Boolean = False
            ' blnResult True means the headline is left out. The type filter, then the time
            ' filter, then the keyword filter can exclude it, and each later filter is checked
            ' only while the headline is still included.
            For i = 0 To Me.Count - 1
                Headline = CType(Me.Item(i), C_Headline)
                Try
                    dt = CDate(Headline.m_strDate)
                Catch
                    ' A date that cannot be parsed is taken as now, so that headline always passes
                    ' the time filter.
                    dt = Now
                End Try
                blnResult = False

                If intTypeFilter > 0 Then
                    ' Filter 1 drops headlines that are not new, 2 drops read ones, 3 drops those
                    ' with importance 0, and 4 drops unread ones.
                    Select Case intTypeFilter
                        Case 1
                            If Headline.m_bNew = False Then blnResult = True
                        Case 2
                            If Headline.m_bRead Then blnResult = True
                        Case 3
                            If Headline.m_nImportance = 0 Then blnResult = True
                        Case 4
                            If Headline.m_bRead = False Then blnResult = True
                    End Select
                End If
                If blnResult = False Then
                    If m_nDateFilterMin > 0 Then
                        If DateDiff(DateInterval.Minute, dt, Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) > nTimeComparer Then blnResult = True
                    End If
                End If
                If blnResult = False Then
                    If strKeyWoordFilter.Length > 0 Then
                        ' The keyword match ignores case and looks in the HTML-decoded title and
                        ' description; a headline is dropped only if neither contains it.
                        If System.Web.HttpUtility.HtmlDecode(Headline.m_strTitle.Replace("&apos;", "'")).ToLower.IndexOf(strKeyWoordFilter.ToLower) < 0 And System.Web.HttpUtility.HtmlDecode(Headline.m_strDescription).ToLower.IndexOf(strKeyWoordFilter.ToLower) < 0 Then blnResult = True
                    End If
                End If
                If Not blnResult Then
                    nNumberOfItems += 1
                    Dim strDate As String
                    ' The publication date is shown when present, otherwise the headline's
                    ' m_strDate.
                    If Headline.m_strPubDate <> "" Then strDate = Headline.m_strPubDate Else strDate = Headline.m_strDate
                    C_Headline.S_WriteHeadlineToHTML(sw, Headline.m_strTitle.Replace("&apos;", "'"), Headline.m_strDescription, Headline.m_strURL, Headline.m_strAuthor, strDate)
                End If
            Next
            ' When nothing was written, the message depends on blnResult as left by the last
            ' headline. An empty list leaves it False, which selects the plain message.
            If nNumberOfItems = 0 Then
                If blnResult Then
                    C_Headline.S_WriteNoHeadlinesFoundToHTML(sw, "No headlines found", strImportantType, strTimeperiod, strKeyWoordFilter)
                Else
                    C_Headline.S_WriteNoHeadlineFoundToHTML(sw, strTimeperiod, "")
                End If
            End If
            blnSuccess = True
            C_Headline.S_WriteFooterToHTML(sw)
            sw.Close()
        Catch ex As Exception
            Dim strError As String = ""
            If sw IsNot Nothing Then sw.Close()
        End Try

        Return blnSuccess
    End Function
    ''' <summary>
    ''' The file name is the URL-encoded feed URL cut to 128 characters, with every "%" replaced by
    ''' "_", in the HTML folder under the application's startup path.
    ''' </summary>
    Public Function F_GetHTMLfile(Optional ByVal bCheck As Boolean = False) As String
        Return System.Windows.Forms.Application.StartupPath + "\HTML\" + Replace(Mid(System.Web.HttpUtility.UrlEncode(F_GetFeedURL()), 1, 128) + ".htm", "%", "_")
    End Function
    ''' <summary>
    ''' Uses the same name rule as F_GetHTMLfile but with ".ico", so the icon and page of one feed
    ''' share a base name.
    ''' </summary>
    Public Function F_GetIconfile() As String
        Return System.Windows.Forms.Application.StartupPath + "\HTML\" + Replace(Mid(System.Web.HttpUtility.UrlEncode(F_GetFeedURL()), 1, 128) + ".ico", "%", "_")
    End Function
    Public Function F_GetRelease() As String
        Return m_strRelease
    End Function
    ''' <summary>
    ''' Removes headlines whose m_strDate plus the storage period in days is before now. For
    ''' example, with a 7-day period a headline dated 10 days ago goes. A period of 0 or less keeps
    ''' everything. Returns 0 on completion, not a count. An unparseable date returns -1, and
    ''' removals made before it stay.
    ''' </summary>
    Public Function F_Headlines_DeleteOldHeadlines() As Integer
        Dim nRet As Integer = 0
        Try
            Dim nHead As Integer
            Dim Headline As C_Headline
            ' The loop walks backwards so RemoveAt never shifts an item that has not been visited
            ' yet.
            For nHead = Me.Count - 1 To 0 Step -1
                Headline = Me.F_GetHeadlineAt(nHead)
                If Me.F_GetStoragePeriod > 0 Then
                    If DateAndTime.DateAdd(DateInterval.Day, Me.F_GetStoragePeriod, CDate(Headline.m_strDate)) < Now Then
                        Me.RemoveAt(nHead)
                    End If
                End If
            Next
        Catch ex As Exception
            nRet = -1
        End Try

        Return nRet
    End Function
    ''' <summary>
    ''' Builds a SortedList keyed by the chosen field's text, then rebuilds the list ascending for
    ''' "ASC", otherwise descending. An unknown or empty m_strSort sorts by publication date. Keys
    ''' compare as strings, so importance "10" sorts before "2". The list is left as it is when
    ''' every key is empty, or when all headlines share one key.
    ''' </summary>
    Public Sub S_SortHeadlines()
        Dim it As New SortedList()
        Dim blnUseOptions As Boolean = False
        Dim blnAlreadySorted As Boolean = True
        Dim nHead As Integer
        Dim Headline As C_Headline
        For nHead = Me.Count - 1 To 0 Step -1
            Headline = Me.F_GetHeadlineAt(nHead)
            If Me.m_strSort = "READ" Then
                Dim sorter As String = CStr(Headline.m_bRead)
                If sorter.Length > 0 Then blnUseOptions = True
                If it.Count > 0 Then
                    ' blnAlreadySorted stays True only while each new key already exists, meaning
                    ' every headline so far has the same key.
                    If (Not it.ContainsKey(sorter)) Then blnAlreadySorted = False
                End If
                ' Duplicate keys get dots appended to stay unique: three headlines with importance
                ' 1 become keys "1", "1." and "1..", keeping the order in which they were visited.
                Do While it.ContainsKey(sorter)
                    sorter += "."
                Loop
                it.Add(sorter, Headline)
            ElseIf Me.m_strSort = "IMPORTANCE" Then
                Dim sorter As String = CStr(Headline.m_nImportance)
                If sorter.Length > 0 Then blnUseOptions = True
                If it.Count > 0 Then
                    If (Not it.ContainsKey(sorter)) Then blnAlreadySorted = False
                End If
                Do While it.ContainsKey(sorter)
                    sorter += "."
                Loop
                it.Add(sorter, Headline)
            ElseIf Me.m_strSort = "TITLE" Then
                Dim sorter As String = System.Web.HttpUtility.HtmlDecode(Headline.m_strTitle.Replace("&apos;", "'"))
                If sorter.Length > 0 Then blnUseOptions = True
                If it.Count > 0 Then
                    If (Not it.ContainsKey(sorter)) Then blnAlreadySorted = False
                End If
                Do While it.ContainsKey(sorter)
                    sorter += "."
                Loop
                it.Add(sorter, Headline)
            ElseIf Me.m_strSort = "DATE" Then 'Headline Date
                Dim sorter As String
                Try
                    ' Dates are formatted as year-first text so that string order matches time
                    ' order; an unparseable date sorts by its raw text.
                    sorter = Format(CDate(Headline.m_strDate), "yyyy-MM-dd HH:mm:ss")
                Catch
                    sorter = Headline.m_strDate
                End Try
                If sorter.Length > 0 Then blnUseOptions = True
                If it.Count > 0 Then
                    If (Not it.ContainsKey(sorter)) Then blnAlreadySorted = False
                End If
                Do While it.ContainsKey(sorter)
                    sorter += "."
                Loop
                it.Add(sorter, Headline)
            ElseIf Me.m_strSort = "AUTHOR" Then
                Dim sorter As String = Headline.m_strAuthor
                If sorter.Length > 0 Then blnUseOptions = True
                If it.Count > 0 Then
                    If (Not it.ContainsKey(sorter)) Then blnAlreadySorted = False
                End If
                Do While it.ContainsKey(sorter)
                    sorter += "."
                Loop
                it.Add(sorter, Headline)
            ElseIf Me.m_strSort = "COMMENTS" Then
                Dim sorter As String = Headline.m_strComments
                If sorter.Length > 0 Then blnUseOptions = True
                If it.Count > 0 Then
                    If (Not it.ContainsKey(sorter)) Then blnAlreadySorted = False
                End If
                Do While it.ContainsKey(sorter)
                    sorter += "."
                Loop
                it.Add(sorter, Headline)
            Else    'PUB DATE
                Dim sorter As String
                Try
                    sorter = Format(CDate(Headline.m_strPubDate), "yyyy-MM-dd HH:mm:ss")
                Catch
                    sorter = Headline.m_strPubDate
                End Try
                If sorter.Length > 0 Then blnUseOptions = True
                If it.Count > 0 Then
                    If (Not it.ContainsKey(sorter)) Then blnAlreadySorted = False
                End If
                Do While it.ContainsKey(sorter)
                    sorter += "."
                Loop
                it.Add(sorter, Headline)
            End If
        Next
        ' Clear and re-add happen only after all keys are built, so a failure while building keys
        ' leaves the list untouched.
        If blnUseOptions And (blnAlreadySorted = False) Then
            Me.Clear()
            If Me.m_strDir = "ASC" Then
                For nHead = 0 To it.Count - 1
                    Me.Add(it.GetByIndex(nHead))
                Next
            Else
                For nHead = it.Count - 1 To 0 Step -1
                    Me.Add(it.GetByIndex(nHead))
                Next
            End If
        End If
    End Sub
    Public Function F_GetUpdateInterval() As Integer
        ' The -100 marker defers to the global CheckPeriod option read by
        ' C_RegistryEdit1.getIntOption; any other stored value overrides it.
        If m_nUpdateInterval = -100 Then Return C_RegistryEdit1.getIntOption("CheckPeriod", Form_Options.DEFAULT_CHECK_PERIOD) Else Return m_nUpdateInterval
    End Function
    ''' <summary>
    ''' Returns the raw stored value, including the -100 marker, unlike F_GetUpdateInterval.
    ''' </summary>
    Public Function F_GetUpdateIntervalValue() As Integer
        Return m_nUpdateInterval
    End Function
    Public Sub S_SetUpdateIntervalValue(ByVal nUpdateInterval As Integer)
        m_nUpdateInterval = nUpdateInterval
    End Sub
    Public Function F_GetStoragePeriod() As Integer
        ' The -100 marker defers to the global StoragePeriod option;
        ' F_Headlines_DeleteOldHeadlines reads the resolved value.
        If m_nStoragePeriod = -100 Then Return C_RegistryEdit1.getIntOption("StoragePeriod", Form_Options.DEFAULT_PERIOD) Else Return m_nStoragePeriod
    End Function
    ''' <summary>
    ''' Returns the raw stored value, including the -100 marker, unlike F_GetStoragePeriod.
    ''' </summary>
    Public Function F_GetStoragePeriodValue() As Integer
        Return m_nStoragePeriod
    End Function
    Public Sub S_SetStoragePeriodValue(ByVal nStoragePeriod As Integer)
        m_nStoragePeriod = nStoragePeriod
    End Sub
    Public Function F_GetTodayHeadlines(ByVal intDateFilter As Integer) As ArrayList
        Dim arHeadlines As New ArrayList
        For Each Headline As C_Headline In Me
            ' The filter 1 (today) returns only the headlines dated today; any other returns all,
            ' for the caller's minutes to filter. A date that cannot be parsed throws to the caller.
            If (intDateFilter <> 1) Or (CDate(Headline.m_strDate).ToShortDateString = Now.ToShortDateString) Then
                arHeadlines.Add(Headline)
            End If
        Next
        Return arHeadlines
    End Function
    ''' <summary>
    ''' Uses the same MD5 key as F_GetHeadline and removes only the first match. Returns 1 if a
    ''' headline was removed, 0 if none matched, and -1 on an exception.
    ''' </summary>
    Public Function F_DeleteHeadline(ByVal strMD5 As String) As Integer
        Dim nRet As Integer = 0
        Try
            Dim nHead As Integer
            Dim Headline As C_Headline
            For nHead = 0 To Me.Count - 1
                Headline = Me.F_GetHeadlineAt(nHead)
                Dim unicode As New System.Text.UnicodeEncoding()
                Dim MD5 As New System.Security.Cryptography.MD5CryptoServiceProvider()
                If unicode.GetString(MD5.ComputeHash(unicode.GetBytes(Headline.m_strTitle + Headline.m_strDescription + Headline.m_strURL))) = strMD5 Then
                    Me.RemoveAt(nHead)
                    nRet = 1
                    ' Leaving right after RemoveAt is required because the loop's upper bound was
                    ' fixed before the removal shifted the later items.
                    Exit For
                End If
            Next
        Catch ex As Exception
            nRet = -1
        End Try

        Return nRet
    End Function

End Class
