Imports System.Xml

Public Class C_GetFeedFormat20b1
	Inherits C_GetFeedData

	Public m_bOwnParse As Boolean = False


	Public Overrides Function F_Parse(Optional ByVal strURL As String = "") As Int32
		' F_Parse hands the work to the base class unless m_bOwnParse is set or a URL is given;
		' the flag is cleared below, so it must be set again before each call that should parse
		' here.
		If Not m_bOwnParse And strURL.Length = 0 Then
			Return MyBase.F_Parse("")
		End If
		Dim strError As String = ""

		m_bOwnParse = False
		' The result stays -1 when there is no scriptingNews/header element and becomes 0 once the
		' header is found, before any headlines are read.
		F_Parse = -1

		m_arNewHeadlines.Clear()

		Try
			If strURL.Length > 0 Then
				' Without a URL the document already held in m_doc is parsed again instead of
				' being downloaded.
				m_doc = Common.F_ReceivePage(strURL, strError, False, m_strUserName, m_strPassword)
			End If
			Dim nodeChannel As XmlNode = m_doc.SelectSingleNode("//scriptingNews/header")
			If nodeChannel Is Nothing Then
				Exit Function
			End If
			F_Parse = 0

			If m_strTitle.Length = 0 Or m_bAutoUpdateTitle Then
				m_strTitle = Common.F_GetSubNodeText(nodeChannel, "channelTitle", Nothing)
			End If
			m_strLink = Common.F_GetSubNodeText(nodeChannel, "channelLink", Nothing)
			m_strDescription = Common.F_GetSubNodeText(nodeChannel, "channelDescription", Nothing)
			m_strLanguage = Common.F_GetSubNodeText(nodeChannel, "language", Nothing)
			m_strWebMaster = Common.F_GetSubNodeText(nodeChannel, "webmaster", Nothing)
			m_strLastBuildDate = Common.F_GetSubNodeText(nodeChannel, "lastBuildDate", Nothing)

			' Headlines are read only when both the title and the stored feed URL are non-empty;
			' mode 0 tells F_GetHeadlines how this format is laid out, and its result becomes the
			' return value.
			If m_strTitle.Length > 0 And m_strURL.Length > 0 Then
				Dim nsmgr As New XmlNamespaceManager(m_doc.NameTable)
				nsmgr.AddNamespace("rss", m_doc.DocumentElement.NamespaceURI)

				nodeChannel = m_doc.SelectSingleNode("/")

				F_Parse = F_GetHeadlines(m_doc.DocumentElement, nsmgr, 0)
			End If
			m_strLastUpdate = Now
		Catch ex As Exception
			' Any exception, including a missing m_doc, reports -1.
			F_Parse = -1
		End Try
	End Function
End Class
