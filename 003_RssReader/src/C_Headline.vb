Imports System.IO
Imports System.Web
Imports System.Xml

''' <summary>
''' Holds one feed item as public fields. The constructor fills them from an XML item node,
''' F_SaveHeadline writes them back as an RSS-style item, and the shared writers turn them into an
''' HTML page.
''' </summary>
Public Class C_Headline

#Region " Variables "

    Public m_strTitle As String
    Public m_strTitleFull As String
    Public m_strURL As String
    Public m_strDescription As String
    ''' <summary>
    ''' Always ends up as a short date plus short time; when the item carries no readable date, it
    ''' is set to the moment the item was parsed.
    ''' </summary>
    Public m_strDate As String
    ''' <summary>
    ''' Ends up as a short date plus short time, or as an empty string when none of the date paths
    ''' below can read it.
    ''' </summary>
    Public m_strPubDate As String
    Public m_strAuthor As String
    Public m_strComments As String
    Public m_bRead As Boolean = False
    ''' <summary>
    ''' The code here never sets this field or m_bNew, so they keep these defaults unless a caller
    ''' changes them.
    ''' </summary>
    Public m_strChannelURL As String = ""
    Public m_bNew As Boolean = True
    Public m_nImportance As Integer = 0

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The value of intType picks the dialect, using the codes noted below. For types 0 and 10 the
    ''' code calls nsMgr.AddNamespace directly, so nsMgr must not be Nothing. If it is, the call
    ''' throws, and control lands in the Catch at the end.
    ''' </summary>
    Public Sub New(ByVal node As XmlNode, _
                   Optional ByVal nsMgr As XmlNamespaceManager = Nothing, _
                   Optional ByVal intType As Integer = 0)

        ' Any exception below jumps to the Catch, which clears only m_strTitle. Fields filled
        ' before the failure keep their values, so an empty title is what marks a failed parse.
        Try

            ' Format Type
            ' 0=RSS 2.0, 1=RSS Atom, 10=RSS 1.0

            If intType = 0 Then
                ' The unprefixed name is tried first, then the prefixed one, so items match
                ' whether or not their elements sit in a namespace mapped in nsMgr. Every field
                ' below follows the same pattern: take the first candidate that gives non-empty
                ' text.
                m_strTitleFull = F_GetSubNodeText(node, "title", nsMgr).Trim
                If m_strTitleFull.Length = 0 Then
                    m_strTitleFull = F_GetSubNodeText(node, "rss:title", nsMgr).Trim
                End If
            ElseIf intType = 10 Then
                m_strTitleFull = F_GetSubNodeText(node, "title", nsMgr).Trim
                If m_strTitleFull.Length = 0 Then
                    m_strTitleFull = F_GetSubNodeText(node, "rdf:title", nsMgr).Trim
                End If
            Else
                m_strTitleFull = F_GetSubNodeText(node, "feed:title", nsMgr).Trim
            End If
            ' This is the title shown in lists, with tags stripped and line breaks flattened.
            ' m_strTitleFull keeps the trimmed raw text.
            m_strTitle = cutReturn(F_CutHtmlTags(m_strTitleFull))

            If intType = 0 Then
                ' Each candidate is tried in turn until one gives non-empty text, and guid is the
                ' last resort.
                m_strURL = F_GetSubNodeText(node, "rss:link/rss:url", nsMgr)
                If m_strURL.Length = 0 Then
                    m_strURL = F_GetSubNodeText(node, "link/url", nsMgr)
                    If m_strURL.Length = 0 Then
                        m_strURL = F_GetSubNodeText(node, "link", nsMgr)
                        If m_strURL.Length = 0 Then
                            m_strURL = F_GetSubNodeText(node, "rss:link", nsMgr)
                            If m_strURL.Length = 0 Then
                                m_strURL = F_GetSubNodeText(node, "url", nsMgr)
                                If m_strURL.Length = 0 Then
                                    m_strURL = F_GetSubNodeText(node, "rss:url", nsMgr)
                                    If m_strURL.Length = 0 Then
                                        ' Only the first guid element is looked at. If it has an
                                        ' isPermaLink attribute (name matched case-insensitively),
                                        ' the guid is used only when CBool reads that value as
                                        ' True. With no attribute, the guid is used as is. Text
                                        ' that CBool cannot read, such as "yes", throws into the
                                        ' outer Catch.
                                        Dim nodes As XmlNodeList = node.SelectNodes("guid", nsMgr)
                                        If nodes.Count > 0 Then
                                            Dim strIsPermaLink As String = ""
                                            For i As Integer = 0 To nodes(0).Attributes.Count - 1
                                                If nodes(0).Attributes.Item(i).Name.ToLower = "ispermalink" Then
                                                    strIsPermaLink = nodes(0).Attributes.Item(i).InnerText
                                                    ' Setting the loop variable to Count ends the For
                                                    ' loop once the attribute is found.
                                                    i = nodes(0).Attributes.Count
                                                End If
                                            Next i
                                            If strIsPermaLink.Length > 0 Then
                                                If CBool(strIsPermaLink) Then
                                                    m_strURL = F_GetSubNodeText(node, "guid", nsMgr)
                                                End If
                                            Else
                                                m_strURL = F_GetSubNodeText(node, "guid", nsMgr)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf intType = 10 Then
                m_strURL = F_GetSubNodeText(node, "url", nsMgr)
                If m_strURL.Length = 0 Then
                    m_strURL = F_GetSubNodeText(node, "rdf:url", nsMgr)
                    If m_strURL.Length = 0 Then
                        m_strURL = F_GetSubNodeText(node, "link", nsMgr)
                        If m_strURL.Length = 0 Then
                            m_strURL = F_GetSubNodeText(node, "rdf:link", nsMgr)
                        End If
                    End If
                End If
            Else
                ' With no feed:link element the URL is empty. Type 1 takes the element's text. Any
                ' other Atom type reads href from the first feed:link that has no rel or has
                ' rel="alternate", so links such as rel="self" are skipped. If no link qualifies,
                ' m_strURL stays Nothing.
                Dim nodeLink As XmlNode = node.SelectSingleNode("feed:link", nsMgr)
                If nodeLink Is Nothing Then
                    m_strURL = ""
                Else
                    If intType = 1 Then
                        m_strURL = HttpUtility.HtmlDecode(nodeLink.InnerText)
                    Else
                        Dim nodes As XmlNodeList = node.SelectNodes("feed:link", nsMgr)
                        For i As Integer = 0 To nodes.Count - 1
                            If nodes(i).Attributes.GetNamedItem("rel") Is Nothing OrElse nodes(i).Attributes.GetNamedItem("rel").InnerText = "alternate" Then
                                m_strURL = HttpUtility.HtmlDecode(nodes(i).Attributes.GetNamedItem("href").InnerText)
                                i = nodes.Count
                            End If
                        Next i
                    End If
                End If
            End If

            If intType = 0 Then
                ' Prefixes are registered on the caller's manager just before use, and they stay
                ' registered there after this constructor returns. AddNamespace with a prefix
                ' already mapped replaces the mapping, so the repeated calls in the chains below
                ' leave a single entry.
                nsMgr.AddNamespace("content", "http://purl.org/rss/1.0/modules/content/")
                ' content:encoded, the full body, wins over description and the other fallbacks.
                m_strDescription = F_GetSubNodeText(node, "content:encoded", nsMgr).Trim
                If m_strDescription.Length = 0 Then
                    m_strDescription = F_GetSubNodeText(node, "description", nsMgr).Trim
                    If m_strDescription.Length = 0 Then
                        m_strDescription = F_GetSubNodeText(node, "rss:description", nsMgr).Trim
                        If m_strDescription.Length = 0 Then
                            m_strDescription = F_GetSubNodeText(node, "text", nsMgr).Trim
                            If m_strDescription.Length = 0 Then
                                m_strDescription = F_GetSubNodeText(node, "rss:text", nsMgr).Trim
                                If m_strDescription.Length = 0 Then
                                    nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                                    m_strDescription = F_GetSubNodeText(node, "dc:description", nsMgr).Trim
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf intType = 10 Then
                nsMgr.AddNamespace("content", "http://purl.org/rss/1.0/modules/content/")
                m_strDescription = F_GetSubNodeText(node, "content:encoded", nsMgr).Trim
                If m_strDescription.Length = 0 Then
                    m_strDescription = F_GetSubNodeText(node, "description", nsMgr).Trim
                    If m_strDescription.Length = 0 Then
                        m_strDescription = F_GetSubNodeText(node, "text", nsMgr).Trim
                    End If
                    ' For RSS 1.0, the rdf: and dc: candidates are tried only when both
                    ' description and text came back empty.
                    If m_strDescription.Length = 0 Then
                        m_strDescription = F_GetSubNodeText(node, "rdf:description", nsMgr).Trim
                        If m_strDescription.Length = 0 Then
                            m_strDescription = F_GetSubNodeText(node, "rdf:text", nsMgr).Trim
                        End If
                        If m_strDescription.Length = 0 Then
                            nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                            m_strDescription = F_GetSubNodeText(node, "dc:description", nsMgr).Trim
                        End If
                    End If
                End If
            Else
                ' Type 1 reads only feed:content. Other Atom types fall back to feed:summary when
                ' content is empty.
                If intType = 1 Then
                    m_strDescription = F_GetSubNodeText(node, "feed:content", nsMgr).Trim
                Else
                    m_strDescription = F_GetSubNodeText(node, "feed:content", nsMgr).Trim
                    If m_strDescription.Length = 0 Then
                        m_strDescription = F_GetSubNodeText(node, "feed:summary", nsMgr).Trim
                    End If
                End If
            End If

            If intType = 0 Then
                m_strAuthor = F_GetSubNodeText(node, "author", nsMgr).Trim
                If m_strAuthor.Length = 0 Then
                    m_strAuthor = F_GetSubNodeText(node, "rss:author", nsMgr).Trim
                    If m_strAuthor.Length = 0 Then
                        nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                        m_strAuthor = F_GetSubNodeText(node, "dc:creator", nsMgr).Trim
                    End If
                End If
            ElseIf intType = 10 Then
                m_strAuthor = F_GetSubNodeText(node, "author", nsMgr).Trim
                If m_strAuthor.Length = 0 Then
                    m_strAuthor = F_GetSubNodeText(node, "rdf:author", nsMgr).Trim
                    If m_strAuthor.Length = 0 Then
                        nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                        m_strAuthor = F_GetSubNodeText(node, "dc:creator", nsMgr).Trim
                    End If
                End If
            Else
                m_strAuthor = F_GetSubNodeText(node, "feed:author", nsMgr).Trim
                ' Keeps the text between the first ">" and the next "<", for author text that
                ' carries markup. For example, "<name>Ann</name>" has ">" at 6 and "<" at 10, so
                ' Mid(7, 3) gives "Ann". Text without ">" is kept whole.
                Dim intPosStart As Integer = InStr(m_strAuthor, ">")
                If intPosStart > 0 Then
                    Dim intPosEnd As Integer = InStr(intPosStart + 1, m_strAuthor, "<")
                    If intPosEnd > 0 Then
                        m_strAuthor = Mid(m_strAuthor, intPosStart + 1, intPosEnd - (intPosStart + 1))
                    End If
                End If
            End If

            If intType = 0 Then
                m_strComments = F_GetSubNodeText(node, "comments", nsMgr).Trim
                If m_strComments.Length = 0 Then
                    m_strComments = F_GetSubNodeText(node, "rss:comments", nsMgr).Trim
                    If m_strComments.Length = 0 Then
                        nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                        m_strComments = F_GetSubNodeText(node, "dc:subject", nsMgr).Trim
                    End If
                End If
            ElseIf intType = 10 Then
                m_strComments = F_GetSubNodeText(node, "rdf:comments", nsMgr).Trim
                If m_strComments.Length = 0 Then
                    nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                    m_strComments = F_GetSubNodeText(node, "dc:subject", nsMgr).Trim
                End If
            Else
                ' Atom items get no comments value.
                m_strComments = ""
            End If

            If intType = 0 Then
                m_strPubDate = F_GetSubNodeText(node, "pubDate", nsMgr)
                If m_strPubDate.Length = 0 Then
                    m_strPubDate = F_GetSubNodeText(node, "rss:pubDate", nsMgr)
                    If m_strPubDate.Length = 0 Then
                        nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                        m_strPubDate = F_GetSubNodeText(node, "dc:date", nsMgr)
                    End If
                End If
            ElseIf intType = 10 Then
                m_strPubDate = F_GetSubNodeText(node, "rdf:pubDate", nsMgr)
                If m_strPubDate.Length = 0 Then
                    nsMgr.AddNamespace("dc", "http://purl.org/dc/elements/1.1/")
                    m_strPubDate = F_GetSubNodeText(node, "dc:date", nsMgr)
                End If
            Else
                m_strPubDate = F_GetSubNodeText(node, "feed:issued", nsMgr)
            End If

            ' This converts a numeric zone offset into GMT plus an hour shift that is applied
            ' after parsing. Take "Tue, 10 Jun 2003 04:00:00 +0200" (length 31). No ":" appears
            ' from position 26 on, and the last character is "0". Mid(28, 2) gives "02", so nHours
            ' is 2, and the string becomes "Tue, 10 Jun 2003 04:00:00 GMT".
            Dim bOffset As Boolean = False
            Dim nHours As Integer = 0
            If InStr(m_strPubDate, "+", CompareMethod.Text) > 0 Or InStr(m_strPubDate, "-", CompareMethod.Text) > 0 Then
                Try
                    ' Only offsets with no colon in the last six characters and a final "0" are
                    ' handled here. Forms like "+02:00" or zone names pass through unchanged to
                    ' the branches below. A failure inside this block is swallowed, and the date
                    ' is left as it was.
                    If InStr(Len(m_strPubDate) - 5, m_strPubDate, ":", CompareMethod.Text) = 0 Then
                        If Right(m_strPubDate, 1) = "0" Then
                            ' The hours are the two digits after the sign, and the minute digits
                            ' are not used. So "-0530" yields 5 hours.
                            nHours = CInt(Mid(m_strPubDate, Len(m_strPubDate) - 3, 2))
                            ' The sign comes from whether "-" appears anywhere in the string, not
                            ' from the character before the digits.
                            If InStr(m_strPubDate, "-", CompareMethod.Text) > 0 Then
                                nHours *= -1
                            End If
                            m_strPubDate = Left(m_strPubDate, Len(m_strPubDate) - 5) & "GMT"
                            bOffset = True
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

            Dim dtDateTime As DateTime
            ' With an offset, the shift is subtracted after parsing: in the example, 04:00 with +2
            ' becomes 02:00. The result is then re-rendered in short date and time form.
            If IsDate(m_strPubDate) Then
                dtDateTime = m_strPubDate
                If bOffset Then
                    dtDateTime = dtDateTime.AddHours(-nHours)
                End If
                m_strPubDate = dtDateTime.ToShortDateString & " " & dtDateTime.ToShortTimeString
            Else
                ' A length of 29 fits an RFC 822 date with a three-letter zone, such as "Mon, 05
                ' Jan 2004 22:15:00 EST", which F_ConvertDate rewrites to GMT.
                If m_strPubDate.Length = 29 Then
                    m_strPubDate = F_ConvertDate(m_strPubDate)
                    If IsDate(m_strPubDate) Then
                        dtDateTime = m_strPubDate
                        m_strPubDate = dtDateTime.ToShortDateString & " " & dtDateTime.ToShortTimeString
                    Else
                        m_strPubDate = ""
                    End If
                Else
                    ' Any string containing a "t", in either case, is tried as ISO 8601. That
                    ' includes day names such as "Sat". If the date still cannot be parsed, it is
                    ' dropped.
                    If InStr(m_strPubDate.ToLower, "t", CompareMethod.Text) > 0 Then
                        m_strPubDate = F_ConvertDate_ISO8601(m_strPubDate)
                        If IsDate(m_strPubDate) Then
                            dtDateTime = m_strPubDate
                            m_strPubDate = dtDateTime.ToShortDateString & " " & dtDateTime.ToShortTimeString
                        Else
                            m_strPubDate = ""
                        End If
                    Else
                        m_strPubDate = ""
                    End If
                End If
            End If

            Dim strRead As String
            If intType = 0 Then
                strRead = F_GetSubNodeText(node, "read", nsMgr)
            ElseIf intType = 10 Then
                strRead = F_GetSubNodeText(node, "rdf:read", nsMgr)
            Else
                strRead = "0"
            End If
            ' Atom items use "0", which CBool reads as False. The "True" or "False" written by
            ' F_SaveHeadline reads back for type 0 items, so a saved file reloaded as RSS 2.0
            ' restores the read flag, date and importance.
            If strRead.Length > 0 Then m_bRead = CBool(strRead)

            If intType = 0 Then
                m_strDate = F_GetSubNodeText(node, "date", nsMgr)
            ElseIf intType = 10 Then
                m_strDate = F_GetSubNodeText(node, "rdf:date", nsMgr)
            Else
                m_strDate = ""
            End If
            ' A missing or unreadable date falls back to the current time.
            If IsDate(m_strDate) Then
                dtDateTime = m_strDate
                m_strDate = dtDateTime.ToShortDateString & " " & dtDateTime.ToShortTimeString
            Else
                m_strDate = Now.ToShortDateString & " " & Now.ToShortTimeString
            End If

            ' An item with no title borrows its description, tag-stripped and cut to at most 64
            ' characters. m_strTitleFull then holds the whole raw description.
            If m_strTitle.Length = 0 And m_strDescription.Length > 0 Then
                m_strTitleFull = m_strDescription
                m_strTitle = cutReturn(F_CutHtmlTags(m_strDescription))
                If m_strTitle.Length > 64 Then
                    m_strTitle = m_strTitle.Substring(0, 64)
                End If
            End If

            m_strTitle = m_strTitle.Replace(vbCrLf, "")
            ' Tabs become spaces before the final trim, so a title made only of whitespace ends up
            ' empty.
            m_strTitle = m_strTitle.Replace(vbTab, " ").Trim

            If intType = 0 Then
                ' This is read from the "importance" element that F_SaveHeadline writes, so the
                ' value survives a save and reload.
                m_nImportance = getSubNodeInt(node, "importance", nsMgr)
            ElseIf intType = 10 Then
                m_nImportance = getSubNodeInt(node, "rdf:importance", nsMgr)
            Else
                m_nImportance = 0
            End If

        Catch ex As Exception
            m_strTitle = ""
        End Try

    End Sub

#End Region

#Region " F_ConvertDate "

    ''' <summary>
    ''' Shifts a 29-character RFC 822 date from a US zone to GMT by editing fixed positions: day
    ''' name 1-3, day 6-7, month 9-11, year 13-16, hour 18-19, zone 27-29. Worked example: "Mon, 05
    ''' Jan 2004 22:15:00 EST" becomes "Tue, 06 Jan 2004 03:15:00 GMT". Any exception returns the
    ''' string as it stood when the exception was thrown.
    ''' </summary>
    Private Function F_ConvertDate(ByVal strDate As String) As String

        Try

            ' The year field must read as a number above 999. Any other string is returned
            ' unchanged.
            If Val(Mid(strDate, 13, 4)) > 999 Then

                Dim strTimeZone As String = Right(strDate, 3)
                Dim nHours As Integer = 0

                ' Zones not listed, including GMT and UT, give 0 hours, but the zone text is still
                ' replaced by GMT below.
                Select Case strTimeZone.ToLower
                    Case "est"
                        nHours = 5
                    Case "edt"
                        nHours = 4
                    Case "cst"
                        nHours = 6
                    Case "cdt"
                        nHours = 5
                    Case "mst"
                        nHours = 7
                    Case "mdt"
                        nHours = 6
                    Case "pst"
                        nHours = 8
                    Case "pdt"
                        nHours = 7
                End Select

                strDate = Left(strDate, 26) & "GMT"

                ' The US zones are behind GMT, so their hours are added; past midnight the date
                ' moves on by one day.
                Dim nHoursNew As Integer = CInt(Val(Mid(strDate, 18, 2)))
                ' Without a day wrap only the hour changes. For example, 10:15 EST gives 15 and
                ' "... 15:15:00 GMT".
                If nHoursNew + nHours < 24 Then
                    strDate = Left(strDate, 17) & String.Format("{0:D2}", nHoursNew + nHours) & Right(strDate, 10)
                Else
                    ' Past midnight, the day name moves on one day. The hour becomes the sum minus
                    ' 24: 22 + 5 gives "03".
                    Dim strDayName As String = Left(strDate, 3)
                    Select Case strDayName.ToLower
                        Case "mon"
                            strDayName = "Tue"
                        Case "tue"
                            strDayName = "Wed"
                        Case "wed"
                            strDayName = "Thu"
                        Case "thu"
                            strDayName = "Fri"
                        Case "fri"
                            strDayName = "Sat"
                        Case "sat"
                            strDayName = "Sun"
                        Case "sun"
                            strDayName = "Mon"
                    End Select

                    strDate = strDayName & Right(strDate, 26)
                    strDate = Left(strDate, 17) & String.Format("{0:D2}", nHoursNew + nHours - 24) & Right(strDate, 10)

                    Dim nDayNew As Integer = CInt(Val(Mid(strDate, 6, 2)))
                    ' The month number comes from the name's position in the 36-character list.
                    ' InStr gives 1, 4, …, 34, and "\ 3 + 1" maps these to 1 through 12. For
                    ' example, "Feb" at 4 gives 2.
                    Dim nMonth As Integer = InStr("JanFebMarAprMayJunJulAugSepOctNovDec", Mid(strDate, 9, 3), CompareMethod.Text) \ 3 + 1
                    ' Before the last day of the month, the day just goes up by one, so 05 becomes
                    ' 06. On the last day, the day becomes 01 and the month moves on.
                    If nDayNew < Date.DaysInMonth(CInt(Val(Mid(strDate, 13, 4))), nMonth) Then
                        strDate = Left(strDate, 5) & String.Format("{0:D2}", nDayNew + 1) & Right(strDate, 22)
                    Else
                        Dim strMonthName As String = Mid(strDate, 9, 3)
                        ' December also bumps the year: "31 Dec 2004" becomes "01 Jan 2005". The
                        ' four-digit year keeps every later position fixed.
                        If strMonthName.ToLower = "dec" Then
                            Dim nYearNew As Integer = CInt(Val(Mid(strDate, 13, 4)))
                            strDate = Left(strDate, 12) & (nYearNew + 1) & Right(strDate, 13)
                        End If
                        Select Case strMonthName.ToLower
                            Case "jan"
                                strMonthName = "Feb"
                            Case "feb"
                                strMonthName = "Mar"
                            Case "mar"
                                strMonthName = "Apr"
                            Case "apr"
                                strMonthName = "May"
                            Case "may"
                                strMonthName = "Jun"
                            Case "jun"
                                strMonthName = "Jul"
                            Case "jul"
                                strMonthName = "Aug"
                            Case "aug"
                                strMonthName = "Sep"
                            Case "sep"
                                strMonthName = "Oct"
                            Case "oct"
                                strMonthName = "Nov"
                            Case "nov"
                                strMonthName = "Dec"
                            Case "dec"
                                strMonthName = "Jan"
                        End Select

                        strDate = Left(strDate, 5) & "01" & Right(strDate, 22)
                        strDate = Left(strDate, 8) & strMonthName & Right(strDate, 18)

                    End If

                End If

            End If

        Catch ex As Exception
        End Try

        Return strDate

    End Function

#End Region

#Region " F_ConvertDate_ISO8601 "

    ''' <summary>
    ''' Rewrites an ISO 8601 date into "yyyy/MM/dd time zone" form that IsDate can read, choosing
    ''' the layout by length. For example, "2003-12-13T18:30:02+01:00" (25 characters) becomes
    ''' "2003/12/13 18:30:02+01:00". A length of 22 has no seconds. A length of 28 has a
    ''' three-character fraction, which Mid(23, 6) skips. Any other length, such as a "Z"-suffixed
    ''' date, is returned unchanged.
    ''' </summary>
    Private Function F_ConvertDate_ISO8601(ByVal strDate As String) As String

        Try

            Select Case strDate.Length
                Case 22
                    strDate = Mid(strDate, 1, 4) & "/" & Mid(strDate, 6, 2) & "/" & Mid(strDate, 9, 2) & " " & Mid(strDate, 12, 5) & Mid(strDate, 17, 6)
                Case 25
                    strDate = Mid(strDate, 1, 4) & "/" & Mid(strDate, 6, 2) & "/" & Mid(strDate, 9, 2) & " " & Mid(strDate, 12, 8) & Mid(strDate, 20, 6)
                Case 28
                    strDate = Mid(strDate, 1, 4) & "/" & Mid(strDate, 6, 2) & "/" & Mid(strDate, 9, 2) & " " & Mid(strDate, 12, 8) & Mid(strDate, 23, 6)
            End Select

        Catch ex As Exception
        End Try

        Return strDate

    End Function

#End Region

#Region " Equals "

    ''' <summary>
    ''' Two headlines are equal when their display titles match, whatever their URLs or dates.
    ''' Nothing or an object of another type makes the cast or member access throw, which yields
    ''' False.
    ''' </summary>
    Public Overrides Function Equals(ByVal key As Object) As Boolean

        Dim bEquals As Boolean = False

        Try
            If CType(key, C_Headline).m_strTitle = m_strTitle Then
                bEquals = True
            End If
        Catch ex As Exception
        End Try

        Return bEquals

    End Function

#End Region

#Region " F_SaveHeadline "

    ''' <summary>
    ''' Appends an "item" element to root, with child elements named as the type 0 constructor reads
    ''' them. This lets the saved list be parsed again as RSS 2.0. Returns False if anything throws,
    ''' for example when root has no owner document.
    ''' </summary>
    Public Function F_SaveHeadline(ByRef root As XmlElement) As Boolean

        Dim bOK As Boolean = False

        Try

            Dim element As XmlElement = root.OwnerDocument.CreateElement("item")

            setSubNodeText(element, "title", m_strTitle)
            setSubNodeText(element, "link", m_strURL)

            setSubNodeText(element, "description", m_strDescription)
            setSubNodeText(element, "author", m_strAuthor)
            setSubNodeText(element, "pubDate", m_strPubDate)
            setSubNodeText(element, "comments", m_strComments)

            setSubNodeText(element, "read", CStr(m_bRead))
            setSubNodeText(element, "date", m_strDate)
            setSubNodeText(element, "importance", CStr(m_nImportance))

            root.AppendChild(element)

            bOK = True

        Catch ex As Exception
        End Try

        Return bOK

    End Function

#End Region

#Region " F_HeadlineUpdateHTMLfile "

    ''' <summary>
    ''' Overwrites the single item page at F_HeadlineGetHTMLfile with this headline. It writes the
    ''' header, the feed title block, the headline and the footer, in that order. Returns False on
    ''' any exception, after closing the writer if it was opened.
    ''' </summary>
    Public Function F_HeadlineUpdateHTMLfile(ByVal strFeedTitle As String, ByVal strImageUrl As String, ByVal strImageLink As String, ByVal strImageTitle As String) As Boolean

        Dim bOK As Boolean = False
        Dim f As TextWriter = Nothing

        Try

            f = File.CreateText(F_HeadlineGetHTMLfile)

            S_WriteHeaderToHTML(f, m_strTitle.Replace("&apos;", "'"))
            S_WriteFeedTitleToHTML(f, strFeedTitle, strImageUrl, strImageLink, strImageTitle)
            Dim strPubDate As String
            ' An empty publication date falls back to m_strDate, the time the item was first seen.
            If m_strPubDate <> "" Then
                strPubDate = m_strPubDate
            Else
                strPubDate = m_strDate
            End If
            S_WriteHeadlineToHTML(f, m_strTitle.Replace("&apos;", "'"), m_strDescription, m_strURL, m_strAuthor, strPubDate)
            S_WriteFooterToHTML(f)

            f.Close()

            bOK = True

        Catch ex As Exception
            Dim strError As String = ""
            If f IsNot Nothing Then f.Close()
        End Try

        Return bOK

    End Function

#End Region

#Region " S_WriteHeaderToHTML "

    ''' <summary>
    ''' Starts the page. The title is HTML-encoded. The stylesheet path is relative, so it resolves
    ''' next to the written file.
    ''' </summary>
    Shared Sub S_WriteHeaderToHTML(ByVal f As TextWriter, ByVal strTitle As String)
        f.WriteLine("<html><head><title>" & HttpUtility.HtmlEncode(strTitle) & "</title>")
        f.WriteLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8""/>")
        ' Descriptions are shown as the HTML they are; the page runs no script of theirs.
        f.WriteLine("<meta http-equiv=""Content-Security-Policy"" content=""script-src 'none'; object-src 'none'""/>")
        f.WriteLine("<link type=""text/css"" rel=""stylesheet"" href=""default.css"">")
        f.WriteLine("</head><body>")
    End Sub

#End Region

#Region " S_WriteFeedTitleToHTML "

    ''' <summary>
    ''' Opens the feed div that S_WriteFooterToHTML closes. The image block is written only when an
    ''' image URL is given, with every attribute value encoded.
    ''' </summary>
    Shared Sub S_WriteFeedTitleToHTML(ByVal f As TextWriter, ByVal strFeedTitle As String, ByVal strImageURL As String, ByVal strImageLink As String, ByVal strImageTitle As String)
        f.WriteLine("<div class=""feed""><div class=""feedtitle"">" & HttpUtility.HtmlEncode(strFeedTitle) & "</div>")

        If strImageURL.Length > 0 Then
            f.WriteLine("<div class=""feedimage""><a href=""" & HttpUtility.HtmlAttributeEncode(strImageLink) & """><img src=""" & HttpUtility.HtmlAttributeEncode(strImageURL) & """ border=""0"" alt=""" & HttpUtility.HtmlAttributeEncode(strImageTitle) & """></a></div>")
        End If

        f.WriteLine("</div>")
    End Sub

#End Region

#Region " S_WriteHeadlineToHTML "

    ''' <summary>
    ''' Writes one headline block. The author is encoded, but the date string is written as given.
    ''' </summary>
    Shared Sub S_WriteHeadlineToHTML(ByVal f As TextWriter, ByVal strHeadlineTitle As String, ByVal strHeadlineDescription As String, ByVal strHeadlineUrl As String, ByVal strAuthor As String, ByVal strDate As String)

        Dim strByString As String = ""
        If strAuthor <> "" Then
            strByString = "by " & HttpUtility.HtmlEncode(strAuthor) & " on "
        End If

        ' A title may keep entities, which the headline list shows decoded: here too, as text.
        f.WriteLine("<div class=""headline""><div class=""headlinetitle"">" & HttpUtility.HtmlEncode(HttpUtility.HtmlDecode(strHeadlineTitle)) & "</div>")
        ' The byline reads "by author on date" when an author exists, and otherwise shows only the
        ' date.
        f.WriteLine("<div class=""headlinedescription"">" & Trim(strHeadlineDescription) & "&nbsp<span class=""headlinedetails"">" & strByString & strDate & "</span></div>")

        If strHeadlineUrl.Length > 0 Then
            Dim strHref As String = HttpUtility.HtmlAttributeEncode(strHeadlineUrl)
            ' Both links point to the same encoded URL. "Read more" opens in the current frame,
            ' and the second link asks for a new window. Without a URL, no link line is written.
            f.WriteLine("<div class=""headlinelink""><a href='" & strHref & "'>Read more</a> | <a href='" & strHref & "' target='_blank'>Open in browser</a></div>")
        End If

        f.WriteLine("</div>")

    End Sub

#End Region

#Region " S_WriteNoHeadlineFoundToHTML "

    ''' <summary>
    ''' The period text runs straight into "headlines", and the filter text follows directly after
    ''' it. Neither value is encoded.
    ''' </summary>
    Shared Sub S_WriteNoHeadlineFoundToHTML(ByVal f As TextWriter, ByVal strPeriod As String, ByVal strFilter As String)
        f.WriteLine("<div class=""headlinedescription"">No " & strPeriod & "headlines found" & strFilter & "</div>")
    End Sub

#End Region

#Region " S_WriteNoHeadlinesFoundToHTML "

    ''' <summary>
    ''' Writes one of four messages, chosen by whether a keyword filter is set and whether the
    ''' period is the " all" string. That second test uses Is, so it compares references. The type
    ''' clause is left out for " all".
    ''' </summary>
    Shared Sub S_WriteNoHeadlinesFoundToHTML(ByVal f As TextWriter, ByVal strResult As String, ByVal strType As String, ByVal strPeriod As String, ByVal strFilter As String)
        If strFilter = "" Then
            If strPeriod Is " all" Then
                f.WriteLine("<div class=""headlinedescription"">" & strResult & " with date filter <b>" & strPeriod & "</b></div>")
            Else
                f.WriteLine("<div class=""headlinedescription"">" & strResult & " with type <b>" & strType & "headlines</b> and date filter <b>" & strPeriod & "</b></div>")
            End If
        Else
            If strPeriod Is " all" Then
                f.WriteLine("<div class=""headlinedescription"">" & strResult & " with date filter <b>" & strPeriod & "</b> and keyword <b>" & strFilter & "</b></div>")
            Else
                f.WriteLine("<div class=""headlinedescription"">" & strResult & " with type <b>" & strType & "headlines</b> and date filter <b>" & strPeriod & "</b> and keyword <b>" & strFilter & "</b></div>")
            End If
        End If
    End Sub

#End Region

#Region " S_WriteFooterToHTML "

    ''' <summary>
    ''' Closes the closing divs and then closes the writer itself. Callers write nothing to f after
    ''' this call.
    ''' </summary>
    Shared Sub S_WriteFooterToHTML(ByVal f As TextWriter)
        f.WriteLine("</div></body></html>")
        f.Close()
    End Sub

#End Region

#Region " F_HeadlineGetHTMLfile "

    ''' <summary>
    ''' The item page always lives in the HTML folder under the application's startup directory.
    ''' </summary>
    Shared Function F_HeadlineGetHTMLfile() As String
        Return (Application.StartupPath & "\HTML\item.htm")
    End Function

#End Region

#Region " ToString "

    Public Overrides Function ToString() As String
        Return (m_strTitle)
    End Function

#End Region

#Region " F_CutHtmlTags "

    ''' <summary>
    ''' Removes tags by taking the first "&lt;" … "&gt;" span and deleting every identical copy,
    ''' then repeating. For example, "&lt;b&gt;Hi&lt;/b&gt; &lt;b&gt;x" becomes "Hi&lt;/b&gt; x" and
    ''' then "Hi x". The loop stops once no "&lt;" remains or the first "&gt;" comes before the
    ''' first "&lt;". So in "a &gt; b &lt;i&gt;c&lt;/i&gt;", the tags stay.
    ''' </summary>
    Shared Function F_CutHtmlTags(ByVal strText As String) As String

        Dim iPos1 As Integer = InStr(strText, "<")
        Dim iPos2 As Integer = InStr(strText, ">")

        Do While iPos1 > 0 And iPos2 >= 0 And iPos2 > iPos1 And Len(strText) - iPos1 >= iPos2 - iPos1 - 1
            Dim strTemp As String = Mid(strText, iPos1, iPos2 - iPos1 + 1)
            strText = Replace(strText, strTemp, "")

            iPos1 = InStr(strText, "<")
            iPos2 = InStr(strText, ">")
        Loop

        Return strText

    End Function

#End Region

#Region " cutReturn "

    ''' <summary>
    ''' Turns line breaks into spaces: CR becomes a space and LF is dropped, so CRLF yields one
    ''' space. Replace can return Nothing for empty input, and the check maps that to an empty
    ''' string so callers can use Length.
    ''' </summary>
    Shared Function cutReturn(ByVal strText As String) As String
        strText = Replace(strText, vbCr, " ")
        strText = Replace(strText, vbLf, "")
        If strText Is Nothing Then
            strText = ""
        End If
        Return strText
    End Function

#End Region

End Class
