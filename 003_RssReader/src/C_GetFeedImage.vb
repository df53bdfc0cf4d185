''' <summary>
''' The logo of a feed: the image block of its channel (url, link, title). S_Parse reads it from the
''' fetched or stored channel, S_Save writes it back under the same names.
''' </summary>
Public Class C_GetFeedImage

    Public m_strURL As String = ""
    Public m_strLink As String = ""
    Public m_strTitle As String = ""

    ''' <summary>
    ''' Element names are matched by local name, so the image block is found in any namespace.
    ''' A channel without one leaves all three values "".
    ''' </summary>
    Public Sub S_Parse(ByVal nodeChannel As Xml.XmlNode, Optional ByVal nsMgr As Xml.XmlNamespaceManager = Nothing)
        m_strURL = ""
        m_strLink = ""
        m_strTitle = ""
        For Each nodeImage As Xml.XmlNode In nodeChannel.ChildNodes
            If nodeImage.LocalName = "image" Then
                For Each node As Xml.XmlNode In nodeImage.ChildNodes
                    Select Case node.LocalName
                        Case "url"
                            m_strURL = node.InnerText.Trim
                        Case "link"
                            m_strLink = node.InnerText.Trim
                        Case "title"
                            m_strTitle = node.InnerText.Trim
                    End Select
                Next
                Exit For
            End If
        Next
    End Sub

    Public Sub S_Save(ByVal elementChannel As Xml.XmlElement)
        Dim elementImage As Xml.XmlElement = elementChannel.OwnerDocument.CreateElement("image")
        Common.setSubNodeText(elementImage, "url", m_strURL)
        Common.setSubNodeText(elementImage, "link", m_strLink)
        Common.setSubNodeText(elementImage, "title", m_strTitle)
        elementChannel.AppendChild(elementImage)
    End Sub

End Class
