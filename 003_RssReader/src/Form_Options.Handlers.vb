' Handles the options dialog's events. On OK it checks the proxy settings and saves them before
' closing, and Escape is routed to Cancel. It fills the option combo boxes with labelled values
' and preselects the entry that matches the current setting. It keeps the proxy checkboxes and
' fields enabled consistently, and it lets the user pick fonts and colours for the sample feed,
' headline and preview text boxes. Every font or colour button stores a code in the intType field
' and then calls S_SelectFonts. That method applies a colour choice itself and hands a font choice
' to S_ApplyFont, which also runs when the font dialog's Apply button is pressed.
Imports System.Windows.Forms
Imports System.Web

Partial Public Class Form_Options
  Inherits System.Windows.Forms.Form

  '+ button pressed in the form

  Private Sub Button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
    ' Starts True and is cleared by any failed check, so the save-and-close step below runs only
    ' when every check passes.
    Dim okOptions As Boolean

    okOptions = True
    ' Checks run only for a manual proxy. With no proxy or an automatic proxy, OK saves without
    ' looking at the text fields. VB's And evaluates both operands, which is harmless here because
    ' both are plain property reads.
    If CheckBox_UseProxy.CheckState = CheckState.Checked And CheckBox_ProxyManual.Checked Then
      ' Only empty text is rejected. A blank-looking value such as a single space passes, and the
      ' port is not parsed as a number here.
      If Textbox_ProxyAddress.Text = "" Or Textbox_ProxyPort.Text = "" Then
        Beep()
        MsgBox("Proxy address or port missing", , "RssReader - options")
        okOptions = False
      ElseIf CheckBox_UseAuthentication.CheckState = CheckState.Checked Then
        If Textbox_ProxyUser.Text = "" Or Textbox_ProxyPassword.Text = "" Then
          Beep()
          MsgBox("Proxy user name or password missing", , "RssReader - options")
          okOptions = False
        End If
      End If
    End If
    ' On a failed check the form stays open with the entered values untouched, so the user can
    ' correct them and press OK again.
    If okOptions = True Then
      ' Settings are saved before DialogResult and Close, so a caller that reacts to OK finds them
      ' already written.
      S_SaveRegistry()
      Me.DialogResult = DialogResult.OK
      Me.Close()
    End If
  End Sub

  ''' <summary>
  ''' Nothing is saved here, so edits made in the dialog are discarded, and the caller receives
  ''' Cancel.
  ''' </summary>
  Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()
  End Sub

  ''' <summary>
  ''' Intercepts keys before the focused control sees them, so Escape cancels even while a text box
  ''' or combo box has focus.
  ''' </summary>
  Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                             ByVal keyData As System.Windows.Forms.Keys) _
                                             As Boolean

    ' check keys pressed
    If (keyData = System.Windows.Forms.Keys.Escape) Then
      ' PerformClick runs Button_Cancel_Click, so Escape and the Cancel button share one path that
      ' sets Cancel and closes the form.
      Button_Cancel.PerformClick()
    End If
    ' The base call still runs after Escape and its result is returned, so this override never
    ' marks the key as handled on its own.
    Return MyBase.ProcessCmdKey(msg, keyData)

  End Function

  ''' <summary>
  ''' Fills the storage-period list with day counts, where -1 stands for Forever, then selects the
  ''' entry whose value equals m_nPeriod. The month entry takes its value from DEFAULT_PERIOD rather
  ''' than a literal.
  ''' </summary>
  Private Sub S_loadPeriod()
    ComboBox_StoragePeriod.Items.Clear()
    ComboBox_StoragePeriod.Items.Add(New UpdateItem("1 day", 1))
    ComboBox_StoragePeriod.Items.Add(New UpdateItem("3 days", 3))
    ComboBox_StoragePeriod.Items.Add(New UpdateItem("1 week", 7))
    ComboBox_StoragePeriod.Items.Add(New UpdateItem("1 month", DEFAULT_PERIOD))
    ComboBox_StoragePeriod.Items.Add(New UpdateItem("3 months", 90))
    ComboBox_StoragePeriod.Items.Add(New UpdateItem("6 months", 180))
    ComboBox_StoragePeriod.Items.Add(New UpdateItem("1 year", 365))
    ComboBox_StoragePeriod.Items.Add(New UpdateItem("Forever", -1))
    Dim i As Integer
    ' The match must be exact. If m_nPeriod is, say, 10, no entry matches and this loop selects
    ' nothing.
    For i = 0 To (ComboBox_StoragePeriod.Items.Count - 1)
      If (m_nPeriod = CType(ComboBox_StoragePeriod.Items(i), UpdateItem).m_nValue) Then
        ComboBox_StoragePeriod.SelectedIndex = i
        ' Setting i to Count makes the following Next step past the upper bound, so the loop ends
        ' at the first match.
        i = ComboBox_StoragePeriod.Items.Count
      End If
    Next
  End Sub

  ''' <summary>
  ''' Values are in seconds and match their labels, from 5 up to 7200, with -1 meaning Always.
  ''' Entries are kept ascending, which the nearest-match loop below depends on.
  ''' </summary>
  Private Sub S_loadPopPeriod()
    ComboBox_PopupPeriod.Items.Clear()
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("5 seconds", 5))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("10 seconds", 10))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("15 seconds", 15))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("20 seconds", 20))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("25 seconds", 25))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("30 seconds", 30))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("45 seconds", 45))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("60 seconds", 60))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("90 seconds", 90))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("2 minutes", 120))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("3 minutes", 180))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("4 minutes", 240))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("5 minutes", 300))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("10 minutes", 600))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("15 minutes", 900))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("1 hour", 3600))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("2 hours", 7200))
    ComboBox_PopupPeriod.Items.Add(New UpdateItem("Always", -1))
    Dim i As Integer
    ' This loop uses <= rather than equality, so a positive value picks the first entry that is
    ' not shorter. For example, 12 selects "15 seconds". This works only while the entries stay in
    ' ascending order. -1 (Always) selects only its own entry.
    For i = 0 To (ComboBox_PopupPeriod.Items.Count - 1)
      ' A value above the largest entry, such as 10000, passes neither test on any row, so no
      ' entry gets selected.
      If (m_nPopupPeriod <= CType(ComboBox_PopupPeriod.Items(i), UpdateItem).m_nValue And m_nPopupPeriod <> -1) Or m_nPopupPeriod = CType(ComboBox_PopupPeriod.Items(i), UpdateItem).m_nValue Then
        ComboBox_PopupPeriod.SelectedIndex = i
        i = ComboBox_PopupPeriod.Items.Count
      End If
    Next

  End Sub

  ''' <summary>
  ''' Values are in minutes: Daily is 24*60 = 1440, Weekly is 7*24*60 = 10080 and Monthly is
  ''' 28*24*60 = 40320. Unlike the popup list, m_nCheckPeriod must match one of these exactly or
  ''' nothing is selected.
  ''' </summary>
  Private Sub S_loadCheckPeriod()
    ComboBox_CheckPeriod.Items.Clear()
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every 10 minutes", 10))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every 15 minutes", 15))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every 30 minutes", 30))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Hourly", 60))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every two hours", 120))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every three hours", 180))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every four hours", 240))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every six hours", 360))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every eight hours", 480))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Every twelve hours", 720))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Daily", 24 * 60))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Weekly", 7 * 24 * 60))
    ComboBox_CheckPeriod.Items.Add(New UpdateItem("Monthly", 28 * 24 * 60))
    Dim i As Integer
    For i = 0 To (ComboBox_CheckPeriod.Items.Count - 1)
      If (m_nCheckPeriod = CType(ComboBox_CheckPeriod.Items(i), UpdateItem).m_nValue) Then
        ComboBox_CheckPeriod.SelectedIndex = i
        i = ComboBox_CheckPeriod.Items.Count
      End If
    Next

  End Sub

  ''' <summary>
  ''' Values 0 to 3 are the codes matched against m_nWayToMinimize. The label text is what the user
  ''' sees; the number is what the selection loop compares.
  ''' </summary>
  Private Sub S_LoadWayToMinimize()
    'close (x), minimize (_), close(x) or minimize(_)
    ComboBox_WayToMinimize.Items.Clear()
    ComboBox_WayToMinimize.Items.Add(New UpdateItem("Close (x)", 0))
    ComboBox_WayToMinimize.Items.Add(New UpdateItem("Minimize (-)", 1))
    ComboBox_WayToMinimize.Items.Add(New UpdateItem("Close (x) or Minimize (-)", 2))
    ComboBox_WayToMinimize.Items.Add(New UpdateItem("Menu only (Ctrl+T)", 3))

    Dim i As Integer
    For i = 0 To (ComboBox_WayToMinimize.Items.Count - 1)
      If (m_nWayToMinimize = CType(ComboBox_WayToMinimize.Items(i), UpdateItem).m_nValue) Then
        ComboBox_WayToMinimize.SelectedIndex = i
        i = ComboBox_WayToMinimize.Items.Count
      End If
    Next
  End Sub

  ''' <summary>
  ''' Selects the entry whose code, 0 or 1, equals intBrowser.
  ''' </summary>
  Private Sub S_LoadBrowser()
    ComboBox_Browser.Items.Clear()
    ComboBox_Browser.Items.Add(New UpdateItem("Default browser", 0))
    ComboBox_Browser.Items.Add(New UpdateItem("Internet Explorer browser", 1))

    Dim i As Integer
    For i = 0 To (ComboBox_Browser.Items.Count - 1)
      If (intBrowser = CType(ComboBox_Browser.Items(i), UpdateItem).m_nValue) Then
        ComboBox_Browser.SelectedIndex = i
        i = ComboBox_Browser.Items.Count
      End If
    Next
  End Sub

  ''' <summary>
  ''' Each style sheet name carries a code from 0 to 4, and the entry whose code equals
  ''' m_nStyleSheet is selected. The list order and the codes must stay paired, because the
  ''' selection goes by code and not by label.
  ''' </summary>
  Private Sub S_LoadStyleSheet()
    ComboBox_StyleSheet.Items.Clear()
    ComboBox_StyleSheet.Items.Add(New UpdateItem("default.css", 0))
    ComboBox_StyleSheet.Items.Add(New UpdateItem("blue.css", 1))
    ComboBox_StyleSheet.Items.Add(New UpdateItem("green.css", 2))
    ComboBox_StyleSheet.Items.Add(New UpdateItem("grey.css", 3))
    ComboBox_StyleSheet.Items.Add(New UpdateItem("two_column.css", 4))

    Dim i As Integer
    For i = 0 To (ComboBox_StyleSheet.Items.Count - 1)
      If (m_nStyleSheet = CType(ComboBox_StyleSheet.Items(i), UpdateItem).m_nValue) Then
        ComboBox_StyleSheet.SelectedIndex = i
        i = ComboBox_StyleSheet.Items.Count
      End If
    Next
  End Sub

  ''' <summary>
  ''' The automatic and manual choices follow the proxy box directly. The manual-only fields change
  ''' only when the proxy is being turned off, or turned on with manual selected.
  ''' </summary>
  Private Sub CheckBox_UseProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_UseProxy.CheckedChanged

    CheckBox_ProxyAuto.Enabled = CheckBox_UseProxy.Checked
    CheckBox_ProxyManual.Enabled = CheckBox_UseProxy.Checked

    ' Example: unchecking the proxy makes this condition true and disables address, port, local
    ' and authentication. Checking it while automatic is selected skips this block, so those
    ' fields stay disabled.
    If (CheckBox_UseProxy.Checked = False Or (CheckBox_UseProxy.Checked And CheckBox_ProxyManual.Checked)) Then
      Textbox_ProxyAddress.Enabled = CheckBox_UseProxy.Checked
      Textbox_ProxyPort.Enabled = CheckBox_UseProxy.Checked
      CheckBox_UseLocal.Enabled = CheckBox_UseProxy.Checked
      CheckBox_UseAuthentication.Enabled = CheckBox_UseProxy.Checked
      ' The user and password fields are enabled only when authentication is ticked. When the
      ' proxy is turned off they are always disabled; otherwise they are left as they are.
      If (CheckBox_UseAuthentication.Checked Or CheckBox_UseProxy.Checked = False) Then
        Textbox_ProxyUser.Enabled = CheckBox_UseProxy.Checked
        Textbox_ProxyPassword.Enabled = CheckBox_UseProxy.Checked
      End If
    End If
  End Sub

  Private Sub CheckBox_ProxyAuto_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_ProxyAuto.CheckStateChanged
    ' In VB the first = assigns and the second compares, so manual becomes the opposite of
    ' automatic. Setting manual fires its own handler, which sets automatic to the value it
    ' already holds, so the exchange stops after one round.
    CheckBox_ProxyManual.Checked = CheckBox_ProxyAuto.Checked = False
  End Sub

  Private Sub CheckBox_ProxyManual_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_ProxyManual.CheckStateChanged
    ' Mirrors the automatic handler, keeping the two boxes mutually exclusive. Example: ticking
    ' manual sets automatic to (True = False) = False.
    CheckBox_ProxyAuto.Checked = CheckBox_ProxyManual.Checked = False
    ' These enables follow the manual box alone and do not look at the proxy box.
    Textbox_ProxyAddress.Enabled = CheckBox_ProxyManual.Checked
    Textbox_ProxyPort.Enabled = CheckBox_ProxyManual.Checked
    CheckBox_UseLocal.Enabled = CheckBox_ProxyManual.Checked
    CheckBox_UseAuthentication.Enabled = CheckBox_ProxyManual.Checked
    ' Same rule as in the proxy handler: user and password are enabled only if authentication is
    ' ticked, and are always disabled when manual is cleared.
    If (CheckBox_UseAuthentication.Checked Or CheckBox_ProxyManual.Checked = False) Then
      Textbox_ProxyUser.Enabled = CheckBox_ProxyManual.Checked
      Textbox_ProxyPassword.Enabled = CheckBox_ProxyManual.Checked
    End If

  End Sub

  ''' <summary>
  ''' Only the credential fields follow this box. Whether the box itself is enabled is decided by
  ''' the proxy and manual handlers.
  ''' </summary>
  Private Sub CheckBox_UseAuthentication_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_UseAuthentication.CheckedChanged
    Textbox_ProxyUser.Enabled = CheckBox_UseAuthentication.Checked
    Textbox_ProxyPassword.Enabled = CheckBox_UseAuthentication.Checked
  End Sub

  ''' <summary>
  ''' The values are the SHOW_HEADLINE constants, and the entry equal to m_nShow is selected. A
  ''' value that matches none leaves the list without a selection.
  ''' </summary>
  Private Sub S_LoadShow()
    ComboBox_ShowPopup.Items.Clear()
    ComboBox_ShowPopup.Items.Add(New UpdateItem("Never", SHOW_HEADLINE_NEVER))
    ComboBox_ShowPopup.Items.Add(New UpdateItem("Always", SHOW_HEADLINE_ALWAYS))
    ComboBox_ShowPopup.Items.Add(New UpdateItem("System tray and minimized only", SHOW_HEADLINE_TRAY_MINIMIZED))
    ComboBox_ShowPopup.Items.Add(New UpdateItem("System tray only", SHOW_HEADLINE_TRAY))
    Dim i As Integer
    For i = 0 To (ComboBox_ShowPopup.Items.Count - 1)
      If (m_nShow = CType(ComboBox_ShowPopup.Items(i), UpdateItem).m_nValue) Then
        ComboBox_ShowPopup.SelectedIndex = i
        i = ComboBox_ShowPopup.Items.Count
      End If
    Next

  End Sub

#Region "Fonts"

  ''' <summary>
  ''' boolFont picks the dialog: False opens the colour dialog and applies the colour here, while
  ''' True opens the font dialog and hands the result to S_ApplyFont. The target in both cases is
  ''' chosen by intType, which the calling button sets. ObjForeColor is simply the colour to
  ''' preload, and background buttons pass a BackColor in it.
  ''' </summary>
  Private Sub S_SelectFonts(ByVal ObjFont As Font, ByVal ObjForeColor As Color, ByVal boolColor As Boolean, ByVal boolFont As Boolean)

    If (boolFont = False) Then
      ' Reuses the form's ColorDialog_Options component. Setting dlgColors to Nothing at the end
      ' clears only this local reference, not the component.
      Dim dlgColors As ColorDialog = ColorDialog_Options
      dlgColors.AllowFullOpen = True
      dlgColors.Color = ObjForeColor
      ' The dialog result is not checked. On Cancel the dialog's Color still holds the preloaded
      ' ObjForeColor, so the case below writes that colour back.
      dlgColors.ShowDialog()
      ' Codes 3, 10, 13, 18, 19 and 20 set a BackColor and the others set a ForeColor. A font code
      ' such as 7 matches no case here, so nothing changes on this path.
      Select Case (intType)
        Case 1
          TextBox_GroupsRead.ForeColor = dlgColors.Color
          FontColorGroupsRead = dlgColors.Color
        Case 2
          TextBox_GroupsUnread.ForeColor = dlgColors.Color
          FontColorGroupsUnread = dlgColors.Color
        Case 3
          TextBox_GroupsAndFeedsUnfocused.BackColor = dlgColors.Color
          FontBgColorGroupsAndFeedsUnfocused = dlgColors.Color
        Case 4
          Textbox_FeedsRead.ForeColor = dlgColors.Color
          FontColorFeedsRead = dlgColors.Color
        Case 5
          TextBox_FeedsUnread.ForeColor = dlgColors.Color
          FontColorFeedsUnread = dlgColors.Color
        Case 6
          TextBox_FeedsFailed.ForeColor = dlgColors.Color
          FontColorFeedsFailed = dlgColors.Color
        Case 10
          TextBox_HeadlinesUnfocused.BackColor = dlgColors.Color
          FontBgColorHeadlinesUnfocused = dlgColors.Color
        Case 13
          TextBox_PreviewFeedTitle.BackColor = dlgColors.Color
          FontBgColorPreviewFeedTitle = dlgColors.Color
        Case 18
          ' Code 18 paints one background across every group and feed sample box, so the previews
          ' show the single stored FontBgColorGroupsAndFeeds value.
          TextBox_GroupsAndFeeds.BackColor = dlgColors.Color
          TextBox_GroupsRead.BackColor = dlgColors.Color
          TextBox_GroupsUnread.BackColor = dlgColors.Color
          Textbox_FeedsRead.BackColor = dlgColors.Color
          TextBox_FeedsUnread.BackColor = dlgColors.Color
          TextBox_FeedsFailed.BackColor = dlgColors.Color
          FontBgColorGroupsAndFeeds = dlgColors.Color
        Case 19
          TextBox_HeadlinesRead.BackColor = dlgColors.Color
          TextBox_HeadlinesUnread.BackColor = dlgColors.Color
          TextBox_HeadlinesNew.BackColor = dlgColors.Color
          TextBox_HeadlinesImportant.BackColor = dlgColors.Color
          FontBgColorHeadlines = dlgColors.Color
        Case 20
          TextBox_PreviewTitle.BackColor = dlgColors.Color
          TextBox_PreviewDescription.BackColor = dlgColors.Color
          TextBox_PreviewLinks.BackColor = dlgColors.Color
          TextBox_PreviewDetails.BackColor = dlgColors.Color
          FontBgColorPreview = dlgColors.Color
          ' List of fore color
        Case 21
          TextBox_HeadlinesRead.ForeColor = dlgColors.Color
          FontColorHeadlinesRead = dlgColors.Color
        Case 22
          TextBox_HeadlinesUnread.ForeColor = dlgColors.Color
          FontColorHeadlinesUnread = dlgColors.Color
        Case 23
          TextBox_HeadlinesNew.ForeColor = dlgColors.Color
          FontColorHeadlinesNew = dlgColors.Color
        Case 24
          TextBox_HeadlinesImportant.ForeColor = dlgColors.Color
          FontColorHeadlinesImportant = dlgColors.Color
        Case 25
          TextBox_PreviewFeedTitle.ForeColor = dlgColors.Color
          FontColorPreviewFeedTitle = dlgColors.Color
        Case 26
          TextBox_PreviewTitle.ForeColor = dlgColors.Color
          FontColorPreviewTitle = dlgColors.Color
        Case 27
          TextBox_PreviewDescription.ForeColor = dlgColors.Color
          FontColorPreviewDescription = dlgColors.Color
        Case 28
          TextBox_PreviewDetails.ForeColor = dlgColors.Color
          FontColorPreviewDetails = dlgColors.Color
        Case 29
          TextBox_PreviewLinks.ForeColor = dlgColors.Color
          FontColorPreviewLinks = dlgColors.Color
      End Select
      dlgColors = Nothing
    Else

      ' Reuses the form's FontDialog_Options component, the same one that raises the Apply event
      ' handled below.
      Dim dlgFonts As FontDialog = FontDialog_Options

      dlgFonts.ScriptsOnly = False
      dlgFonts.Font = ObjFont
      ' Limits the sizes the dialog offers to 8 through 14 points.
      dlgFonts.MinSize = 8
      dlgFonts.MaxSize = 14
      dlgFonts.ShowEffects = True
      ' Every font button in this file passes False for boolColor, so on those paths the dialog
      ' shows no colour choice and the font's colour is left alone.
      If (boolColor = True) Then
        dlgFonts.ShowColor = True
        dlgFonts.Color = ObjForeColor
      Else
        dlgFonts.ShowColor = False
      End If
      ' With Apply shown, FontDialog_Options_Apply previews a choice before the dialog closes.
      dlgFonts.ShowApply = True
      dlgFonts.ShowDialog()
      ' Runs whatever ShowDialog returns. On Cancel it reapplies the dialog's current Font to the
      ' intType target.
      S_ApplyFont()
      dlgFonts = Nothing
    End If

  End Sub

  ''' <summary>
  ''' intType still holds the code set by the button that opened the dialog, so a preview from Apply
  ''' goes to that same target.
  ''' </summary>
  Private Sub FontDialog_Options_Apply(ByVal sender As Object, ByVal e As System.EventArgs) Handles FontDialog_Options.Apply
    S_ApplyFont()
  End Sub

  ''' <summary>
  ''' Copies the font dialog's Font to the sample text box chosen by intType and to the matching
  ''' font variable. A colour-only code such as 1 matches no case and changes nothing.
  ''' </summary>
  Private Sub S_ApplyFont()
    Dim dlgFonts As FontDialog = FontDialog_Options
    Select Case (intType)
      Case 0
        ' Code 0 stores one font, FontGroupsAndFeeds, and copies it to all group and feed sample
        ' boxes, so their previews always share one font.
        TextBox_GroupsAndFeeds.Font = dlgFonts.Font
        FontGroupsAndFeeds = dlgFonts.Font

        TextBox_GroupsRead.Font = dlgFonts.Font
        TextBox_GroupsUnread.Font = dlgFonts.Font
        Textbox_FeedsRead.Font = dlgFonts.Font
        TextBox_FeedsUnread.Font = dlgFonts.Font
        TextBox_FeedsFailed.Font = dlgFonts.Font
        TextBox_GroupsAndFeedsUnfocused.Font = dlgFonts.Font


      Case 7
        TextBox_HeadlinesRead.Font = dlgFonts.Font
        FontHeadlinesRead = dlgFonts.Font
      Case 8
        TextBox_HeadlinesUnread.Font = dlgFonts.Font
        FontHeadlinesUnread = dlgFonts.Font
      Case 9
        TextBox_HeadlinesNew.Font = dlgFonts.Font
        FontHeadlinesNew = dlgFonts.Font

      Case 11
        TextBox_HeadlinesImportant.Font = dlgFonts.Font
        FontHeadlinesImportant = dlgFonts.Font

      Case 12
        TextBox_PreviewFeedTitle.Font = dlgFonts.Font
        FontPreviewFeedTitle = dlgFonts.Font

      Case 14
        TextBox_PreviewTitle.Font = dlgFonts.Font
        FontPreviewTitle = dlgFonts.Font

      Case 15
        TextBox_PreviewDescription.Font = dlgFonts.Font
        FontPreviewDescription = dlgFonts.Font

      Case 16
        TextBox_PreviewDetails.Font = dlgFonts.Font
        FontPreviewDetails = dlgFonts.Font

      Case 17
        TextBox_PreviewLinks.Font = dlgFonts.Font
        FontPreviewLinks = dlgFonts.Font

    End Select

    dlgFonts = Nothing
  End Sub

#End Region

#Region "Feeds and groups color"

  ''' <summary>
  ''' From here on, each button sets intType before calling S_SelectFonts, because S_SelectFonts,
  ''' S_ApplyFont and the Apply handler all read that field to choose their target. The last two
  ''' arguments, (False, True), open the font dialog; (True, False) opens the colour dialog.
  ''' </summary>
  Private Sub Button_GroupsAndFeeds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_GroupsAndFeeds.Click
    intType = 0
    S_SelectFonts(TextBox_GroupsAndFeeds.Font, TextBox_GroupsAndFeeds.ForeColor, False, True)
  End Sub

  Private Sub Button_GroupsRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_GroupsRead.Click
    intType = 1
    S_SelectFonts(TextBox_GroupsRead.Font, TextBox_GroupsRead.ForeColor, True, False)
  End Sub

  Private Sub Button_GroupsUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_GroupsUnread.Click
    intType = 2
    S_SelectFonts(TextBox_GroupsUnread.Font, TextBox_GroupsUnread.ForeColor, True, False)
  End Sub

  Private Sub Button_GroupsAndFeedsUnfocused_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_GroupsAndFeedsUnfocused.Click
    intType = 3
    ' Passes BackColor because code 3 edits this sample's background, so the dialog opens on the
    ' current background.
    S_SelectFonts(TextBox_GroupsAndFeedsUnfocused.Font, TextBox_GroupsAndFeedsUnfocused.BackColor, True, False)
  End Sub

  Private Sub Button_FeedsRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_FeedsRead.Click
    intType = 4
    S_SelectFonts(Textbox_FeedsRead.Font, Textbox_FeedsRead.ForeColor, True, False)
  End Sub

  Private Sub Button_FeedsUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_FeedsUnread.Click
    intType = 5
    S_SelectFonts(TextBox_FeedsUnread.Font, TextBox_FeedsUnread.ForeColor, True, False)
  End Sub

  Private Sub Button_FeedsFailed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_FeedsFailed.Click
    intType = 6
    S_SelectFonts(TextBox_FeedsFailed.Font, TextBox_FeedsFailed.ForeColor, True, False)
  End Sub

#End Region

#Region "Headlines color"

  ''' <summary>
  ''' Codes 7, 8, 9 and 11 pick fonts for the headline samples; their colours are edited separately
  ''' through codes 21 to 24.
  ''' </summary>
  Private Sub Button_HeadlinesRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesRead.Click
    intType = 7
    S_SelectFonts(TextBox_HeadlinesRead.Font, TextBox_HeadlinesRead.ForeColor, False, True)
  End Sub

  Private Sub Button_HeadlinesUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesUnread.Click
    intType = 8
    S_SelectFonts(TextBox_HeadlinesUnread.Font, TextBox_HeadlinesUnread.ForeColor, False, True)
  End Sub

  Private Sub Button_HeadlinesNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesNew.Click
    intType = 9
    S_SelectFonts(TextBox_HeadlinesNew.Font, TextBox_HeadlinesNew.ForeColor, False, True)
  End Sub

  Private Sub Button_HeadlinesUnfocused_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesUnfocused.Click
    intType = 10
    ' Code 10 edits a background, so the current BackColor is preloaded.
    S_SelectFonts(TextBox_HeadlinesUnfocused.Font, TextBox_HeadlinesUnfocused.BackColor, True, False)
  End Sub

  Private Sub Button_HeadlinesImportant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesImportant.Click
    intType = 11
    S_SelectFonts(TextBox_HeadlinesImportant.Font, TextBox_HeadlinesImportant.ForeColor, False, True)
  End Sub

#End Region

#Region "Preview color"

  Private Sub Button_PreviewFeedTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewFeedTitle.Click
    ' This opens the font dialog for the preview feed title; its background and text colour use
    ' codes 13 and 25.
    intType = 12
    S_SelectFonts(TextBox_PreviewFeedTitle.Font, TextBox_PreviewFeedTitle.ForeColor, False, True)
  End Sub

  Private Sub Button_PreviewFeedTitleBgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewFeedTitleBgColor.Click
    intType = 13
    ' Code 13 edits the feed title's background, so its BackColor is preloaded.
    S_SelectFonts(TextBox_PreviewFeedTitle.Font, TextBox_PreviewFeedTitle.BackColor, True, False)
  End Sub

  Private Sub Button_PreviewTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewTitle.Click
    intType = 14
    S_SelectFonts(TextBox_PreviewTitle.Font, TextBox_PreviewTitle.ForeColor, False, True)
  End Sub

  Private Sub Button_PreviewDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewDescription.Click
    intType = 15
    S_SelectFonts(TextBox_PreviewDescription.Font, TextBox_PreviewDescription.ForeColor, False, True)
  End Sub

  Private Sub Button_PreviewDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewDetails.Click
    intType = 16
    S_SelectFonts(TextBox_PreviewDetails.Font, TextBox_PreviewDetails.ForeColor, False, True)
  End Sub

  Private Sub Button_PreviewLinks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewLinks.Click
    intType = 17
    S_SelectFonts(TextBox_PreviewLinks.Font, TextBox_PreviewLinks.ForeColor, False, True)
  End Sub

  ''' <summary>
  ''' Code 18 recolours the background of every group and feed sample box. The dialog opens on the
  ''' colour of the combined sample box.
  ''' </summary>
  Private Sub Button_FeedsBgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_FeedsBgColor.Click
    intType = 18
    S_SelectFonts(TextBox_GroupsAndFeeds.Font, TextBox_GroupsAndFeeds.BackColor, True, False)
  End Sub

  ''' <summary>
  ''' Code 19 sets one background for all four headline samples, preloaded from the read-headline
  ''' sample.
  ''' </summary>
  Private Sub Button_HeadlinesBgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesBgColor.Click
    intType = 19
    S_SelectFonts(TextBox_HeadlinesRead.Font, TextBox_HeadlinesRead.BackColor, True, False)
  End Sub

  ''' <summary>
  ''' Code 20 sets one background for all four preview samples, preloaded from the title sample.
  ''' </summary>
  Private Sub Button_PreviewBgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewBgColor.Click
    intType = 20
    S_SelectFonts(TextBox_PreviewTitle.Font, TextBox_PreviewTitle.BackColor, True, False)
  End Sub

#End Region

#Region "new colors"

  ''' <summary>
  ''' Codes 21 to 28 edit text colours through the colour dialog. This keeps colour apart from the
  ''' font buttons, which never show a colour choice.
  ''' </summary>
  Private Sub Button_HeadlinesReadColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesReadColor.Click
    intType = 21
    S_SelectFonts(TextBox_HeadlinesRead.Font, TextBox_HeadlinesRead.ForeColor, True, False)
  End Sub

  Private Sub Button_HeadlinesUnreadColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesUnreadColor.Click
    intType = 22
    S_SelectFonts(TextBox_HeadlinesUnread.Font, TextBox_HeadlinesUnread.ForeColor, True, False)
  End Sub

  Private Sub Button_HeadlinesNewColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesNewColor.Click
    intType = 23
    S_SelectFonts(TextBox_HeadlinesNew.Font, TextBox_HeadlinesNew.ForeColor, True, False)
  End Sub

  Private Sub Button_HeadlinesImportantColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_HeadlinesImportantColor.Click
    intType = 24
    S_SelectFonts(TextBox_HeadlinesImportant.Font, TextBox_HeadlinesImportant.ForeColor, True, False)
  End Sub

  Private Sub Button_PreviewFeedTitleColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewFeedTitleColor.Click
    intType = 25
    S_SelectFonts(TextBox_PreviewFeedTitle.Font, TextBox_PreviewFeedTitle.ForeColor, True, False)
  End Sub

  Private Sub Button_PreviewTitleColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewTitleColor.Click
    intType = 26
    S_SelectFonts(TextBox_PreviewTitle.Font, TextBox_PreviewTitle.ForeColor, True, False)
  End Sub

  Private Sub Button_PreviewDescriptionColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewDescriptionColor.Click
    intType = 27
    S_SelectFonts(TextBox_PreviewDescription.Font, TextBox_PreviewDescription.ForeColor, True, False)
  End Sub

  Private Sub Button_PreviewDetailsColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewDetailsColor.Click
    intType = 28
    S_SelectFonts(TextBox_PreviewDetails.Font, TextBox_PreviewDetails.ForeColor, True, False)
  End Sub

#End Region

End Class
