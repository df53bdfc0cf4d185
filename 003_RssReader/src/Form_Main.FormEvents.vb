' Runs the main window of a feed reader: startup, window geometry, closing and minimizing, toolbar
' routing and the legacy feed import. Form_Main_Load first writes registry defaults and then loads
' the feed list, the old feeds file, the saved settings and the feed tree. It ends hidden and
' minimized with Timer_Startup enabled. Move, Resize and splitter events save geometry through
' C_RegistryEdit1 and lay out the controls again with S_System_SetControls. Closing and minimizing
' both read the WayToMinimize option to decide between hiding in the tray and shutting down. The
' flag boolStarted keeps geometry from being saved until it is set outside this load handler.
Imports Microsoft.Win32
Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form
    Private Const CONTROLS_SPACE As Integer = 10
    Private Const IMAGE_READ As Integer = 16

    ''' <summary>
    ''' The order of steps matters. Registry defaults are written before any settings are read. The
    ''' XML feed list is loaded before the import, so the import's duplicate-URL check sees the
    ''' existing feeds. The import runs before the tree is built, so imported feeds appear in it.
    ''' boolStarted is False here, so the Move and Resize handlers ignore the events raised while
    ''' settings are restored and the window is minimized.
    ''' </summary>
    Private Sub Form_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Visible = False
        boolStarted = False
        intImageListImagesCount = Me.TreeView_Feeds.ImageList.Images.Count
        Me.NotifyIcon_SystemTray.Text = "RssReader: Version " + Application.ProductVersion
        Me.ListView_Headlines.View = System.Windows.Forms.View.Details
        Me.ListView_Headlines.SmallImageList = Me.ImageList1
        ' The progress bar is placed inside the status bar, so it moves with the status bar when
        ' the form is resized.
        Me.StatusBar1.Controls.Add(Me.Progressbar1)
        Me.AxWebBrowser_Preview.ContextMenu = Me.ContextMenu_Preview
        S_System_InitRegistry()
        C_FeedEdit1.F_LoadXMLFeedList(F_System_GetStoragePath())
        S_System_ImportOldFeeds()
        S_System_LoadRegistryFormSettings()
        S_System_LoadRegistryFilterSettings()
        S_Feeds_LoadMyFeedsTree()
        S_Headlines_SetSortColumn()
        intOldListViewWidth = ListView_Headlines.Width
        Me.WindowState = FormWindowState.Minimized
        Timer_Startup.Enabled = True
        ' The history list starts with a heading, a blank line and a timestamped start entry, and
        ' later entries are added after these.
        arraylistHistory.Add("RssReader system check history")
        arraylistHistory.Add("")
        arraylistHistory.Add(Now & " - Start RssReader")
    End Sub

    Private Sub Form_Main_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Move
        ' The position is saved only after startup and only in the Normal state with a nonzero
        ' height. A minimized or maximized window therefore never overwrites the saved position
        ' for the normal state.
        If boolStarted = True Then
            If Me.WindowState = FormWindowState.Normal And Me.Height > 0 Then
                C_RegistryEdit1.S_AddKeyValue("MeLeft", Me.Left)
                C_RegistryEdit1.S_AddKeyValue("MeTop", Me.Top)
                C_RegistryEdit1.S_SaveKeys()
            End If
        End If
    End Sub

    Private Sub Form_Main_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' boolFormSizeChange is True while the Normal-state branch saves geometry and lays out the
        ' controls, so a Resize raised during that work is ignored.
        If boolStarted = True And boolFormSizeChange = False Then
            If Me.WindowState = FormWindowState.Minimized Then
                Dim MinimizeWay As Integer = C_RegistryEdit1.getIntOption("WayToMinimize", 0)
                ' WayToMinimize 1 or 2 sends a minimized window to the tray. With 0, or any other
                ' value, it stays minimized as usual. The tray is skipped while boolSystemShutdown
                ' is set.
                If MinimizeWay = 1 Or MinimizeWay = 2 Then
                    If boolSystemShutdown = False Then
                        S_System_MinimizeToSystemTray(True)
                    End If
                End If
            End If
            ' In the Normal state the full bounds are saved. When maximized, the controls are only
            ' laid out again, so the saved normal bounds stay as they were.
            If Me.WindowState = FormWindowState.Normal And Me.Height > 0 Then
                boolFormSizeChange = True
                'set width and height
                C_RegistryEdit1.S_AddKeyValue("MeLeft", Me.Left)
                C_RegistryEdit1.S_AddKeyValue("MeTop", Me.Top)
                C_RegistryEdit1.S_AddKeyValue("MeWidth", Me.Width)
                C_RegistryEdit1.S_AddKeyValue("MeHeight", Me.Height)
                C_RegistryEdit1.S_SaveKeys()
                S_System_SetControls()
                boolFormSizeChange = False
            ElseIf Me.WindowState = FormWindowState.Maximized And Me.Height > 0 Then
                S_System_SetControls()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The close is cancelled in every branch, and the window is either hidden or shut down by
    ''' S_System_ShutDown. For example, WayToMinimize 0 or 2 hides the window to the tray, unless
    ''' boolSystemShutdown is set, in which case it shuts down. A value of 1 always shuts down.
    ''' </summary>
    Private Sub Form_Main_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim MinimizeWay As Integer = C_RegistryEdit1.getIntOption("WayToMinimize", 0)
        If MinimizeWay = 0 Or MinimizeWay = 2 Then
            If boolSystemShutdown = False Then
                e.Cancel = True
                S_System_MinimizeToSystemTray(True)
            Else
                e.Cancel = True
                S_System_ShutDown()
            End If
        Else
            e.Cancel = True
            Call S_System_ShutDown()
        End If
    End Sub

    Private Sub Form_Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' When the tray icon was changed to signal new headlines, activating the window puts back
        ' the normal icon from NotifyIcon_RssReader and clears the flag.
        If boolNewHeadlinesIcon = True Then
            Me.NotifyIcon_SystemTray.Icon = Me.NotifyIcon_RssReader.Icon
            boolNewHeadlinesIcon = False
        End If
    End Sub

    Private Sub Form_Main_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Runs alongside Resize, so the controls are laid out again after any size change, but
        ' only once startup has set boolStarted.
        If boolStarted = True Then
            S_System_SetControls()
        End If
    End Sub

    Private Sub Textbox_Address_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Textbox_Address.KeyDown
        ' Pressing Enter loads the typed address into the preview browser.
        If e.KeyCode = Keys.Enter Then
            S_Preview_LoadHTMLFile(Me.Textbox_Address.Text)
        End If
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        ' Each toolbar tag triggers the matching menu item, so the toolbar and the menu share one
        ' code path.
        If e.Button.Tag Is "Get" Then
            Me.MenuItem_MF_GetAllNewHeadlines.PerformClick()
        ElseIf e.Button.Tag Is "Add feed" Then
            Me.MenuItem_MF_AddFeed.PerformClick()
        ElseIf e.Button.Tag Is "Add group" Then
            Me.MenuItem_MF_AddGroup.PerformClick()
        ElseIf e.Button.Tag Is "Edit" Then
            Me.MenuItem_ME_Edit.PerformClick()
        ElseIf e.Button.Tag Is "Clear" Then
            Me.MenuItem_ME_Clear.PerformClick()
        ElseIf e.Button.Tag Is "Delete" Then
            Me.MenuItem_ME_Delete.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Handles both a double-click on the tray icon and the tray menu's open item.
    ''' boolLoadHeadlines is True only while the window is shown and activated. A minimized window
    ''' is restored to Maximized or Normal according to boolMaximized.
    ''' </summary>
    Public Sub NotifyIcon_SystemTray_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon_SystemTray.DoubleClick, MenuItem_S_OpenRssReader.Click
        boolLoadHeadlines = True
        Me.Visible = True
        If Me.WindowState = FormWindowState.Minimized Then
            If boolMaximized Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
            Me.TreeView_Feeds.Focus()
        End If
        Me.Activate()
        Me.Show()
        boolLoadHeadlines = False
        ' The tray warning window may never have been created, so it is hidden only if it exists.
        If Not FormSystemTrayWarning Is Nothing Then
            FormSystemTrayWarning.Visible = False
        End If
        C_RegistryEdit1.S_AddKeyValue("Maximized", True)
        C_RegistryEdit1.S_SaveKeys()
        Timer_FlushMemory.Enabled = True
        ' Stop and then Start restarts the flush timer's interval from the moment the window is
        ' reopened.
        Timer_FlushMemory.Stop()
        Timer_FlushMemory.Start()
    End Sub

    Private Sub MenuItem_S_SoundOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_S_SoundOn.Click
        ' Turns the sound off (2) or back on with the wave file (0), as the Options dialog saves it.
        If intSound <> 2 Then
            intSound = 2
        Else
            intSound = 0
        End If
        ' The check mark is on for every value except 2, and the new value is written to the
        ' registry at once.
        MenuItem_S_SoundOn.Checked = (intSound <> 2)
        C_RegistryEdit1.S_AddKeyValue("Sound", intSound)
        C_RegistryEdit1.S_SaveKeys()
    End Sub

    Private Sub MenuItem_S_ShowPopup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_S_ShowPopup.Click
        ' ShowPopupG is set when the popup is not shown, so the check mark holds its opposite.
        Dim boolHidePopup As Boolean = Not C_RegistryEdit1.getBooleanOption("ShowPopupG", False)
        MenuItem_S_ShowPopup.Checked = Not boolHidePopup
        C_RegistryEdit1.S_AddKeyValue("ShowPopupG", boolHidePopup)
        C_RegistryEdit1.S_SaveKeys()
    End Sub


    Private Sub Label_AddressImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_AddressImage.Click
        ' The Tag toggles between 0 (collapsed) and 1 (expanded). An unset Tag converts to 0
        ' through CInt, so the first click expands the bar.
        If CInt(Me.Label_AddressImage.Tag) = 0 Then
            ' Expanded layout: the icon sits 250 pixels right of ToolBar1's left edge, the label
            ' follows 5 pixels later, and the text box fills the width up to 15 pixels from the
            ' form's right edge.
            Me.Label_AddressImage.Left = Me.ToolBar1.Left + 250
            Me.Label_AddressImage.Tag = 1
            Me.Label_AddressImage.Image = Me.ImageList_Address.Images(1)
            Me.Label_Address.Left = Me.Label_AddressImage.Left + Me.Label_AddressImage.Width + 5
            Me.Textbox_Address.Left = Me.Label_Address.Left + Me.Label_Address.Width + 5
            Me.Textbox_Address.Width = Me.Width - Me.Textbox_Address.Left - 15
            Me.Label_AddressImage.Top = Me.Label_Address.Top - 1
        Else
            Me.Label_AddressImage.Tag = 0
            Me.Label_AddressImage.Image = Me.ImageList_Address.Images(0)
            ' Collapsed layout: the label is pinned 20 pixels from the right edge with the icon
            ' just left of it. The text box is moved past the form's width, which takes it out of
            ' view.
            Me.Label_Address.Left = (Me.Width - Me.Label_Address.Width - 20)
            Me.Label_AddressImage.Left = Me.Label_Address.Left - Me.Label_AddressImage.Width - 5
            Me.Textbox_Address.Left = (Me.Width + 5)
            Me.Label_AddressImage.Top = Me.Label_Address.Top - 1
        End If
    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Stays 0 for buttons that do not change the view, so the headline lookup below runs only
        ' for Preview (9), Browser2 (10) and Description (11).
        Dim intHeadlineToView As Integer = 0
        Try
            If e.Button.Tag Is "Preview" Then
                ' Pressing the button of the view that is already active (intButton) returns to
                ' intLastButton and shows that view. Otherwise the view switches to 9, 10 or 11.
                ' For example, pressing Preview while intButton is 9 goes back to the previous
                ' view.
                If intButton = 9 Then
                    intHeadlineToView = intLastButton
                    S_System_SwitchToolbarButtons(intLastButton)
                Else
                    S_System_SwitchToolbarButtons(9)
                    intHeadlineToView = 9
                End If
            ElseIf e.Button.Tag Is "Browser2" Then
                If intButton = 10 Then
                    intHeadlineToView = intLastButton
                    S_System_SwitchToolbarButtons(intLastButton)
                Else
                    S_System_SwitchToolbarButtons(10)
                    intHeadlineToView = 10
                End If
            ElseIf e.Button.Tag Is "Description" Then
                If intButton = 11 Then
                    intHeadlineToView = intLastButton
                    S_System_SwitchToolbarButtons(intLastButton)
                Else
                    S_System_SwitchToolbarButtons(11)
                    intHeadlineToView = 11
                End If
            ElseIf e.Button.Tag Is "Refresh" Then
                Me.AxWebBrowser_Preview.Refresh2()
            ElseIf e.Button.Tag Is "Back" Then
                ' Going back or forward without browser history raises an exception, which is
                ' ignored here.
                Try
                    Me.AxWebBrowser_Preview.GoBack()
                Catch
                End Try
            ElseIf e.Button.Tag Is "Next" Then
                Try
                    Me.AxWebBrowser_Preview.GoForward()
                Catch
                End Try
            ElseIf e.Button.Tag Is "Maximize" Then
                If boolMaximize = False Then
                    S_System_MaximizePreview()
                Else
                    S_System_MinimizePreview()
                End If
            ElseIf e.Button.Tag Is "Browser" Then
                Call MenuItem_H_OpenInBrowser_Click(sender, e)
            ElseIf e.Button.Tag Is "Help" Then
                Me.S_Preview_LoadHTMLFile(F_System_GetStartPage())
            End If
            ' The headline is looked up in the selected feed by the key in the first selected row.
            ' If no row is selected or no feed matches, the preview is loaded with Nothing.
            If intHeadlineToView > 0 Then
                Dim strLink As String
                If ListView_Headlines.SelectedItems IsNot Nothing Then
                    If ListView_Headlines.SelectedItems.Count > 0 Then
                        ' Column HEADLINE_MD5_SUBITEM holds the headline's key, used to find the
                        ' headline in the selected feed.
                        strLink = ListView_Headlines.SelectedItems(0).SubItems(HEADLINE_MD5_SUBITEM).Text
                    End If
                End If
                Dim selectedFeed As C_GetFeedData = F_Feeds_GetSelectedFeed()
                Dim headline As C_Headline = Nothing
                If Not strLink Is Nothing And Not selectedFeed Is Nothing Then
                    headline = selectedFeed.F_GetHeadline(strLink)
                End If
                Select Case intHeadlineToView
                    Case 9 'preview normal
                        If Not headline Is Nothing Then
                            S_Preview_LoadHTMLFile(headline.m_strURL)
                        Else
                            S_Preview_LoadHTMLFile(Nothing)
                        End If
                    Case 10
                        Call MenuItem_H_OpenInBrowser_Click(sender, e)
                    Case 11
                        If Not headline Is Nothing Then
                            ' The description view loads the HTML file given by the shared
                            ' F_HeadlineGetHTMLfile and passes it no headline.
                            S_Preview_LoadHTMLFile(C_Headline.F_HeadlineGetHTMLfile())
                        Else
                            S_Preview_LoadHTMLFile(Nothing)
                        End If
                End Select
            End If
        Catch ex As Exception

            ' The message includes the view number reached when the error occurred.
            MsgBox("Error: " & intHeadlineToView & " when pressing toolbar button " & e.Button.Tag & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub Splitter_Horizontal_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter_Horizontal.SplitterMoved
        ' The new list height is saved as a string before the other controls are fitted to it.
        C_RegistryEdit1.S_AddKeyValue("HeadlinesHeight", CStr(Me.ListView_Headlines.Height))
        C_RegistryEdit1.S_SaveKeys()
        S_System_SetControls()
    End Sub

    Private Sub Splitter_Vertical_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Splitter_Vertical.SplitterMoved
        ' The new tree width is saved as a string before the other controls are fitted to it.
        C_RegistryEdit1.S_AddKeyValue("FeedsWidth", CStr(Me.TreeView_Feeds.Width))
        C_RegistryEdit1.S_SaveKeys()
        S_System_SetControls()
    End Sub

#Region "System - Functions"
    ''' <summary>
    ''' Creates or opens the application's key under HKEY_CURRENT_USER. On a first run it adds the
    ''' executable to the Windows Run key so the program starts at logon. It then writes a default
    ''' for each option that has no value, and leaves values the user has already set unchanged.
    ''' </summary>
    Private Sub S_System_InitRegistry()
        Try
            Dim RegistryKey As Microsoft.Win32.RegistryKey
            RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Gartelor\RssReader")
            If Not RegistryKey Is Nothing Then
                ' GetValue with a default of True gives the string "True" when First is missing,
                ' so a missing First counts as a first run.
                If CStr(RegistryKey.GetValue("First", True)).Length = 0 Or CStr(RegistryKey.GetValue("First", True)) = "True" Then
                    'e voor Runnen van iets bij opstarten van windows.
                    Dim Runreg As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                    ' If the Run key is missing, it is created under CurrentVersion and then
                    ' opened again for writing.
                    If Runreg Is Nothing Then
                        Dim Microsoftreg As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\", True)
                        If Not Microsoftreg Is Nothing Then
                            Microsoftreg.CreateSubKey("Run").Close()
                            Microsoftreg.Close()
                            Runreg = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                        End If
                    End If
                    'set startup when pc starts
                    If Not Runreg Is Nothing Then
                        ' The Run entry is written only when it differs from the current
                        ' executable path, so an unchanged path causes no write.
                        Dim value As String = CStr(Runreg.GetValue(Application.ProductName, ""))
                        If Not value Is Nothing Then
                            If value <> Application.ExecutablePath Then
                                Runreg.SetValue(Application.ProductName, Application.ExecutablePath)
                            End If
                        End If
                        Runreg.Close()
                    End If
                End If
            End If

            ' A missing value comes back as the empty-string default, so only options with no
            ' value receive their defaults here.
            If CStr(RegistryKey.GetValue("StartMaximized", "")).Length = 0 Then
                RegistryKey.SetValue("StartMaximized", False)
            End If
            If CStr(RegistryKey.GetValue("CheckFeeds", "")).Length = 0 Then
                RegistryKey.SetValue("CheckFeeds", False)
            End If
            If CStr(RegistryKey.GetValue("CheckVersion", "")).Length = 0 Then
                RegistryKey.SetValue("CheckVersion", True)
            End If
            If CStr(RegistryKey.GetValue("WayToMinimize", "")).Length = 0 Then
                RegistryKey.SetValue("WayToMinimize", 0)
            End If
            If CStr(RegistryKey.GetValue("ShowTrayWarning", "")).Length = 0 Then
                RegistryKey.SetValue("ShowTrayWarning", True)
            End If
            If CStr(RegistryKey.GetValue("CheckUpdateTitle", "")).Length = 0 Then
                RegistryKey.SetValue("CheckUpdateTitle", False)
            End If
            If CStr(RegistryKey.GetValue("CheckPeriod", "")).Length = 0 Then
                RegistryKey.SetValue("CheckPeriod", 60)
            End If
            If CStr(RegistryKey.GetValue("StoragePeriod", "")).Length = 0 Then
                RegistryKey.SetValue("StoragePeriod", 30)
            End If
            ' On a first run ShowPopup is forced to 1 even if a value exists. Otherwise it is set
            ' only when missing.
            If CStr(RegistryKey.GetValue("First", True)).Length = 0 Or CStr(RegistryKey.GetValue("First", True)) = "True" Then
                RegistryKey.SetValue("ShowPopup", 1)
            Else
                If CStr(RegistryKey.GetValue("ShowPopup", "")).Length = 0 Then
                    RegistryKey.SetValue("ShowPopup", 1)
                End If
            End If
            If CStr(RegistryKey.GetValue("PopupPeriod", "")).Length = 0 Then
                RegistryKey.SetValue("PopupPeriod", 60)
            End If
            If CStr(RegistryKey.GetValue("ShowPopupG", "")).Length = 0 Then
                RegistryKey.SetValue("ShowPopupG", False)
            Else
                ' On a first run a stored ShowPopupG of True is reset to False, so popups start
                ' enabled.
                If CStr(RegistryKey.GetValue("First", True)).Length = 0 Or CStr(RegistryKey.GetValue("First", True)) = "True" Then
                    If CStr(RegistryKey.GetValue("ShowPopupG", False)) = "True" Then
                        RegistryKey.SetValue("ShowPopupG", False)
                    End If
                End If
            End If
            If CStr(RegistryKey.GetValue("Sound", "")).Length = 0 Then
                RegistryKey.SetValue("Sound", 0)
            End If

            If CStr(RegistryKey.GetValue("ProxyAuto", "")).Length = 0 Then
                RegistryKey.SetValue("ProxyAuto", True)
            End If
            If CStr(RegistryKey.GetValue("ProxyPort", "")).Length = 0 Then
                RegistryKey.SetValue("ProxyPort", 8080)
            End If
            If CStr(RegistryKey.GetValue("Browser", "")).Length = 0 Then
                RegistryKey.SetValue("Browser", 0)
            End If
            If CStr(RegistryKey.GetValue("BrowserStatus", "")).Length = 0 Then
                RegistryKey.SetValue("BrowserStatus", True)
            End If
            If CStr(RegistryKey.GetValue("StyleSheet", "")).Length = 0 Then
                RegistryKey.SetValue("StyleSheet", 0)
            End If
            If CStr(RegistryKey.GetValue("UseCustomStyleSheet", "")).Length = 0 Then
                RegistryKey.SetValue("UseCustomStyleSheet", False)
            End If
            If CStr(RegistryKey.GetValue("CustomStyleSheetFile", "")).Length = 0 Then
                RegistryKey.SetValue("CustomStyleSheetFile", "")
            End If

            ' First is written only when missing, so it stays True until other code clears it.
            If CStr(RegistryKey.GetValue("First", "")).Length = 0 Then
                RegistryKey.SetValue("First", True)
            End If
            RegistryKey.Close()

            'de shdocvw.dll installeren.
            Dim file As String = System.Windows.Forms.Application.StartupPath + "\shdocvw.dll"

            ' A shdocvw.dll found next to the executable is registered silently by its full path and
            ' deleted once that has ended, so this runs once per copy of the file. Failures are
            ' ignored so startup continues.
            If System.IO.File.Exists(file) Then
                Try
                    ' The file path is quoted so regsvr32 receives it as one argument even when it
                    ' contains spaces.
                    Process.Start("regsvr32", "/s """ & file & """").WaitForExit()
                    System.IO.File.Delete(file)
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
            ' Any registry failure stops the remaining defaults from being written.
            MsgBox("Error init registry " & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub S_Preview_CheckUpdateHTML()
        ' Only while First is True, every channel from ChannelEnumerator rebuilds its HTML file.
        If C_RegistryEdit1.getBooleanOption("First", True) Then
            Dim enumChannels As ChannelEnumerator = New ChannelEnumerator
            While enumChannels.MoveNext
                CType(enumChannels.Current, C_GetFeedData).F_FeedUpdateHTMLfile()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Offers to import feeds.xml from the program folder into the current feed list, then deletes
    ''' that file whether or not the user imported. This means the question appears at most once per
    ''' file.
    ''' </summary>
    Public Sub S_System_ImportOldFeeds()
        Dim strFeedsFile As String = Application.StartupPath & "\feeds.xml"
        Dim doc As Xml.XmlDocument = New Xml.XmlDocument
        Try
            doc.Load(strFeedsFile)
        Catch ex As Exception
            ' A missing or unreadable feeds.xml ends the import silently, with no prompt.
            Exit Sub
        End Try
        If MsgBox("Database Format changed. Do you want to import old feeds?", MsgBoxStyle.YesNo, "RssReader - import") = MsgBoxResult.Yes Then
            Dim colFeeds As Xml.XmlNodeList = doc.SelectNodes("//feeds")
            For intFeed As Integer = 0 To colFeeds.Count - 1
                Dim element As Xml.XmlNode = colFeeds(intFeed)
                'Add the feed
                Dim MyFeedData As C_GetFeedData = New C_GetFeedData()
                MyFeedData.m_strTitle = Common.F_GetSubNodeText(element, "feedtitle", Nothing)
                MyFeedData.F_SetURL(Common.F_GetSubNodeText(element, "feedlink", Nothing))
                MyFeedData.m_strDescription = Common.F_GetSubNodeText(element, "feedDescription", Nothing)
                Dim strIsActive As String = Common.F_GetSubNodeText(element, "feedactive", Nothing)
                ' feedactive is applied only when it has text. Otherwise m_bActive keeps the value
                ' set by the C_GetFeedData constructor.
                If strIsActive.Length > 0 Then
                    MyFeedData.m_bActive = CBool(strIsActive)
                End If
                MyFeedData.m_strLastUpdate = Common.F_GetSubNodeText(element, "feedLastUpdate", Nothing)
                ' A feed is added only when both its title and URL are non-empty and no existing
                ' feed has that URL. A URL repeated in the old file is therefore added once.
                If MyFeedData.m_strTitle.Length > 0 And MyFeedData.F_GetFeedURL.Length > 0 And Common.C_FeedEdit1.F_GetFeedWithURL(MyFeedData.F_GetFeedURL) Is Nothing Then
                    Common.C_FeedEdit1.F_AddFeed(MyFeedData)
                End If
            Next
        End If
        'Try to delete old feeds file
        Try
            If IO.File.Exists(strFeedsFile) Then
                ' The old file is deleted whatever the user answered, and a failed delete shows an
                ' error message.
                IO.File.Delete(strFeedsFile)
            End If
        Catch ex As Exception
            MsgBox("Can't delete old database" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

End Class
