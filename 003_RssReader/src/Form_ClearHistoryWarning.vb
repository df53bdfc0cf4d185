''' <summary>
''' The warning before history is cleared: the mark as read/unread warning, saving the
''' ClearHistoryWarning option that its callers read.
''' </summary>
Public Class Form_ClearHistoryWarning
    Inherits Form_MarkAsReadUnreadWarning

    Public Sub New()
        MyBase.New()
        m_strOption = "ClearHistoryWarning"
        Text = "RssReader - clear history"
    End Sub

End Class
