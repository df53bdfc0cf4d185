Imports System.Xml
Imports System.Net
Imports ICSharpCode.SharpZipLib.GZip

Public Class C_WebCommunication

       ''' <summary>
       ''' Fetches a feed URL and parses the body into an XmlDocument. On any failure it returns an
       ''' empty document and leaves the reason in strStatus. strStatus must be non-null on entry,
       ''' because its Length is read right after F_GetWebStream, which writes it only on error. The
       ''' credential, flag and validator arguments are by reference, so values updated by
       ''' F_GetWebStream reach the caller for the next poll.
       ''' </summary>
       Public Function F_ReceivePage(ByVal strURL As String, ByRef strStatus As String, ByRef bConnected As Boolean, ByRef boolUseAuthentication As Boolean, ByRef strUser As String, ByRef strPassword As String, ByVal boolShowError As Boolean, ByRef strLastModified As String, ByRef strEtag As String, Optional ByVal strTitle As String = "") As XmlDocument
           ' nStep records the last stage reached and is printed in the catch-all message box
           ' below.
           Dim nStep As Integer, byteBuffer() As Byte, myWebStream As IO.Stream
           Dim myDoc As New XmlDocument, e As Exception

		Try
			nStep = 0
			bConnected = False
               myWebStream = F_GetWebStream(strURL, boolUseAuthentication, strUser, strPassword, strStatus, boolShowError, strLastModified, strEtag, strTitle)
			' An empty status means the request succeeded or a dialog retry cleared it. If the
			' status is empty but the stream is Nothing (a retry abandoned, or the stream call
			' failed), the result is reported as "time out" further down.
			If strStatus.Length = 0 Then
                   Dim readCharacterFirst As Integer
                   nStep = 1
                   If myWebStream IsNot Nothing Then
                       Dim XMLStream As New IO.MemoryStream(1)
                       '----------------get first on real character----------------------
                       'in some case, we have to skip some blank lines
                       'we can't know yet if the xml data is encoded in UTF8 or others, so we need to read the first real character one by one

                       readCharacterFirst = 0
                       ' Bytes 0 to 10 are dropped one at a time until the first byte above 10 or
                       ' end of stream (-1). For example, a body starting with LF LF "<" loses
                       ' both line feeds and keeps "<" (60). Only that range is dropped, so a
                       ' carriage return (13) or a space (32) ends the skip and is kept. Reading
                       ' single bytes avoids assuming a text encoding before the XML declaration
                       ' is seen.
                       While (readCharacterFirst <= 10 AndAlso readCharacterFirst <> -1)
                           readCharacterFirst = myWebStream.ReadByte
                           If readCharacterFirst > 10 Then
                               XMLStream.WriteByte(readCharacterFirst)
                           End If
                       End While

                       'New implementation May 2006
                       nStep = 2
                       Try
                           ' ReDim gives 2049 elements; each read fills at most the first 2048.
                           ReDim byteBuffer(2048)
                           Dim bytesRead As Integer = -1
                           ' Read returns 0 at end of stream, which ends the loop. Capacity is
                           ' raised by each chunk's size before the chunk is written.
                           While (bytesRead <> 0)
                               bytesRead = myWebStream.Read(byteBuffer, 0, 2048)
                               XMLStream.Capacity = XMLStream.Capacity + bytesRead
                               XMLStream.Write(byteBuffer, 0, bytesRead)
                           End While
                       Catch
                           ' The bytes buffered before the failure are kept and still parsed
                           ' below. If parsing then fails, this status is replaced with the
                           ' parser's message.
                           strStatus = "time out"
                       End Try

                       nStep = 3

                       ' Specify that the memory stream
                       ' read pointer is at the beginning
                       ' of the stream in preparation for
                       ' reading
                       XMLStream.Seek(0, IO.SeekOrigin.Begin)
                       ' bConnected becomes True once a body has been received, even if parsing
                       ' then fails.
                       bConnected = True
                       nStep = 4
                       Try
                           Dim xmlReader As New XmlTextReader(XMLStream)
                           ' With no resolver, loading never fetches an external DTD or entity.
                           xmlReader.XmlResolver = Nothing
                           myDoc.Load(xmlReader)
                       Catch ex As Exception
                           e = ex
                           strStatus = e.Message
                       End Try
                       nStep = 5
                       ' Both streams are closed only on this path; the outer catch closes just
                       ' the web stream.
                       XMLStream.Close()
                       myWebStream.Close()
                       XMLStream = Nothing
                       myWebStream = Nothing
                   Else

                       ' Reached when F_GetWebStream returned no stream but left the status empty.
                       strStatus = "time out"
                   End If
               End If
           Catch ex As Exception
               e = ex
               If myWebStream IsNot Nothing Then myWebStream.Close()
               ' An aborted request becomes a fixed status with no dialog. Any other exception
               ' shows a message box with nStep, and the document is replaced so the caller gets
               ' an empty one.
               If InStr(e.Message.ToLower, "the request was aborted") > 0 Then
                   strStatus = "The request was aborted: The request was canceled."
               Else
                   Beep()
                   MsgBox("Error: " & nStep & " C_WebCommunication F_ReceivePage receiving data from website " & vbNewLine & e.Message, MsgBoxStyle.Critical, "RssReader")
               End If
               myDoc = New XmlDocument
           End Try

           Return myDoc
       End Function


       ''' <summary>
       ''' Sends one request and returns the response stream, wrapped for gzip when the server
       ''' compressed it. On failure it returns Nothing and puts the reason in strStatus. When
       ''' boolShowError is True, a 407 or 401 answer opens a login dialog and retries with a fresh
       ''' request until one succeeds or the user gives up.
       ''' </summary>
       Public Function F_GetWebStream(ByVal strURL As String, ByRef boolUseAuthentication As Boolean, ByRef strUser As String, ByRef strPassword As String, ByRef strStatus As String, ByRef boolShowError As Boolean, ByRef strLastModified As String, ByRef strEtag As String, Optional ByVal strTitle As String = "") As IO.Stream
           Dim myWebRequest As HttpWebRequest, myWebResponse As HttpWebResponse = Nothing, myWebStream As IO.Stream = Nothing, e As Exception
           Dim form As Form_ProxyAuthentication

           'MAY 2012
           'to support the HTTPS case ******
           'Reference
           'http://stackoverflow.com/questions/2859790/the-request-was-aborted-could-not-create-ssl-tls-secure-channel
           'If the web site of the feed is in https, we need to handle the case where the
           'https certificate of the web site is invalid
           '}-------------------------------


           Try
               ' ServicePointManager's callback is process-wide. Once any https feed is fetched,
               ' the C_CertificateOverride callback stays in place for every later TLS connection
               ' in the process.
               If strURL.ToLower.StartsWith("https://") Then
                   ServicePointManager.ServerCertificateValidationCallback = AddressOf C_CertificateOverride.RemoteCertificateValidationCallback
               End If
               'END MAY 2012


               myWebRequest = F_GetWebRequest(strURL, strLastModified, strEtag)
		    ' User and passeword
		    If boolUseAuthentication Then myWebRequest.Credentials = New NetworkCredential(strUser, strPassword)
               Try
                   myWebResponse = CType(myWebRequest.GetResponse(), HttpWebResponse)
                   Try
                       ' Storing Last-Modified and ETag in the by-reference arguments lets the
                       ' next call pass them back to F_GetWebRequest as conditional headers.
                       If Not IsNothing(myWebResponse.Headers("Last-Modified")) Then strLastModified = myWebResponse.Headers("Last-Modified")
                       If Not IsNothing(myWebResponse.Headers("ETag")) Then strEtag = myWebResponse.Headers("ETag")
                   Catch ex As Exception
                       e = ex
                       MsgBox("Error 1 F_GetWebStream", MsgBoxStyle.Critical, "RssReader")
                   End Try
               Catch exWeb As WebException
                   Dim boolAuthOK As Boolean = False
                   e = exWeb
                   ' Errors are classified by substring of the exception message, tested in this
                   ' order, and the first match wins. For example, "The remote server returned an
                   ' error: (404) Not Found." gives "404 not found error". A 304 also lands here
                   ' because GetResponse throws for that status, so an unchanged feed ends with
                   ' "304 not modified" and no stream.
                   If InStr(e.Message.ToLower, "404") > 0 Then
                       strStatus = "404 not found error"
                   ElseIf InStr(e.Message.ToLower, "timed out") > 0 Then
                       strStatus = "time out"
                   ElseIf InStr(e.Message.ToLower, "unable to connect to the remote server") > 0 Then
                       strStatus = "unable to connect to the remote server"
                   ElseIf InStr(e.Message.ToLower, "the remote name could not be resolved") > 0 Then
                       strStatus = "the remote name can not be resolved"
                   ElseIf InStr(e.Message.ToLower, "410") > 0 Then
                       strStatus = "410 gone"
                   ElseIf InStr(e.Message.ToLower, "304") > 0 Then
                       strStatus = "304 not modified"
                   ElseIf exWeb.Status = WebExceptionStatus.TrustFailure Then
                       strStatus = "security certificate error"
                   Else
                       strStatus = "connection"
                   End If
                   ' With boolShowError False, the classified status is final and no dialog
                   ' appears.
                   If boolShowError = True Then
                       'check if proxy authentication needed
                       If Not exWeb.Response Is Nothing Then
                           ' Proxy is non-null only when F_GetProxy enabled a proxy, so with
                           ' proxies switched off a 407 gets no dialog.
                           If CType(exWeb.Response, HttpWebResponse).StatusCode = HttpStatusCode.ProxyAuthenticationRequired AndAlso myWebRequest.Proxy IsNot Nothing Then
                               Do
                                   ' Each attempt uses a new form and a new request from
                                   ' F_GetWebRequest, because a request object cannot be sent
                                   ' twice. The form's OK handler also stores the typed proxy user
                                   ' and password in the registry.
                                   form = New Form_ProxyAuthentication
                                   form.lblProxy.Text = myWebRequest.Proxy.GetProxy(New Uri(strURL)).ToString
                                   form.ShowDialog()
                                   If form.DialogResult = DialogResult.OK Then
                                       ' The status is cleared before the retry. If the user later
                                       ' cancels, the status stays empty with no response, and
                                       ' F_ReceivePage reports "time out".
                                       strStatus = ""
                                       myWebResponse = Nothing
                                       myWebRequest = F_GetWebRequest(strURL, strLastModified, strEtag)
                                       ' Site credentials are applied again so a feed that needs
                                       ' both a proxy login and an HTTP login still authenticates.
                                       myWebRequest.Proxy.Credentials = New NetworkCredential(form.edtLogin.Text, form.edtPassword.Text)
                                       If boolUseAuthentication Then
                                           myWebRequest.Credentials = New NetworkCredential(strUser, strPassword)
                                       End If
                                       boolAuthOK = True
                                       Try
                                           myWebResponse = CType(myWebRequest.GetResponse(), HttpWebResponse)
                                           Exit Do
                                       Catch exProxy As Exception
                                           Beep()
                                           MsgBox("Error wrong proxy user name or password for feed " & strURL, MsgBoxStyle.Critical, "RssReader")
                                       End Try
                                   Else
                                       Exit Do
                                   End If
                               Loop
                           ElseIf CType(exWeb.Response, HttpWebResponse).StatusCode = HttpStatusCode.Unauthorized Then
                               Do
                                   Dim formHTTPAuthentication As New Form_HTTPAuthentication()
                                   ' The dialog shows the feed title when one was passed,
                                   ' otherwise the URL.
                                   If strTitle.Length > 0 Then
                                       formHTTPAuthentication.lblChannel.Text = strTitle
                                   Else
                                       formHTTPAuthentication.lblChannel.Text = strURL
                                   End If
                                   formHTTPAuthentication.edtLogin.Text = strUser
                                   formHTTPAuthentication.edtPassword.Text = strPassword
                                   If formHTTPAuthentication.ShowDialog() = DialogResult.OK Then
                                       ' These by-reference writes happen on OK, before the retry,
                                       ' so the caller keeps the typed credentials and the flag
                                       ' even when the server rejects them.
                                       boolUseAuthentication = True
                                       strUser = formHTTPAuthentication.edtLogin.Text
                                       strPassword = formHTTPAuthentication.edtPassword.Text
                                       ' An empty user or password shows a message and reopens the
                                       ' dialog without sending a request.
                                       If strUser.Length > 0 AndAlso strPassword.Length > 0 Then
                                           strStatus = ""
                                           myWebResponse = Nothing
                                           myWebRequest = F_GetWebRequest(strURL, strLastModified, strEtag)
                                           myWebRequest.Credentials = New NetworkCredential(strUser, strPassword)
                                           Try
                                               myWebResponse = CType(myWebRequest.GetResponse(), HttpWebResponse)
                                               Exit Do
                                           Catch exc As WebException
                                               Beep()
                                               ' Another 401 reopens the dialog. Any other failure
                                               ' leaves the loop with an empty status and no
                                               ' response.
                                               If exc.Response IsNot Nothing AndAlso CType(exc.Response, HttpWebResponse).StatusCode = HttpStatusCode.Unauthorized Then
                                                   Beep()
                                                   MsgBox("Error wrong user name or password for feed " & strURL, MsgBoxStyle.Critical, "RssReader")
                                               Else
                                                   Exit Do
                                               End If
                                           End Try
                                       Else
                                           Beep()
                                           MsgBox("Error user name or password missing", MsgBoxStyle.Critical, "RssReader")
                                       End If
                                   Else
                                       Exit Do
                                   End If
                               Loop
                           End If
                       Else
                           ' When the exception carries no response (for example, a name
                           ' resolution or connect failure), the status becomes "time out"
                           ' whenever dialogs are allowed. This replaces the classification made
                           ' above.
                           strStatus = "time out"
                       End If
                   End If
               End Try
               'May 2016
               'New compression implementation *** *** ***

               If Not IsNothing(myWebResponse) Then
                   ' Get the stream from the returned web response
                   myWebStream = myWebResponse.GetResponseStream
                   ' Equals is an exact, case-sensitive match on "gzip"; any other encoding passes
                   ' the raw stream through.
                   If myWebResponse.ContentEncoding IsNot Nothing AndAlso myWebResponse.ContentEncoding.Equals("gzip") Then
                       myWebStream = New GZipInputStream(myWebStream)
                   End If
               End If

           Catch ex As Exception
               e = ex
               Beep()
               ' An unexpected error shows a dialog and returns whatever stream had been set,
               ' normally Nothing.
               MsgBox("Error F_GetWebStream C_WebCommunication getting webstream" & vbNewLine & e.Message, MsgBoxStyle.Critical, "RssReader")
           End Try

           Return myWebStream
       End Function

       ''' <summary>
       ''' Creates a configured HttpWebRequest for one attempt. It returns Nothing if creation
       ''' fails, for example when the URL does not yield an HttpWebRequest.
       ''' </summary>
       Public Function F_GetWebRequest(ByVal strURL As String, ByVal strLastModified As String, ByVal strEtag As String) As HttpWebRequest
           Dim e As Exception, web As HttpWebRequest = Nothing

           Try
               ' Create the web request
               web = CType(WebRequest.Create(strURL), HttpWebRequest)
               web.UserAgent = "RssReader/" & Application.ProductVersion & " (http://www.feedviewer.example) " & Environment.OSVersion.ToString()

               'Resource compression
               web.Headers("Accept-Encoding") = "gzip"

               ' Conditional headers are sent only when both validators are known; with just one
               ' of them, the request is unconditional.
               If strLastModified.Length > 0 AndAlso strEtag.Length > 0 Then
                   Try
                       ' If the stored Last-Modified text cannot be converted to a DateTime, a
                       ' message is shown but the request is still built, with only the ETag
                       ' header.
                       web.IfModifiedSince = CType(strLastModified, DateTime)
                   Catch ex As Exception
                       e = ex
                       Beep()
                       MsgBox("Error 1 C_WebCommunication F_GetWebRequest" & vbNewLine & e.Message, MsgBoxStyle.Critical, "RssReader")
                   End Try

                   Try
                       web.Headers("If-None-Match") = strEtag
                   Catch ex As Exception
                       e = ex
                       Beep()
                       MsgBox("Error 2 C_WebCommunication F_GetWebRequest" & vbNewLine & e.Message, MsgBoxStyle.Critical, "RssReader")
                   End Try
               End If
               web.Accept = "*/*"

               ' Timeout is in milliseconds, so each attempt waits at most six seconds. A timeout
               ' surfaces as a WebException that F_GetWebStream classifies as "time out".
               web.Timeout = 6000
               ' Each poll opens its own connection and does not keep it for reuse.
               web.KeepAlive = False

               'Check connection with proxy
               web = F_GetProxy(web, strURL)
           Catch ex As Exception
               e = ex
               Beep()
               MsgBox("Error C_WebCommunication GetWebRequest" & vbNewLine & e.Message, MsgBoxStyle.Critical, "RssReader")
           End Try

           Return web
       End Function

       ''' <summary>
       ''' Applies the proxy options stored in the registry to the given request and returns the
       ''' same request object.
       ''' </summary>
       Public Function F_GetProxy(ByVal myWebRequest As HttpWebRequest, ByVal strURL As String) As HttpWebRequest
           Dim e As Exception
           Try
               If Common.C_RegistryEdit1.getBooleanOption("Proxy", False) Then
                   'Dec 2008
                   'Option to preset autodetection
                   If Common.C_RegistryEdit1.getBooleanOption("ProxyAuto", Form_Options.DEFAULT_PROXYAUTO) Then
                       ' Auto mode hands the request the system default proxy.
                       myWebRequest.Proxy = Net.WebRequest.DefaultWebProxy
                   Else
                       ' Manual mode builds a proxy from the stored address and port. Stored
                       ' credentials are added only when the authentication option is on and a
                       ' user name is stored, with the password passed through
                       ' Common.C_Crypto1.F_Decrypt.
                       Dim myWebProxy As New System.Net.WebProxy(Common.C_RegistryEdit1.getStringOption("ProxyAddress", ""), Common.C_RegistryEdit1.getIntOption("ProxyPort", Form_Options.DEFAULT_PROXYPORT))

                       If Common.C_RegistryEdit1.getBooleanOption("ProxyAuthentication", False) AndAlso Common.C_RegistryEdit1.getStringOption("ProxyUser", "").Length > 0 Then
                           Dim strLogin As String = Common.C_RegistryEdit1.getStringOption("ProxyUser", "")
                           Dim strPassword As String = Common.C_Crypto1.F_Decrypt(Common.C_RegistryEdit1.getStringOption("ProxyPassword", ""))
                           myWebProxy.Credentials = New Net.NetworkCredential(strLogin, strPassword)
                       End If
                       If Common.C_RegistryEdit1.getBooleanOption("ProxyLocal", False) Then myWebProxy.BypassProxyOnLocal = True
                       myWebRequest.Proxy = myWebProxy
                   End If
                   ' The no-cache headers are added only on the proxy branch, asking intermediate
                   ' caches to fetch a fresh copy.
                   myWebRequest.Headers.Add("Cache-Control", "no-cache")
                   myWebRequest.Headers.Add("Pragma", "no-cache")
               Else
                   ' A Nothing proxy sends the request directly, which also means F_GetWebStream
                   ' never shows the proxy login dialog.
                   myWebRequest.Proxy = Nothing
               End If
           Catch ex As Exception
               e = ex
               Beep()
               MsgBox("Error C_WebCommunication F_GetProxy" & vbNewLine & e.Message, MsgBoxStyle.Critical, "RssReader")
           End Try

           Return myWebRequest
       End Function

   End Class
