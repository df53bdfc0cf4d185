' Shared by the tests of RssReader: its Common module and a form's controls by name, feeds built
' from RSS text, the reader started as Main starts it (the store in storage.xml, the options in
' the registry), and a local HTTP server.
Public Module ReaderUtil

    Public Const ALL As Reflection.BindingFlags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static

    ' A field of the program's Common module (Friend to its assembly).
    Public Function F_Common(ByVal strName As String) As Object
        Return GetType(RssReader.Form_Main).Assembly.GetType("RssReader.Common").GetField(strName, ALL).GetValue(Nothing)
    End Function

    ' A control (designer fields are Friend WithEvents properties) or a plain field of a form.
    Public Function F_Get(ByVal target As Object, ByVal strName As String) As Object
        Dim prop As Reflection.PropertyInfo = target.GetType().GetProperty(strName, ALL)
        If prop IsNot Nothing Then Return prop.GetValue(target)
        Return target.GetType().GetField(strName, ALL).GetValue(target)
    End Function

    ' Copies what the build puts beside RssReader.exe (all of it, or only the folders it ships)
    ' to strFolder. Inside the test host the program's folder (Application.StartupPath) is the
    ' host's, which gets the shipped folders as an install has them.
    Public Sub S_CopyProgram(ByVal strFolder As String, ByVal bWithFiles As Boolean)
        Dim strBin As String = Path.GetDirectoryName(New Uri(GetType(ReaderUtil).Assembly.CodeBase).LocalPath)
        If bWithFiles Then
            For Each strFile As String In Directory.GetFiles(strBin)
                File.Copy(strFile, Path.Combine(strFolder, Path.GetFileName(strFile)), True)
            Next
        End If
        For Each strSub As String In {"HTML", "images"}
            Directory.CreateDirectory(Path.Combine(strFolder, strSub))
            For Each strFile As String In Directory.GetFiles(Path.Combine(strBin, strSub))
                File.Copy(strFile, Path.Combine(strFolder, strSub, Path.GetFileName(strFile)), True)
            Next
        Next
    End Sub

    Public Function F_StoragePath() As String
        Return CStr(GetType(RssReader.Form_Main).GetMethod("F_System_GetStoragePath", ALL).Invoke(Nothing, Nothing))
    End Function

    ' An RSS 2.0 feed titled strTitle with the items "strItem 1" to "strItem nItems", linked to
    ' http://news.example/ followed by strLink (strItem where not given) and the item's number.
    Public Function F_FeedXml(ByVal strTitle As String, ByVal strItem As String, ByVal nItems As Integer, Optional ByVal strLink As String = Nothing) As String
        If strLink Is Nothing Then strLink = strItem
        Dim strItems As String = ""
        For i As Integer = 1 To nItems
            strItems &= "<item><title>" & strItem & " " & i & "</title><link>http://news.example/" & strLink & i & "</link><description>Text " & i & "</description></item>"
        Next
        Return "<rss version=""2.0""><channel><title>" & strTitle & "</title><link>http://news.example/</link><description>d</description>" & strItems & "</channel></rss>"
    End Function

    ' A feed as the program holds one after adding it: the document parsed under its address.
    Public Function F_Feed(ByVal data As RssReader.C_GetFeedData, ByVal strXML As String, ByVal strURL As String) As RssReader.C_GetFeedData
        data.S_LoadXML(strXML)
        data.F_SetURL(strURL)
        data.F_Parse("")
        Return data
    End Function

    Public Function F_NewFeed(ByVal strURL As String, ByVal strTitle As String, ByVal strItem As String, ByVal nItems As Integer, Optional ByVal strLink As String = Nothing) As RssReader.C_GetFeedData
        Return F_Feed(New RssReader.C_GetFeedData, F_FeedXml(strTitle, strItem, nItems, strLink), strURL)
    End Function

    Public Function F_Group(ByVal strTitle As String, ByVal strDesc As String, ByVal ParamArray feeds() As RssReader.C_GetFeedData) As RssReader.C_GetFeedGroupData
        Dim grp As New RssReader.C_GetFeedGroupData(strTitle, strDesc)
        For Each data As RssReader.C_GetFeedData In feeds
            data.m_group = grp
            grp.m_childs.Add(data.F_GetFeedURL, data)
        Next
        Return grp
    End Function

    ' Sets on reg the options that every start here needs (no first-run steps, no update check,
    ' which calls the fixed update address, shown rather than in the tray, which Xvfb lacks), then
    ' options (name and value pairs), and saves them in the registry.
    Public Sub S_SaveOptions(ByVal reg As RssReader.C_RegistryEdit, ByVal ParamArray options As String()())
        Dim pairs As New List(Of String())({({"First", "False"}), ({"CheckVersion", "False"}), ({"StartMaximized", "True"})})
        pairs.AddRange(options)
        For Each pair As String() In pairs
            reg.S_AddKeyValue(pair(0), pair(1))
        Next
        reg.S_SaveKeys()
    End Sub

    ' Stores feeds in storage.xml, sets the options of a start without a feed check and then
    ' options, and starts the reader (F_ShowReader).
    Public Function F_StartReader(ByVal feeds() As RssReader.C_GetFeedData, ByVal ParamArray options As String()()) As RssReader.Form_Main
        Dim store As Object = F_Common("C_FeedEdit1")
        store.Clear()
        For Each data As RssReader.C_GetFeedData In feeds
            store.F_AddFeed(data)
        Next
        store.F_SaveFeedData(F_StoragePath())
        store.Clear()

        Dim reg As RssReader.C_RegistryEdit = F_Common("C_RegistryEdit1")
        reg.F_LoadKeys()
        reg.S_AddKeyValue("CheckFeeds", "False")
        S_SaveOptions(reg, options)
        ' The start-up entry that the first run writes, which the Options dialog reads.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").Close()

        Return F_ShowReader()
    End Function

    ' Shows a new main window and waits for its start-up timer.
    Public Function F_ShowReader() As RssReader.Form_Main
        S_CopyProgram(Application.StartupPath, False)
        Dim form As New RssReader.Form_Main()
        form.Show()
        Dim limit As Date = Now.AddSeconds(20)
        While Not CBool(F_Get(form, "boolStarted")) AndAlso Now < limit
            Application.DoEvents()
        End While
        Return form
    End Function

    ' The headline titles in the list, in its order or sorted.
    Public Function F_Titles(ByVal form As RssReader.Form_Main, Optional ByVal bSorted As Boolean = False) As String()
        Dim list As ListView = F_Get(form, "ListView_Headlines")
        Dim titles As IEnumerable(Of String) = list.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(2).Text)
        If bSorted Then titles = titles.OrderBy(Function(s) s)
        Return titles.ToArray()
    End Function

    ' Waits, pumping messages, until the worker thread in the named field of form has ended.
    Public Sub S_Join(ByVal form As RssReader.Form_Main, ByVal strThread As String)
        Dim limit As Date = Now.AddSeconds(30)
        While CType(F_Get(form, strThread), Threading.Thread).IsAlive AndAlso Now < limit
            Application.DoEvents()
        End While
    End Sub

    ' Answers each HTTP request on 127.0.0.1 with reply(the requested path, the number of the
    ' request from 0) as text/xml, or with 404 where that is Nothing; gives the port.
    Public Function F_Serve(ByVal reply As Func(Of String, Integer, String)) As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim worker As New Threading.Thread(Sub()
                                               Dim n As Integer = 0
                                               While True
                                                   Using client As Net.Sockets.TcpClient = listener.AcceptTcpClient()
                                                       Try
                                                           Dim stream As Net.Sockets.NetworkStream = client.GetStream()
                                                           Dim reader As New StreamReader(stream)
                                                           Dim strLine As String = reader.ReadLine()
                                                           Dim strPath As String = strLine.Split(" "c)(1)
                                                           Do
                                                               strLine = reader.ReadLine()
                                                           Loop Until String.IsNullOrEmpty(strLine)
                                                           Dim strReply As String = reply(strPath, n)
                                                           n += 1
                                                           Dim body() As Byte = Text.Encoding.UTF8.GetBytes(If(strReply, ""))
                                                           Dim head() As Byte = Text.Encoding.ASCII.GetBytes(If(strReply Is Nothing, "HTTP/1.0 404 Not Found", "HTTP/1.0 200 OK") & vbCrLf &
                                                                                                             "Content-Type: text/xml" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & vbCrLf)
                                                           stream.Write(head, 0, head.Length)
                                                           stream.Write(body, 0, body.Length)
                                                       Catch
                                                           ' A client that went away: wait for the next.
                                                       End Try
                                                   End Using
                                               End While
                                           End Sub)
        worker.IsBackground = True
        worker.Start()
        Return CType(listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    ' Answers each request with the next of replies, whatever it asks for (the last one repeats).
    Public Function F_Serve(ByVal ParamArray replies() As String) As Integer
        Return F_Serve(Function(strPath, n) replies(Math.Min(n, replies.Length - 1)))
    End Function

End Module
