' Holds settings shared across the program (display fonts and colours, filter and option values,
' single helper instances) and the code that fetches feeds over HTTP and reads their XML.
' F_ReceivePage and F_GetFile both get their data from F_GetWebStream. F_GetWebStream builds
' requests with F_GetWebRequest, asks the user for credentials on a 401 and unwraps gzip bodies.
' F_ReceivePage then buffers the body in memory and parses it. The F_GetSubNode helpers read
' values out of the resulting nodes. The events Finish and Start are raised around the credentials
' dialog.
Imports System.IO
Imports ICSharpCode.SharpZipLib.GZip
Imports System.Net
Imports System.Xml

Module Common

    'Process Param
    Public Const IMAGE_ROOT As Integer = 41
    Public Const IMAGE_GROUP_CLOSE As Integer = 39
    Public Const IMAGE_GROUP_OPEN As Integer = 40

    'Events
    Public Event Finish()
    Public Event Start()

    'Controles publiques
    Public FontGroupsAndFeeds As Font
    Public FontBgColorGroupsAndFeeds As Color

    Public FontColorGroupsRead As Color
    Public FontColorGroupsUnread As Color
    Public FontBgColorGroupsAndFeedsUnfocused As Color

    Public FontColorFeedsRead As Color
    Public FontColorFeedsUnread As Color
    Public FontColorFeedsFailed As Color

    Public FontHeadlinesRead As Font
    Public FontColorHeadlinesRead As Color
    Public FontBgColorHeadlines As Color
    Public FontHeadlinesUnread As Font
    Public FontColorHeadlinesUnread As Color
    Public FontHeadlinesNew As Font
    Public FontColorHeadlinesNew As Color
    Public FontHeadlinesImportant As Font
    Public FontColorHeadlinesImportant As Color
    Public FontBgColorHeadlinesUnfocused As Color

    Public FontPreviewFeedTitle As Font
    Public FontColorPreviewFeedTitle As Color
    Public FontBgColorPreviewFeedTitle As Color
    Public FontPreviewTitle As Font
    Public FontColorPreviewTitle As Color
    Public FontBgColorPreview As Color
    Public FontPreviewDetails As Font
    Public FontColorPreviewDetails As Color
    Public FontPreviewDescription As Font
    Public FontColorPreviewDescription As Color
    Public FontPreviewLinks As Font
    Public FontColorPreviewLinks As Color

    ''' <summary>
    ''' Each of these is created once, when the module is first used, and every reference to the
    ''' name reaches that same object.
    ''' </summary>
    Public FormPopup As New Form_Popup
    Public C_FeedEdit1 As New C_FeedEdit
    Public C_RegistryEdit1 As New C_RegistryEdit
    Public C_Crypto1 As New C_Crypto
    Public C_PlayWAV1 As New C_PlayWav

    'Setting Filter
    Public intTypeFilter As Integer = 0
    Public intDateFilterMin As Integer = 0
    Public strKeyWoordFilter As String = ""

    'Setting Others
    Public intBrowser As Integer = 0
    Public intSound As Integer = 0

    Public boolExit As Boolean = False          'exit

    Public boolSaveDataBusy As Boolean = False  'BUSY SAVING DATAS & CONFIGms
    Public boolDirectory As Boolean = False     'params directory

    'Gestion des imports
    Public boolimport As Boolean = False        'import storing
    Public strImportAddress As String = ""
    Public strImportPath As String = ""
    Public boolWebImport As Boolean = True      'else from file

    'Gestion des adds
    Public boolAddFeed As Boolean = False

    'web based functions
    Public Function F_ReceivePage(ByVal strURL As String, ByRef strParsed As String, _
    ByRef bConnected As Boolean, ByRef strUser As String, ByRef strPassword As String) As System.Xml.XmlDocument

        ' Fetches strURL through F_GetWebStream, copies the whole body into memory and parses it
        ' as XML. bConnected turns True once the body is read, even if parsing then fails. A parse
        ' error leaves its message in strParsed, and a missing stream puts "time out" there.
        ' strUser and strPassword are ByRef, so credentials typed into the login dialog reach the
        ' caller.
        Dim intStep As Integer = 0
        Dim xmlDoc As New XmlDocument()
        bConnected = False
        Dim stream As Stream = Nothing
        Try
            stream = F_GetWebStream(strURL, strUser, strPassword)
            intStep = 1
            If stream IsNot Nothing Then
                Dim gZipOutput As New MemoryStream(1)
                ' Leading bytes with values of 10 or less are dropped. The first byte above 10 is
                ' kept and ends this loop, so the parser starts there. End of stream (-1) also
                ' stops the loop, and read starts at 0 so the loop is entered.
                Dim read As Integer
                'OPML only start with "<?xml version..."
                While (read <= 10 And read <> -1)
                    read = stream.ReadByte()
                    If read > 10 Then
                        gZipOutput.WriteByte(read)
                    End If
                End While
                intStep = 2
                Dim buffer(2048) As Byte
                ' Presetting read to -1 makes the loop run. An Integer used as a condition is True
                ' when non-zero, so copying stops when Read returns 0 at end of stream.
                read = -1
                While read
                    read = stream.Read(buffer, 0, 2048)
                    ' Capacity is raised by the size of each chunk before that chunk is written.
                    gZipOutput.Capacity += read
                    gZipOutput.Write(buffer, 0, read)
                End While
                intStep = 3
                ' Rewinds so the parser reads from the first kept byte.
                gZipOutput.Seek(0, SeekOrigin.Begin)
                bConnected = True

                intStep = 4
                Try
                    Dim xmlReader As New XmlTextReader(gZipOutput)
                    ' Clearing both resolvers keeps DTDs and external entities named in the feed
                    ' from being fetched during Load.
                    xmlReader.XmlResolver = Nothing
                    xmlDoc.XmlResolver = Nothing
                    xmlDoc.Load(xmlReader)
                Catch ex As Exception
                    strParsed = ex.Message
                End Try
                intStep = 5
                gZipOutput.Close()
                stream.Close()
                gZipOutput = Nothing
                stream = Nothing
            Else
                strParsed = "time out"
            End If
        Catch ex As Exception
            ' Any other failure closes the response stream and returns an empty document.
            If stream IsNot Nothing Then stream.Close()
            xmlDoc = New XmlDocument()
        End Try
        Return xmlDoc
    End Function
    ''' <summary>
    ''' Returns the response body stream. The function value is never assigned when no response is
    ''' obtained or any exception escapes, so the result is then Nothing. A Nothing user or password
    ''' is first turned into an empty string, and an empty user name means no credentials are sent.
    ''' </summary>
    Private Function F_GetWebStream(ByVal strURL As String, ByRef strUser As String, ByRef strPassword As String) As Stream
        Try
            If strUser Is Nothing Then strUser = ""
            If strPassword Is Nothing Then strPassword = ""
            Dim request As HttpWebRequest = F_GetWebRequest(strURL)
            Dim response As HttpWebResponse
            Try
                'AUTHENTICATION DEFAULT CREDENTIALS
                If strUser.Length > 0 Then
                    request.Credentials = New System.Net.NetworkCredential(strUser, strPassword)
                End If
                response = request.GetResponse
            Catch ex As System.Net.WebException
                If ex.Response IsNot Nothing Then
                    ' Only a 401 that carries a response opens the login dialog; any other web
                    ' failure leaves response Nothing. The retry goes out on a new request built
                    ' by F_GetWebRequest.
                    If CType(ex.Response, System.Net.HttpWebResponse).StatusCode = HttpStatusCode.Unauthorized Then
                        'PB CREDENTIALS
                        request = F_GetWebRequest(strURL)
                        Dim frmHTTPAuthentication As New Form_HTTPAuthentication
                        RaiseEvent Finish()
                        ' The dialog shows the feed's title when Form_Main knows this address, and
                        ' otherwise the address itself. It is prefilled with the current
                        ' credentials.
                        Dim clsFeedData As C_GetFeedData = Form_Main.F_Feeds_GetFeed(strURL)
                        If clsFeedData IsNot Nothing Then
                            frmHTTPAuthentication.lblChannel.Text = clsFeedData.m_strTitle
                        Else
                            frmHTTPAuthentication.lblChannel.Text = strURL
                        End If
                        frmHTTPAuthentication.edtLogin.Text = strUser
                        frmHTTPAuthentication.edtPassword.Text = strPassword
                        ' Only one retry is made. A second 401 shows a message box and leaves
                        ' response Nothing, as do cancelling the dialog and clearing the login.
                        If frmHTTPAuthentication.ShowDialog = Windows.Forms.DialogResult.OK Then

                            strUser = frmHTTPAuthentication.edtLogin.Text
                            strPassword = frmHTTPAuthentication.edtPassword.Text
                            If strUser.Length > 0 Then

                                request.Credentials = New System.Net.NetworkCredential(strUser, strPassword)
                                Try

                                    response = request.GetResponse
                                Catch exRetry As Exception
                                    If TypeOf exRetry Is WebException AndAlso CType(exRetry, WebException).Response IsNot Nothing AndAlso CType(CType(exRetry, WebException).Response, System.Net.HttpWebResponse).StatusCode = HttpStatusCode.Unauthorized Then
                                        MsgBox("Authentication failed")
                                    End If
                                End Try
                            End If
                        End If
                        RaiseEvent Start()
                    End If
                End If
            End Try
            If response IsNot Nothing Then
                'FORMAT RESPONSE STREAM
                F_GetWebStream = response.GetResponseStream()
                ' F_GetWebRequest asks for gzip, so a body marked exactly "gzip" is wrapped in a
                ' GZipInputStream and callers read decompressed bytes.
                If response.ContentEncoding IsNot Nothing And response.ContentEncoding.Equals("gzip") Then
                    F_GetWebStream = New GZipInputStream(F_GetWebStream)
                End If
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Every request gets the program's user agent and a gzip Accept-Encoding header. When
    ''' Form_Main returns a proxy for this address, the request uses it and adds no-cache headers to
    ''' ask for a fresh copy.
    ''' </summary>
    Private Function F_GetWebRequest(ByVal strURL As String) As HttpWebRequest
        Dim FeedRequest As HttpWebRequest = DirectCast(HttpWebRequest.Create(strURL), _
        HttpWebRequest)
        FeedRequest.UserAgent = "RssReader/" & Application.ProductVersion & " (http://www.feedviewer.example) " & _
        Environment.OSVersion.ToString
        FeedRequest.Headers("Accept-Encoding") = "gzip"

        'PROXY MANAGEMENT
        Dim proxy As WebProxy = Form_Main.F_System_GetProxy(strURL)

        If proxy IsNot Nothing Then
            FeedRequest.Proxy = proxy
            FeedRequest.Headers.Add("Cache-Control", "no-cache")
            FeedRequest.Headers.Add("Pragma", "no-cache")
        End If
        Return FeedRequest

    End Function
    Public Function F_GetFile(ByVal strURL As String, ByVal strSavePath As String, ByRef strUser As String, ByRef strPassword As String) As Boolean
        ' Stays False unless the whole copy finishes. FileMode.Create overwrites an existing file
        ' at strSavePath once the address answers.
        F_GetFile = False
        Dim stream As Stream = Nothing, FileAppFile As FileStream = Nothing
        Try
            stream = F_GetWebStream(strURL, strUser, strPassword)
            If stream Is Nothing Then Exit Function
            FileAppFile = New FileStream(strSavePath, FileMode.Create)
            Dim read As Integer = 0
            Dim CurByte As Integer = 0
            Dim buffer(2048) As Byte
            read = -1
            ' Same copy loop as F_ReceivePage: 2048-byte chunks are written until Read returns 0.
            While read
                read = stream.Read(buffer, 0, 2048)
                FileAppFile.Write(buffer, 0, read)
                CurByte = CurByte + read
            End While
            FileAppFile.Close()
            stream.Close()
            stream = Nothing
            F_GetFile = True


        Catch ex As Exception
            ' On failure both streams are closed and the result stays False; bytes already written
            ' remain in the file at strSavePath.
            If FileAppFile IsNot Nothing Then FileAppFile.Close()
            If stream IsNot Nothing Then stream.Close()
        End Try
    End Function
    'XML DATA READERS/WRITERS
    Public Function F_GetFirstChild(ByVal doc As XmlDocument) As XmlNode
        ' Returns the first child of the root element that is not a comment; for
        ' <opml><!--x--><head/></opml> it returns head. Other node types, such as text nodes, are
        ' returned as found. Returns Nothing when there is no root or the root holds only
        ' comments.
        If doc.DocumentElement IsNot Nothing Then

            Dim i As Integer
            For i = 0 To doc.DocumentElement.ChildNodes.Count - 1
                F_GetFirstChild = doc.DocumentElement.ChildNodes.Item(i)
                If F_GetFirstChild.NodeType <> XmlNodeType.Comment Then
                    Exit Function
                End If
            Next
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' strSubName is an XPath evaluated relative to node, with prefixes resolved through nsMgr, and
    ''' a missing node gives an empty string. Every result passes through HtmlDecode, so
    ''' &lt;title&gt;Tom &amp;amp; Jerry&lt;/title&gt; gives InnerXml "Tom &amp;amp; Jerry" and then
    ''' "Tom &amp; Jerry".
    ''' </summary>
    Public Function F_GetSubNodeText(ByVal node As XmlNode, ByVal strSubName As String, Optional ByVal nsMgr As XmlNamespaceManager = Nothing) As String
        F_GetSubNodeText = ""
        Dim subNode As XmlNode = node.SelectSingleNode(strSubName, nsMgr)
        If subNode Is Nothing Then

            Return ""

        Else

            'CData
            If subNode.FirstChild Is Nothing Then

                ' An empty element has no first child, and its empty InnerXml gives an empty
                ' string.
                Return Web.HttpUtility.HtmlDecode(subNode.InnerXml)

            Else
                ' A CDATA first child is read as InnerText, which unwraps the section. Any other
                ' content, including embedded HTML elements, is kept as markup through InnerXml.
                If subNode.FirstChild.NodeType = XmlNodeType.CDATA Then

                    Return Web.HttpUtility.HtmlDecode(subNode.InnerText)

                Else
                    'Text or other node (html)
                    Return Web.HttpUtility.HtmlDecode(subNode.InnerXml)

                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Reads the value with F_GetSubNodeText and converts it only when IsNumeric accepts it; a
    ''' missing or non-numeric value gives 0. CInt rounds, so "3.6" becomes 4.
    ''' </summary>
    Public Function getSubNodeInt(ByVal node As XmlNode, ByVal strSubName As String, Optional ByVal nsMgr As XmlNamespaceManager = Nothing) As Integer
        Dim strValue As String = F_GetSubNodeText(node, strSubName, nsMgr)
        If IsNumeric(strValue) Then
            Return CInt(strValue)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Unlike F_GetSubNodeText, this always uses InnerText, so child markup is stripped before
    ''' HtmlDecode; a missing node gives an empty string.
    ''' </summary>
    Public Function F_GetSubNodeInnerText(ByVal node As XmlNode, ByVal strSubName As String, Optional ByVal nsMgr As XmlNamespaceManager = Nothing) As String
        Dim subNode As XmlNode = node.SelectSingleNode(strSubName, nsMgr)
        If subNode Is Nothing Then Return ""
        Return Web.HttpUtility.HtmlDecode(subNode.InnerText)
    End Function
    ''' <summary>
    ''' Always appends a new child element holding strValue as a text node, so two calls with the
    ''' same name leave two elements and an existing one is never replaced. Returns False when
    ''' creation throws, for example when strSubName is not a valid element name.
    ''' </summary>
    Public Function setSubNodeText(ByRef node As XmlElement, ByVal strSubName As String, ByVal strValue As String) As Boolean
        setSubNodeText = False
        Try

            Dim newNode As XmlElement
            newNode = node.OwnerDocument.CreateElement(strSubName)
            newNode.AppendChild(node.OwnerDocument.CreateTextNode(strValue))
            node.AppendChild(newNode)

            setSubNodeText = True
        Catch
        End Try

    End Function

    ''' <summary>
    ''' Sorts ListView rows by the text of the sub-item at column col (0 by default) using
    ''' culture-aware string comparison, so numbers compare as text and "10" sorts before "9". The
    ''' direction comes from the Sorting property of the ListView that owns x, and Descending swaps
    ''' the arguments.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            If CType(x, ListViewItem).ListView.Sorting = SortOrder.Descending Then
                Return String.Compare(CType(y, ListViewItem).SubItems(col).Text, CType(x, ListViewItem).SubItems(col).Text)
            Else
                Return String.Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
            End If
        End Function
    End Class
    'Class used for omptimization of process
    Public Class ChannelItem
        ''' <summary>
        ''' Pairs a display text with an ID. ToString returns the text, so a control that shows an
        ''' item's ToString displays the text while the ID travels with the item.
        ''' </summary>
        Public m_strText As String
        Public m_strID As String
        Public Sub New(ByVal strText As String, ByVal strID As String)
            m_strText = strText
            m_strID = strID
        End Sub
        Public Overrides Function ToString() As String
            Return m_strText
        End Function
    End Class
End Module
