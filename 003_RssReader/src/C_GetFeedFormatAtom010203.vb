Imports System.Xml
Imports System.Web

Public Class C_GetFeedFormatAtom010203
    Inherits C_GetFeedData

    Public m_bOwnParse As Boolean = False

    Public Overrides Function F_Parse(Optional ByVal strURL As String = "") As Int32
        ' Dispatch works as in the other format classes: the base class parses unless m_bOwnParse
        ' is set or a URL is passed, and the flag is reset for the next call.
        If Not m_bOwnParse And strURL.Length = 0 Then
            Return MyBase.F_Parse("")
        End If
        Dim strError As String = ""

        m_bOwnParse = False
        F_Parse = -1

        m_arNewHeadlines.Clear()

        Try
            If strURL.Length > 0 Then
                m_doc = Common.F_ReceivePage(strURL, strError, False, m_strUserName, m_strPassword)
            End If
            Dim strAtomns As String = ""
            ' By default get the first child, assuming that it is the container with feed-version
            Dim nodeChannel As XmlNode = Common.F_GetFirstChild(m_doc)
            If nodeChannel Is Nothing Then
                ' If the helper finds no element, the document's first child node is used as a
                ' fallback.
                nodeChannel = m_doc.FirstChild
            End If

            strAtomns = "http://purl.org/atom/ns#"
            Dim nsmgr As New XmlNamespaceManager(m_doc.NameTable)
            ' The prefix "feed" is bound to whatever namespace the first element uses, so the
            ' XPath queries below match that element's namespace without being fixed to one URI.
            nsmgr.AddNamespace("feed", nodeChannel.NamespaceURI)
            ' Selecting "/" returns the document node itself, so this is only Nothing when there
            ' is no document to query.
            nodeChannel = m_doc.SelectSingleNode("/", nsmgr)

            If nodeChannel IsNot Nothing Then
                F_Parse = 0
                If m_strTitle.Length = 0 Or m_bAutoUpdateTitle Then
                    Dim node As XmlNode = m_doc.SelectSingleNode("//feed:title", nsmgr)
                    If node Is Nothing Then
                        m_strTitle = ""
                    Else
                        ' Each channel field is HTML-decoded; a missing element stores an empty
                        ' string rather than keeping the old value.
                        m_strTitle = HttpUtility.HtmlDecode(node.InnerText)
                    End If
                End If

                Dim nodeLink As XmlNode = m_doc.SelectSingleNode("//feed:link", nsmgr)
                If nodeLink Is Nothing Then
                    m_strLink = ""
                Else
                    ' Releases 0.1 and 0.2 keep the link as element text; any other release reads
                    ' the href attribute, and a link element without href raises an exception that
                    ' ends parsing with -1.
                    If m_strRelease = "0.1" Or m_strRelease = "0.2" Then
                        m_strLink = HttpUtility.HtmlDecode(nodeLink.InnerText)
                    Else
                        m_strLink = HttpUtility.HtmlDecode(nodeLink.Attributes.GetNamedItem("href").InnerText)
                    End If
                End If

                Dim nodeDescr As XmlNode = m_doc.SelectSingleNode("//feed:tagline", nsmgr)
                If nodeDescr Is Nothing Then
                    m_strDescription = ""
                Else
                    m_strDescription = HttpUtility.HtmlDecode(nodeDescr.InnerText)
                End If

                Dim nodeLang As XmlNode = m_doc.SelectSingleNode("//feed:lang", nsmgr)
                If nodeLang Is Nothing Then
                    m_strLanguage = ""
                Else
                    m_strLanguage = HttpUtility.HtmlDecode(nodeLang.InnerText)
                End If

                ' The author name is taken only from an author that sits directly under a
                ' top-level feed element, not from entries.
                Dim nodeWebMaster As XmlNode = m_doc.SelectSingleNode("//feed:feed/feed:author/feed:name", nsmgr)
                If nodeWebMaster Is Nothing Then
                    m_strWebMaster = ""
                Else
                    m_strWebMaster = HttpUtility.HtmlDecode(nodeWebMaster.InnerText)
                End If

                Dim nodeLastBuild As XmlNode = m_doc.SelectSingleNode("//feed:modified", nsmgr)
                If nodeLastBuild Is Nothing Then
                    m_strLastBuildDate = ""
                Else
                    m_strLastBuildDate = HttpUtility.HtmlDecode(nodeLastBuild.InnerText)
                End If

                If m_strTitle.Length > 0 And m_strURL.Length > 0 Then
                    ' F_GetHeadlines gets mode 1 for releases 0.1 and 0.2 and mode 2 for all
                    ' others, so the entry layout matches the one used for the link.
                    If m_strRelease = "0.1" Or m_strRelease = "0.2" Then
                        F_Parse = F_GetHeadlines(m_doc.DocumentElement, nsmgr, 1)
                    Else
                        F_Parse = F_GetHeadlines(m_doc.DocumentElement, nsmgr, 2)
                    End If
                End If
                ' The update time is set only when the document node was found, even if no
                ' headlines were read.
                m_strLastUpdate = Now
            End If
        Catch ex As Exception
            F_Parse = -1
        End Try
    End Function
End Class
