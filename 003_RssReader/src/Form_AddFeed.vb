Option Strict Off
Option Explicit On 
Imports System.Threading
Public Class Form_AddFeed

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        AddHandler Button_Next.Click, AddressOf Button_Next_Click
    End Sub

    ''' <summary>
    ''' URL text at the moment of the last check, kept so Back can put it back after the text box
    ''' has been overwritten with the feed title.
    ''' </summary>
    Private strURLold As String

    Private Sub Form_AddFeed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The credentials group starts hidden; CheckBox_UseAuthentication_CheckedChanged shows it
        ' and resizes the form.
        Me.GroupBox_authentication.Visible = False

        Dim myClipboard As IDataObject
        Dim strURL As String

        myClipboard = Clipboard.GetDataObject
        If Not myClipboard Is Nothing AndAlso myClipboard.GetDataPresent(DataFormats.Text) Then
            strURL = myClipboard.GetData(DataFormats.Text)
            If strURL.ToLower.StartsWith("http://") Then
                Me.TextBox_URL.Text = strURL
            End If
        Else
            ' Reached only when the clipboard holds no text, not when it holds text without the
            ' prefix.
            Me.TextBox_URL.SelectAll()
        End If

        Me.ProgressTimer.Stop()

        ' These are the same delegate objects that Terminate_Thread later passes to RemoveHandler.
        AddHandler Common.Start, CType(m_delegateOnStart, Common.StartEventHandler)
        AddHandler Common.Finish, CType(m_delegateOnFinish, Common.FinishEventHandler)

        ' Cleared on each load, so after the dialog closes the flags are set only by this dialog's
        ' Directory or Import button.
        Common.boolDirectory = False
        Common.boolimport = False
    End Sub

    'get a new object
    Private Sub Button_Directory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Directory.Click
        ' Both Directory and Import return Cancel, so this flag is the only thing that tells them
        ' apart from a plain cancel.
        Common.boolDirectory = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    'get a new import object
    Private Sub Button_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Import.Click
        Common.boolimport = True
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' Clearing Feed means a caller that reads it after Cancel gets Nothing, even if a check
        ' had already finished.
        Me.Feed = Nothing
        Me.Terminate_Thread(True)
    End Sub

    ' Function to be run on a separate thread; it changes the form's controls and shows its messages
    ' on the form's thread through form.Invoke.
    Public Shared Sub S_GetFeed(ByVal form As Form_AddFeed, ByVal strURL As String, ByVal boolUseAuthentication As Boolean, ByVal strUserName As String, ByVal strPassword As String)

        Dim strError As String = ""
        Dim boolConnectionOK As Boolean = False

        ' F_CheckFeed reports through strError and boolConnectionOK, which the checks below read
        ' in order; the first match decides the message.
        form.Feed = Common.C_FeedEdit1.F_CheckFeed(strURL, strError, boolConnectionOK, boolUseAuthentication, strUserName, strPassword)

        ' Progress stops before any outcome is shown, so every exit below leaves Next enabled
        ' again.
        form.ProgressBar_Finish()

        If strError = "wrong url" Then
            Beep()
            form.Invoke(New Form_Main.MyEmpty(Sub() MsgBox("Wrong feed URL", MsgBoxStyle.OKOnly, "RssReader - add new feed failed")))
            ' Resetting the text to "&Next" with no trailing space keeps the dialog at the URL
            ' step, so the next press checks again.
            form.Invoke(New Form_Main.MyEmpty(Sub() form.Button_Next.Text = "&Next"))
            Exit Sub
        End If

        ' Tested before "time out", so a time out that comes with boolConnectionOK False shows the
        ' connection failed message instead.
        If boolConnectionOK = False Then
            Beep()
            form.Invoke(New Form_Main.MyEmpty(Sub() MsgBox("Feed not found or connection failed", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")))
            form.Invoke(New Form_Main.MyEmpty(Sub() form.Button_Next.Text = "&Next"))
            Exit Sub
        End If

        If strError = "time out" Then
            Beep()
            form.Invoke(New Form_Main.MyEmpty(Sub() MsgBox("Feed connection failed time out", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")))
            form.Invoke(New Form_Main.MyEmpty(Sub() form.Button_Next.Text = "&Next"))
            Exit Sub
        End If

        ' The import-file cases return without a beep and without resetting the Next text.
        If strError = "rssreader" Then
            form.Invoke(New Form_Main.MyEmpty(Sub() MsgBox("This is a RssReader import file, open with import option", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")))
            Exit Sub
        End If

        If strError = "opml" Then
            form.Invoke(New Form_Main.MyEmpty(Sub() MsgBox("This is a OPML import file, open with import option", MsgBoxStyle.Critical, "RssReader - add a new feed failed")))
            Exit Sub
        End If

        If strError = "xml error" Then
            Beep()
            form.Invoke(New Form_Main.MyEmpty(Sub() MsgBox("Feed is not a XML (RSS/Atom) document or contains a XML syntax error", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")))
            form.Invoke(New Form_Main.MyEmpty(Sub() form.Button_Next.Text = "&Next"))
            Exit Sub
        End If

        If strError = "version error" Then
            Beep()
            form.Invoke(New Form_Main.MyEmpty(Sub() MsgBox("Feed contains an unexpected RSS or Atom version number", MsgBoxStyle.OKOnly, "RssReader - add a new feed failed")))
            form.Invoke(New Form_Main.MyEmpty(Sub() form.Button_Next.Text = "&Next"))
            Exit Sub
        End If

        If strError = "format error" Then
            Beep()
            ' Form_AddFeedFailed is built and filled here, then shown modally through Invoke on
            ' the form's thread, with the URL attached.
            Dim form_feedFailed As New Form_AddFeedFailed
            form_feedFailed.Label_Error.Text = "Feed is not a RSS or Atom feed"
            form_feedFailed.m_strURL = strURL
            form.Invoke(New Form_Main.MyEmpty(Sub() form_feedFailed.ShowDialog()))
            Exit Sub
        End If

        ' Any other text except "ok" is taken as a parser message and shown in full below a fixed
        ' heading.
        If strError <> "ok" Then
            Beep()
            Dim form_feedFailed As New Form_AddFeedFailed
            form_feedFailed.Label_Error.Text = "Feed contains a XML syntax error:" & vbNewLine & vbNewLine & strError
            form_feedFailed.m_strURL = strURL
            form.Invoke(New Form_Main.MyEmpty(Sub() form_feedFailed.ShowDialog()))
            Exit Sub
        End If

        ' strError was "ok", yet no feed object came back.
        If form.Feed Is Nothing Then
            Beep()
            Dim form_feedFailed As New Form_AddFeedFailed
            form_feedFailed.Label_Error.Text = "Feed has not a valid RSS or Atom format"
            form_feedFailed.m_strURL = strURL
            form.Invoke(New Form_Main.MyEmpty(Sub() form_feedFailed.ShowDialog()))
            Exit Sub
        End If

        ' If starts with www then add http://
        If strURL.ToLower.StartsWith("www.") Then
            strURL = "http://" + strURL
        End If

        form.Feed.F_SetURL(strURL)

        ' F_Parse returning -1 is reported to the user as a feed with no title.
        If form.Feed.F_Parse("") = -1 Then
            Beep()
            form.Invoke(New Form_Main.MyEmpty(Sub() MsgBox("Feed contains no title", MsgBoxStyle.OKOnly, "RssReader - add new feed failed")))
            form.Invoke(New Form_Main.MyEmpty(Sub() form.Button_Next.Text = "&Next"))
            Exit Sub
        End If

        ' On success the text box holds the title for editing, and "&Next " with a trailing space
        ' marks the second step. When credentials were used, their group is hidden and the form
        ' shrinks to end at Cancel.
        form.Invoke(New Form_Main.MyEmpty(Sub()
            form.Label_AddFeedText.Text = "Feed title:"
            form.TextBox_URL.Text = form.Feed.m_strTitle
            form.Button_Next.Text = "&Next "
            form.Button_Back.Enabled = True
            If boolUseAuthentication = True Then
                form.GroupBox_authentication.Visible = False
                form.Height = (form.Button_Cancel.Top + form.Button_Cancel.Height) + 40
            End If
        End Sub))
    End Sub

    Private m_thread As Thread
    Private m_load As Load_Thread
    ''' <summary>
    ''' Kept as fields so the exact instances attached in Load can be detached in Terminate_Thread.
    ''' </summary>
    Private m_delegateOnStart As Object = New Common.StartEventHandler(AddressOf ProgressBar_Start)
    Private m_delegateOnFinish As Object = New Common.FinishEventHandler(AddressOf ProgressBar_Finish)

    ''' <summary>
    ''' The first press checks the address on m_thread; S_GetFeed shows the result and, when the feed
    ''' is found, sets the text "&amp;Next " with a trailing space. That press ends the dialog with the
    ''' found Feed and the title as edited.
    ''' </summary>
    Private Sub Button_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.Button_Next.Text = "&Next " AndAlso Not Me.Feed Is Nothing Then
            Me.Feed.m_strTitle = Me.TextBox_URL.Text
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' Saved before the check starts, because success replaces the text box contents with
            ' the title.
            strURLold = Me.TextBox_URL.Text
            Me.Button_Back.Visible = True
            Me.ProgressBar_Start()
            ' Control values are read here on the form's thread; the worker gets only plain copies
            ' of the strings and the flag.
            m_load = New Load_Thread(Me, Me.TextBox_URL.Text, Me.CheckBox_UseAuthentication.Checked, Me.TextBox_FeedUserName.Text, Me.TextBox_FeedPassword.Text)
            m_thread = New Thread(AddressOf m_load.Run)
            m_thread.Start()
        End If
    End Sub

    Private Sub Button_Back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Back.Click
        Me.Feed = Nothing

        ' False keeps the form open; only a live worker is aborted.
        Me.Terminate_Thread(False)
        Me.Button_Back.Enabled = False
        Me.Button_Back.Visible = False
        Me.TextBox_URL.Text = strURLold
        Me.Label_AddFeedText.Text = "Please enter URL of feed:"
        Me.Button_Next.Text = "&Next"
        If Me.CheckBox_UseAuthentication.Checked = True Then
            ' The form height ends 40 pixels below either the credentials group or the Cancel
            ' button, matching the checkbox handler.
            Me.Height = (Me.GroupBox_authentication.Top + Me.GroupBox_authentication.Height) + 40
        Else
            Me.Height = (Me.Button_Cancel.Top + Me.Button_Cancel.Height) + 40
        End If
    End Sub

    Private Sub Form_AddFeed_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Any running check is stopped as the form closes, whatever the button or key that closed
        ' it.
        Me.Terminate_Thread(True)
    End Sub

    Public Feed As C_GetFeedData

    Private Sub TextBox_URL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_URL.DoubleClick
        Me.TextBox_URL.SelectAll()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter triggers whichever of Cancel or Back has focus and otherwise Next; either key is
        ' then taken, and other keys go on to the usual handling.
        If keyData = Keys.Escape Then
            Button_Cancel.PerformClick()
        ElseIf keyData = Keys.Enter Then

            If Button_Cancel.ContainsFocus = True Then
                Button_Cancel.PerformClick()
            ElseIf Button_Back.ContainsFocus = True Then
                Button_Back.PerformClick()
            Else
                Button_Next.PerformClick()
            End If
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        ' Returning True marks Escape or Enter as handled, so the form does not process them
        ' again.
        Return True
    End Function

    Private Sub ProgressTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgressTimer.Tick
        Try
            ' Cycles the bar from 0 up to Maximum and wraps to 0; with a Maximum of 100 that is
            ' 101 ticks per cycle.
            If Me.Progress.Value >= Me.Progress.Maximum Then
                Me.Progress.Value = 0
            Else
                Me.Progress.Value += 1
            End If

        Catch
            ' Any failure while stepping the value resets the bar to 0 instead of stopping the
            ' timer.
            Me.Progress.Value = 0
        End Try
    End Sub

    Public Sub ProgressBar_Start()
        ' Re-posts itself to the form's thread, so it can be called from the worker or from
        ' Common's Start event.
        If Me.InvokeRequired Then
            Me.Invoke(New Form_Main.MyEmpty(AddressOf ProgressBar_Start))
            Exit Sub
        End If
        Me.Button_Next.Enabled = False
        Me.Progress.Visible = True
        Me.ProgressTimer.Start()
    End Sub

    Public Sub ProgressBar_Finish()
        ' Same thread hop as ProgressBar_Start, because S_GetFeed calls this from the worker
        ' thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Form_Main.MyEmpty(AddressOf ProgressBar_Finish))
            Exit Sub
        End If
        Me.Button_Next.Enabled = True
        Me.Progress.Visible = False
        Me.Progress.Value = 0
        Me.ProgressTimer.Stop()
    End Sub

    Private Sub Terminate_Thread(ByVal boolClose As Boolean)
        ' The abort and the progress reset happen only when a check is still running; the handler
        ' removal below runs on every call.
        If Not m_thread Is Nothing AndAlso m_thread.IsAlive Then
            m_thread.Abort()
            m_thread = Nothing
            m_load = Nothing

            Me.ProgressBar_Finish()
        End If

        RemoveHandler Common.Start, CType(m_delegateOnStart, Common.StartEventHandler)
        RemoveHandler Common.Finish, CType(m_delegateOnFinish, Common.FinishEventHandler)

        If boolClose = True Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Carries the dialog's inputs into Run, since a thread started from AddressOf m_load.Run takes
    ''' no arguments.
    ''' </summary>
    Private Class Load_Thread
        Private m_form As Form_AddFeed
        Private m_strURL As String
        Private m_UseAuthentication As Boolean
        Private m_strUserName As String
        Private m_strPassword As String

        Public Sub New(ByVal form As Form_AddFeed, ByVal strURL As String, ByVal boolUseAuthentication As Boolean, ByVal strUserName As String, ByVal strPassword As String)
            m_form = form
            m_strURL = strURL
            m_UseAuthentication = boolUseAuthentication
            m_strUserName = strUserName
            m_strPassword = strPassword
        End Sub

        Public Sub Run()
            Try
                Form_AddFeed.S_GetFeed(m_form, m_strURL, m_UseAuthentication, m_strUserName, m_strPassword)
            Catch ex As ThreadAbortException
                ' Cancel, Back or closing the dialog ended the check: no error to show.
            Catch ex As Exception
                ' Errors other than an abort are shown from the worker thread itself, without
                ' going through Invoke.
                MsgBox("Can't get feed" + vbCrLf + ex.Message, MsgBoxStyle.Critical)
            End Try
        End Sub
    End Class

    Private Sub CheckBox_UseAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_UseAuthentication.CheckedChanged
        ' Shows or hides the credentials group and sizes the form to end 40 pixels below whichever
        ' of it or Cancel is lowest in view.
        If Me.CheckBox_UseAuthentication.Checked = True Then
            Me.GroupBox_authentication.Visible = True
            Me.Height = (Me.GroupBox_authentication.Top + Me.GroupBox_authentication.Height) + 40
        Else
            Me.GroupBox_authentication.Visible = False
            Me.Height = (Me.Button_Cancel.Top + Me.Button_Cancel.Height) + 40
        End If
    End Sub
End Class
