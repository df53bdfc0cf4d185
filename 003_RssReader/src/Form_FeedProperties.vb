''' <summary>
''' A dialog that edits one feed's settings. The caller sets the public fields, then shows the form.
''' Load copies those fields into the controls and starts a background thread that downloads the
''' feed's logo. Control handlers write the user's choices back into the same fields, where the
''' caller reads them after the dialog closes. OK and Cancel both stop the logo thread before they
''' set DialogResult.
''' </summary>
Public Class Form_FeedProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The thread is created with the form but runs only when Load starts it. A Thread can be
    ''' started once, so S_Terminate_Thread sets the field to Nothing instead of reusing it.
    ''' </summary>
    Private m_tw2 As New System.Threading.Thread(AddressOf S_CheckForFeedImageWithTimer)
    Private m_run2 As C_BackgroundCheckForFeedImageThread

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler Me.Load, AddressOf Form_FeedProperties_Load
    End Sub

    ''' <summary>
    ''' Thread entry point: it passes this form to the shared downloader.
    ''' </summary>
    Private Sub S_CheckForFeedImageWithTimer()
        S_GetImage(Me)
    End Sub

    ''' <summary>
    ''' Aborts the logo download if it is still running and drops both references. OK and Cancel
    ''' call this first.
    ''' </summary>
    Private Sub S_Terminate_Thread()
        If (Not m_tw2 Is Nothing) Then
            If (m_tw2.IsAlive) Then
                m_tw2.Abort()
            End If
        End If
        m_tw2 = Nothing
        m_run2 = Nothing
    End Sub
    ''' <summary>
    ''' The update interval in minutes, or -100 for "Default". Changing the combo selection rewrites
    ''' it.
    ''' </summary>
    Public feedUpdate As Int32
    Public feedLastUpdate As String


    Public m_bActive As Boolean
    Public m_strFormat As String
    Public m_strLink As String
    Public m_bAutoUpdateTitle As Boolean
    ''' <summary>
    ''' S_GetImage reads m_strURL from this object, and an empty URL skips the download entirely.
    ''' </summary>
    Public m_image As C_GetFeedImage

    ''' <summary>
    ''' The storage period in days: -100 means "Default" and -1 means "forever". The starting 30
    ''' preselects "1 month" unless the caller overrides it.
    ''' </summary>
    Public m_nPeriod As Int32 = 30

    ''' <summary>
    ''' This is matched against the Form_Options SHOW_HEADLINE_* values. If no item matches, the
    ''' show combo keeps no selection.
    ''' </summary>
    Public m_nShow As Int32 = -1

    ''' <summary>
    ''' Fills the controls from the fields the caller set before ShowDialog, then starts the logo
    ''' check on m_tw2.
    ''' </summary>
    Private Sub Form_FeedProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' These loaders select items from the fields, so the fields must be set before the form
        ' loads.
        loadUpdateCombo(feedUpdate)
        loadPeriod()
        loadShow()
        ChkActive.Checked = m_bActive
        chckAutoUpdateTitle.Checked = m_bAutoUpdateTitle
        format.Text = m_strFormat
        Lastupdate.Text = feedLastUpdate
        ' The download starts only after every control is filled.
        m_tw2.Start()
    End Sub

    Private Sub loadUpdateCombo(ByVal nVal As Int32)
        Dim ii As Int32

        CMBUpdates.Items.Clear()
        CMBUpdates.Items.Add(New UpdateItem("Default", -100))
        CMBUpdates.Items.Add(New UpdateItem("Every 10 minutes", 10))
        CMBUpdates.Items.Add(New UpdateItem("Every 15 minutes", 15))
        CMBUpdates.Items.Add(New UpdateItem("Every 30 minutes", 30))
        CMBUpdates.Items.Add(New UpdateItem("Hourly", 60))
        CMBUpdates.Items.Add(New UpdateItem("Every two hours", 120))
        CMBUpdates.Items.Add(New UpdateItem("Every three hours", 180))
        CMBUpdates.Items.Add(New UpdateItem("Every four hours", 240))
        CMBUpdates.Items.Add(New UpdateItem("Every six hours", 360))
        CMBUpdates.Items.Add(New UpdateItem("Every eight hours", 480))
        CMBUpdates.Items.Add(New UpdateItem("Every twelve hours", 720))
        CMBUpdates.Items.Add(New UpdateItem("Daily", 1440))
        ' 10080 minutes for weekly; monthly is four weeks, 40320 minutes.
        CMBUpdates.Items.Add(New UpdateItem("Weekly", 60 * 24 * 7))
        CMBUpdates.Items.Add(New UpdateItem("Monthly", 60 * 24 * 7 * 4))

        ' Items are selected by value, not by position. For example, nVal 60 selects index 4,
        ' "Hourly". If nothing matches, SelectedIndex stays -1 and feedUpdate keeps its value; a
        ' match fires SelectedIndexChanged, which writes back the same value.
        For ii = 0 To CMBUpdates.Items.Count - 1
            If (nVal = CType(CMBUpdates.Items(ii), UpdateItem).m_nValue) Then CMBUpdates.SelectedIndex = ii
        Next
    End Sub


    Private Sub Button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
        S_Terminate_Thread()
        ' Checks run in order: title, then URL, then credentials. The first failure shows a
        ' message and leaves DialogResult unset, so the dialog stays open.
        If (Title.Text.Length > 0) Then
            If (url.Text.Length > 0) Then
                If (CheckBox_UseAuthentication.CheckState = CheckState.Checked) Then
                    ' When authentication is checked, an empty user name or an empty password
                    ' blocks OK.
                    If (TextBox_FeedUserName.Text = "" Or TextBox_FeedPassword.Text = "") Then
                        MsgBox("Feed user name or password missing", MsgBoxStyle.Information, "RssReader - feed properties")
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                    End If
                Else
                    'Everything ok
                    DialogResult = Windows.Forms.DialogResult.OK
                End If
            Else
                MsgBox("Please enter a feed URL", MsgBoxStyle.Information, "RssReader - feed properties")
            End If
            '
        Else
            MsgBox("Please enter a feed title", MsgBoxStyle.Information, "RssReader - feed properties")

        End If
        '
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        S_Terminate_Thread()
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub url_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Form_Main.S_System_OpenInBrowser(url.Text)
    End Sub

    Private Sub CMBUpdates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMBUpdates.SelectedIndexChanged
        feedUpdate = CType(CMBUpdates.SelectedItem, UpdateItem).m_nValue
    End Sub

    Private Sub ChkActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkActive.CheckedChanged
        m_bActive = ChkActive.Checked
    End Sub

    ''' <summary>
    ''' Escape goes through the Cancel button, so the thread is stopped exactly as it would be by a
    ''' click.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData
            Case Keys.Escape
                Button_Cancel.PerformClick()
                Exit Select
        End Select
    End Function

    Sub setLink(ByVal strURL As String)
        'Trunrate it a bit here. This is really dumb.
        Dim strTruncated As String
        strTruncated = strURL

        If (strURL.Length > 128) Then
            'Look for something like: http://host/dir/fish.rss
            'Aka strip anything after the first subdirectory
            If (strTruncated.Length > 8) Then
                ' IndexOf returns -1 when no slash follows, and the string then stays whole.
                If (strTruncated.IndexOf("/"c, 8) > 0) Then
                    strTruncated = strTruncated.Substring(0, strTruncated.IndexOf("/"c, 8))
                End If
            End If

        End If

        lblURL.Text = strTruncated
        ' The label shows the shortened text, but clicking it opens this full URL.
        m_strLink = strURL

    End Sub


    Private Sub lblURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblURL.Click
        Form_Main.S_System_OpenInBrowser(m_strLink)
    End Sub

    Private Sub chckAutoUpdateTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chckAutoUpdateTitle.CheckedChanged
        m_bAutoUpdateTitle = chckAutoUpdateTitle.Checked
        ' While the title updates automatically, it cannot be edited by hand.
        If (m_bAutoUpdateTitle = True) Then
            Title.Enabled = False
        Else
            Title.Enabled = True
        End If
    End Sub

    Private Sub loadPeriod()
        Dim ii As Int32

        cmbStoragePeriod.Items.Clear()
        cmbStoragePeriod.Items.Add(New UpdateItem("Default", -100))
        cmbStoragePeriod.Items.Add(New UpdateItem("1 day", 1))
        cmbStoragePeriod.Items.Add(New UpdateItem("3 days", 3))
        cmbStoragePeriod.Items.Add(New UpdateItem("1 week", 7))
        cmbStoragePeriod.Items.Add(New UpdateItem("1 month", 30))
        cmbStoragePeriod.Items.Add(New UpdateItem("3 months", 90))
        cmbStoragePeriod.Items.Add(New UpdateItem("6 months", 180))
        cmbStoragePeriod.Items.Add(New UpdateItem("1 year", 365))
        ' -1 ("forever") is kept distinct from -100 ("Default").
        cmbStoragePeriod.Items.Add(New UpdateItem("forever", -1))

        For ii = 0 To cmbStoragePeriod.Items.Count - 1
            If (m_nPeriod = CType(cmbStoragePeriod.Items(ii), UpdateItem).m_nValue) Then cmbStoragePeriod.SelectedIndex = ii
        Next

    End Sub

    Private Shared Sub S_GetImage(ByVal form As Form_FeedProperties)

        ' Runs on the worker thread. The request uses the proxy Form_Main chooses for this URL.
        If (form.m_image.m_strURL.Length > 0) Then
            Try
                Dim httpReq As System.Net.HttpWebRequest
                Dim HttpResp As System.Net.HttpWebResponse

                httpReq = System.Net.HttpWebRequest.Create(form.m_image.m_strURL)
                httpReq.UserAgent = "RssReader/" & System.Windows.Forms.Application.ProductVersion & " (http://www.newsclient.example) " & System.Environment.OSVersion.ToString()
                Dim proxy As System.Net.WebProxy = Form_Main.F_System_GetProxy(form.m_image.m_strURL)
                If (Not proxy Is Nothing) Then
                    httpReq.Proxy = proxy

                    httpReq.Headers.Add("Cache-Control", "no-cache")
                    httpReq.Headers.Add("Pragma", "no-cache")

                End If

                ' GetResponse throws on network errors and on error status codes, and the Catch
                ' below handles both.
                HttpResp = httpReq.GetResponse

                Dim httpStream As IO.Stream = HttpResp.GetResponseStream()
                If (Not httpStream Is Nothing) Then
                    ' The logo is read in full, so that the response can be closed; the dialog's
                    ' controls are changed on its own thread.
                    Dim logoStream As New IO.MemoryStream
                    httpStream.CopyTo(logoStream)
                    HttpResp.Close()
                    ' Invoke runs the block on the form's UI thread and blocks the worker until
                    ' the block finishes.
                    form.Invoke(New Form_Main.MyEmpty(Sub()
                        form.ImageLabel.Image = New System.Drawing.Bitmap(logoStream)
                        ' 216 pixels is the width the layout is built for. A wider logo widens the
                        ' form, the tab control and the first page by the excess; for example, a
                        ' 300-pixel logo adds 84 to each.
                        If (form.ImageLabel.Image.Width > 216) Then
                            form.Width = form.Width + (form.ImageLabel.Image.Width - 216)

                            'Need to change the tabs...
                            With form.TabControl1
                                .Width = .Width + (form.ImageLabel.Image.Width - 216)
                            End With

                            With form.TabPage1
                                .Width = .Width + (form.ImageLabel.Image.Width - 216)
                            End With
                        End If
                        form.ImageLabel.Width = form.ImageLabel.Image.Width
                        form.ImageLabel.Height = form.ImageLabel.Image.Height
                        ' The label becomes visible on the timer's first tick, not immediately.
                        form.ImageTimer.Enabled = True
                    End Sub))
                End If
            Catch e As Exception
                'do nothing
            End Try
        End If
    End Sub

    Private Sub ImageTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageTimer.Tick
        ' The timer acts as a one-shot: it disables itself before showing the logo.
        ImageTimer.Enabled = False
        ImageTimer.Enabled = False
        ImageLabel.Visible = True
    End Sub

    Private Sub loadShow()
        Dim ii As Int32

        cmbShow.Items.Clear()
        cmbShow.Items.Add(New UpdateItem("Default", Form_Options.SHOW_HEADLINE_DEFAULT))
        cmbShow.Items.Add(New UpdateItem("Never", Form_Options.SHOW_HEADLINE_NEVER))
        cmbShow.Items.Add(New UpdateItem("Always", Form_Options.SHOW_HEADLINE_ALWAYS))
        cmbShow.Items.Add(New UpdateItem("System tray and minimized only", Form_Options.SHOW_HEADLINE_TRAY_MINIMIZED))
        cmbShow.Items.Add(New UpdateItem("System tray only", Form_Options.SHOW_HEADLINE_TRAY))

        For ii = 0 To cmbShow.Items.Count - 1
            If (m_nShow = CType(cmbShow.Items(ii), UpdateItem).m_nValue) Then cmbShow.SelectedIndex = ii
        Next

    End Sub

    ''' <summary>
    ''' Holds a form and runs the shared logo download for it when run is called.
    ''' </summary>
    Private Class C_BackgroundCheckForFeedImageThread
        Private m_form As Form_FeedProperties

        Sub New(ByVal form As Form_FeedProperties)
            m_form = form
        End Sub

        Public Sub run()
            Form_FeedProperties.S_GetImage(m_form)
        End Sub
    End Class

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub CheckBox_UseAuthentication_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_UseAuthentication.CheckStateChanged

        ' The credential boxes are editable only while authentication is checked, which matches
        ' the OK check on them.
        TextBox_FeedUserName.Enabled = CheckBox_UseAuthentication.Checked
        TextBox_FeedPassword.Enabled = CheckBox_UseAuthentication.Checked

    End Sub

End Class
