''' <summary>
''' Walks every feed of the store (Common.C_FeedEdit1), those inside groups included; groups
''' themselves are not returned.
''' </summary>
Public Class ChannelEnumerator

    Private m_enumFeeds As IEnumerator

    Public Sub New()
        m_enumFeeds = Common.C_FeedEdit1.F_GetAllFeeds().GetEnumerator
    End Sub

    Public Function MoveNext() As Boolean
        Return m_enumFeeds.MoveNext
    End Function

    Public ReadOnly Property Current() As Object
        Get
            Return m_enumFeeds.Current
        End Get
    End Property

End Class
