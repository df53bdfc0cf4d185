Imports System.IO
Imports System.Xml
Imports System.Web

Public Class C_GetFeedGroupData
    Inherits C_GetFeedData

    ''' <summary>
    ''' Child feeds are keyed by their feed URL, which F_GetFeedDataWithURL and F_DelFeedWithURL use
    ''' for lookup and removal; values are C_GetFeedData objects.
    ''' </summary>
    Public m_childs As New Hashtable
    Public m_strDesc As String = ""

    Public Sub New(ByVal sGroup As String, ByVal sDesc As String)
        ' The group name is stored as the title, which F_GetFeedURL and the HTML headings use.
        m_strTitle = sGroup
        m_strDesc = sDesc
    End Sub

    ''' <summary>
    ''' Children save into the new ChannelGroup element before it is attached, so on any exception
    ''' root is left unchanged and False is returned.
    ''' </summary>
    Public Overrides Function F_Save(ByRef root As System.Xml.XmlElement) As Boolean
        Dim bResult As Boolean = False
        Try
            Dim grp As XmlElement = root.OwnerDocument.CreateElement("ChannelGroup")
            Common.setSubNodeText(grp, "title", m_strTitle)
            Common.setSubNodeText(grp, "desc", m_strDesc)
            Dim dataChilds As C_GetFeedData
            For Each dataChilds In m_childs.Values
                dataChilds.F_Save(grp)
            Next
            root.AppendChild(grp)
            bResult = True
        Catch
        End Try
        Return bResult
    End Function

    Public Overrides Sub S_MarkAllAsRead(ByVal Optional bRead As Boolean = True)
        For Each dataChilds As C_GetFeedData In m_childs.Values
            dataChilds.S_MarkAllAsRead(bRead)
        Next
    End Sub

    ''' <summary>
    ''' Returns the sum of the counts reported by every child feed.
    ''' </summary>
    Public Overrides Function F_MarkAllOld(Optional ByVal bOld As Boolean = True) As Int32
        Dim nResult As Int32 = 0
        For Each dataChilds As C_GetFeedData In m_childs.Values
            nResult += dataChilds.F_MarkAllOld(bOld)
        Next
        Return nResult
    End Function

    Public Overrides Function F_GetFeedURL() As String
        ' A group has no feed URL of its own; its title with commas turned into underscores stands
        ' in, e.g. "News, Tech" gives "News_ Tech".
        Return m_strTitle.Replace(","c, "_"c)
    End Function

    Public Function F_GetFeedDataWithURL(ByVal strURL As String) As C_GetFeedData
        Try
            ' A missing key gives Nothing from the Hashtable, so Nothing is returned; a null key
            ' throws and is also turned into Nothing.
            Return CType(m_childs(strURL), C_GetFeedData)
        Catch
            Return Nothing
        End Try
    End Function

    Public Sub S_UpdateHTMLfiles()
        For Each dataChilds As C_GetFeedData In m_childs.Values
            dataChilds.F_FeedUpdateHTMLfile()
        Next
    End Sub

    Public Overrides Function F_ClearHeadlines() As Int32
        Dim nResult As Int32 = 0
        For Each dataChilds As C_GetFeedData In m_childs.Values
            nResult += dataChilds.F_ClearHeadlines
        Next
        Return nResult
    End Function

    Public Function F_DelFeedWithURL(ByVal strURL As String) As Boolean
        Dim bResult As Boolean = False
        Try
            Dim data As C_GetFeedData = F_GetFeedDataWithURL(strURL)
            If Not data Is Nothing Then
                ' The entry is removed from the table before its files are deleted, and True is
                ' returned only when the URL was found.
                m_childs.Remove(strURL)
                data.F_DelFiles()
                bResult = True
            End If
        Catch
        End Try
        Return bResult
    End Function

    Public Sub S_DelFeeds()
        Dim enumChilds As IDictionaryEnumerator = m_childs.GetEnumerator
        While enumChilds.MoveNext
            Dim data As C_GetFeedData
            data = CType(enumChilds.Value, C_GetFeedData)
            ' Each child's files are deleted before the whole group is cleared and the group's own
            ' HTML file is removed.
            data.F_DelFiles()
        End While
        Clear()
        F_DelHTMLfile()
    End Sub

    Public Overrides Function F_GetUnread() As Int32
        Dim nResult As Int32 = 0
        Dim enumChilds As IDictionaryEnumerator = m_childs.GetEnumerator
        While enumChilds.MoveNext
            Dim data As C_GetFeedData = CType(enumChilds.Value, C_GetFeedData)
            ' Unread counts of all children are summed; an empty group gives 0.
            nResult += data.F_GetUnread
        End While
        Return nResult
    End Function

    ''' <summary>
    ''' Writes one HTML page for the group with the headlines of all child feeds in title order,
    ''' keeping only those that pass the type, date and keyword filters, and returns True once the
    ''' footer is written.
    ''' </summary>
    Public Function F_GroupUpdateHTMLfile() As Boolean
        Dim bResult As Boolean = False
        Dim nCountHeaders As Int32
        Dim txtWriter As TextWriter = Nothing
        Try
            nCountHeaders = 0
            Dim bFirstFeed, bFilterSkip As Boolean
            Dim enumChilds As IDictionaryEnumerator = m_childs.GetEnumerator
            Dim enumSorted As IEnumerator
            Dim sldata As New SortedList
            While enumChilds.MoveNext
                Dim obj As C_GetFeedData = CType(enumChilds.Value, C_GetFeedData)
                Dim strKey As String = obj.m_strTitle
                ' Repeated titles get dots appended so every SortedList key is unique, e.g. two
                ' feeds titled "News" are keyed "News" and "News."; their relative order follows
                ' Hashtable enumeration.
                While sldata.ContainsKey(strKey)
                    strKey &= "."
                End While
                sldata.Add(strKey, obj)
            End While
            enumSorted = sldata.Values.GetEnumerator
            bFirstFeed = True

            txtWriter = File.CreateText(F_GetHTMLfile(False))
            Dim strFilterTitel1, strFilterTitel2, strFilter As String
            ' Type filter values other than 0 to 4 leave strFilterTitel2 Nothing, which VB
            ' concatenation treats as an empty string.
            Select Case Common.intTypeFilter
                Case 0 'No filter
                    strFilterTitel2 = ""
                Case 1 'New headlines
                    strFilterTitel2 = "new "
                Case 2 'Unread headlines
                    strFilterTitel2 = "unread "
                Case 3 'Important headlines
                    strFilterTitel2 = "important "
                Case 4 'Read headlines
                    strFilterTitel2 = "read "
            End Select
            ' The heading text comes from m_nDateFilterMin: 0 or less is "all", 1 is "today", 60
            ' is "last hour", under 60 is minutes, anything else is hours by floating division,
            ' e.g. 90 gives "last 1.5 hours ".
            If m_nDateFilterMin <= 0 Then
                strFilterTitel1 = "all "
            Else
                If m_nDateFilterMin = 1 Then
                    strFilterTitel1 = "today "
                Else
                    If m_nDateFilterMin = 60 Then
                        strFilterTitel1 = "last hour "
                    Else
                        If m_nDateFilterMin < 60 Then
                            strFilterTitel1 = "last " & CStr(m_nDateFilterMin) & " minutes "
                        Else
                            strFilterTitel1 = "last " & CStr(m_nDateFilterMin / 60) & " hours "
                        End If
                    End If
                End If
            End If


            ' The value 1 means "today" and is turned into minutes since midnight, e.g. at 14:30
            ' it becomes 870, so anything published before midnight is older than the limit.
            Dim nDiffMinutes As Int32 = Common.intDateFilterMin
            If nDiffMinutes = 1 Then
                Dim dtToday As New DateTime(Year(Now), Month(Now), Microsoft.VisualBasic.DateAndTime.Day(Now))

                nDiffMinutes = CInt(DateDiff(DateInterval.Minute, dtToday, Now))
            End If


            If Common.strKeyWoordFilter.Length > 0 Then
                strFilter = " with keyword " & Common.strKeyWoordFilter
            Else
                strFilter = ""
            End If
            C_Headline.S_WriteHeaderToHTML(txtWriter, m_strTitle & " " & strFilterTitel1 & "headlines")
            bFirstFeed = False
            While enumSorted.MoveNext
                Dim data As C_GetFeedData = CType(enumSorted.Current, C_GetFeedData)
                ' bFirstFeed is raised for each feed so its title is written only before its first
                ' headline that passes the filters; feeds with no such headline add nothing to the
                ' page.
                bFirstFeed = True
                Dim enumHeadlines As IEnumerator = data.F_GetTodayHeadlines(Common.intDateFilterMin).GetEnumerator
                bFilterSkip = False
                Dim strLocalDate As String
                While enumHeadlines.MoveNext
                    Dim headline As C_Headline = CType(enumHeadlines.Current, C_Headline)
                    Dim dtPubDate As DateTime
                    Try
                        ' A date that cannot be parsed counts as now, so that headline always
                        ' passes the date filter.
                        dtPubDate = CDate(headline.m_strDate)
                    Catch
                        dtPubDate = Now
                    End Try
                    bFilterSkip = False
                    If Common.intTypeFilter > 0 Then
                        ' Type filters: 1 keeps only new, 2 only unread, 3 only those with
                        ' non-zero importance, 4 only read headlines.
                        Select Case Common.intTypeFilter
                            Case 1
                                'New headlines
                                If Not headline.m_bNew Then
                                    bFilterSkip = True
                                End If
                            Case 2
                                'Unread headlines
                                If headline.m_bRead Then
                                    bFilterSkip = True
                                End If
                            Case 3
                                'Important headlines
                                If headline.m_nImportance = 0 Then
                                    bFilterSkip = True
                                End If
                            Case 4
                                'Read headlines
                                If Not headline.m_bRead Then
                                    bFilterSkip = True
                                End If
                        End Select
                    End If
                    If Not bFilterSkip Then
                        If m_nDateFilterMin > 0 Then
                            ' The date filter is checked only when m_nDateFilterMin is positive,
                            ' and it drops headlines older than nDiffMinutes.
                            If DateDiff(DateInterval.Minute, dtPubDate, Now) > nDiffMinutes Then
                                bFilterSkip = True
                            End If
                        End If
                    End If
                    If Not bFilterSkip Then
                        If Common.strKeyWoordFilter.Length > 0 Then
                            ' The keyword is matched case-insensitively as a substring of the
                            ' decoded title (with &apos; turned into an apostrophe first) or the
                            ' decoded description; the headline is skipped only when neither
                            ' contains it.
                            If HttpUtility.HtmlDecode(headline.m_strTitle.Replace("&apos;", "'")).ToLower.IndexOf(Common.strKeyWoordFilter.ToLower) < 0 And _
                               HttpUtility.HtmlDecode(headline.m_strDescription).ToLower.IndexOf(Common.strKeyWoordFilter.ToLower) < 0 Then
                                bFilterSkip = True
                            End If
                        End If
                    End If
                    If Not bFilterSkip Then
                        nCountHeaders += 1
                        If bFirstFeed Then
                            If Common.intTypeFilter = 1 Then
                                ' For the "new" filter the feed heading leaves out the date-range
                                ' text.
                                C_Headline.S_WriteFeedTitleToHTML(txtWriter, data.m_strTitle & " " & strFilterTitel2 & "headlines " & strFilter, _
                                                                  data.m_Image.m_strURL, _
                                                                  data.m_Image.m_strLink, _
                                                                  data.m_Image.m_strTitle)
                            Else
                                C_Headline.S_WriteFeedTitleToHTML(txtWriter, data.m_strTitle & " " & strFilterTitel1 & strFilterTitel2 & "headlines " & strFilter, _
                                                                  data.m_Image.m_strURL, _
                                                                  data.m_Image.m_strLink, _
                                                                  data.m_Image.m_strTitle)
                            End If
                            bFirstFeed = False
                        End If
                        ' The publication date is preferred, and the stored date is used only when
                        ' it is empty.
                        If headline.m_strPubDate <> "" Then
                            strLocalDate = headline.m_strPubDate
                        Else
                            strLocalDate = headline.m_strDate
                        End If
                        C_Headline.S_WriteHeadlineToHTML(txtWriter, headline.m_strTitle.Replace("&apos;", "'"), headline.m_strDescription, headline.m_strURL, headline.m_strAuthor, strLocalDate)
                    End If
                End While
            End While
            ' When no headline passed the filters, a group heading and a "No headlines found"
            ' block naming the active filters are written instead.
            If nCountHeaders > 0 Then
                ' Nothing to do right now
            Else
                If Common.intTypeFilter = 1 Then
                    C_Headline.S_WriteFeedTitleToHTML(txtWriter, "Group " & m_strTitle, "", "", "")
                Else
                    C_Headline.S_WriteFeedTitleToHTML(txtWriter, "Group " & m_strTitle & " " & strFilterTitel1, "", "", "")
                End If
                C_Headline.S_WriteNoHeadlinesFoundToHTML(txtWriter, "No headlines found", strFilterTitel2, strFilterTitel1, Common.strKeyWoordFilter)
            End If
            bResult = True
            C_Headline.S_WriteFooterToHTML(txtWriter)
            txtWriter.Close()
        Catch ex As Exception
            Dim strError As String = ""
            ' On any error the writer is closed and False is returned; whatever was already
            ' written stays in the file.
            If txtWriter IsNot Nothing Then txtWriter.Close()
        End Try
        Return bResult
    End Function
End Class
