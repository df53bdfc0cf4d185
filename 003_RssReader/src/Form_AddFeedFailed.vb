Partial Public Class Form_AddFeedFailed

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public m_strURL As String = ""

    Private Sub Button_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
        Me.Close()
    End Sub

    Private Sub Button_ValidateFeed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_ValidateFeed.Click
        ' The caller sets m_strURL before showing this dialog; it is appended, escaped, as the url
        ' query value, so an empty string sends an empty url.
        Form_Main.S_System_OpenInBrowser("http://www.feedvalidator.org/check?url=" + Uri.EscapeDataString(m_strURL))
        Me.Close()
    End Sub

End Class
