' Keeps the main window's layout, menus and saved view options in step with the user's choices,
' and supplies shared helpers for paths, proxy settings and URL parsing. S_System_SetControls is
' the central layout pass. Each Hide, Restore, Maximize or Minimize routine flips a menu check or
' flag, writes the option through Common.C_RegistryEdit1 (S_AddKeyValue, then S_SaveKeys), resizes
' a pane, and then calls S_System_SetControls to realign the status bar, progress bar, address bar
' and filters. The routines share the form-level flags boolMaximized, boolHidePreview,
' boolMaximize, boolLoadHeadlines and boolFeedExist. The three Update*Menu routines pick the
' tree's context menu and enable menu items for a root, group or feed selection.
#Region " Imports "
Imports System.Net
Imports System.Web
Imports System.Windows
Imports System.IO
#End Region

Partial Public Class Form_Main
    Inherits System.Windows.Forms.Form

#Region " System code "
    ' SYSTEM CODE
    Public Sub S_System_SetControls()

        ' The whole layout pass is skipped while minimized, so sizes read from a minimized window
        ' are never applied and the saved WindowMaximized value is not overwritten by the
        ' minimized state.
        If Me.WindowState <> FormWindowState.Minimized Then
            ' Cache WindowState

            If Me.WindowState = FormWindowState.Maximized Then
                ' Main window is maximized
                If Not boolMaximized Then
                    ' Cache WindowState
                    Common.C_RegistryEdit1.S_AddKeyValue("WindowMaximized", True)
                    ' boolMaximized caches the last saved state, so the option is written only
                    ' when the window crosses between maximized and normal, not on every resize.
                    Common.C_RegistryEdit1.S_SaveKeys()
                    ' Set after the save, so the next call in the same state does nothing here.
                    boolMaximized = True
                End If
            Else
                ' Main window is NOT maximized
                If boolMaximized Then
                    ' This is the mirror transition, maximized back to normal, and it is saved
                    ' once in the same way.
                    Common.C_RegistryEdit1.S_AddKeyValue("WindowMaximized", False)
                    Common.C_RegistryEdit1.S_SaveKeys()
                    boolMaximized = False
                End If
            End If

            ' Align status bar
            If TreeView_Feeds.Width > Me.StatBar.MinWidth Then
                ' The status bar panel follows the feed tree's width but never drops below its
                ' MinWidth. For example, a tree 150 wide with MinWidth 200 gives 200.
                StatBar.Width = TreeView_Feeds.Width
            Else
                StatBar.Width = StatBar.MinWidth
            End If
            If ListView_Headlines.Width > StatusText.MinWidth Then
                ' The text panel follows the headline list's width, with the same floor at its own
                ' MinWidth.
                StatusText.Width = ListView_Headlines.Width
            Else
                StatusText.Width = StatusText.MinWidth
            End If

            ' If we hid the preview, still allow vertical resize
            If boolHidePreview Then
                ' With the preview hidden, the list takes the tree's height less the toolbar and
                ' spacing, so it fills the column as the window is resized vertically.
                ListView_Headlines.Height = TreeView_Feeds.Height - ToolBar.Height - CONTROLS_SPACE
            End If

            'MOD 03262004 - start
            ' Align progress bar
            Progressbar1.Width = TreeView_Feeds.Width
            ' The progress bar sits 2 pixels below the top of the status bar's parent and spans
            ' the rest of its height, with the same width as the feed tree.
            Progressbar1.Height = StatBar.Parent.Height - 2
            Progressbar1.Location = New Point(0, 2)
            'MOD 03262004 - stop

            ' Align address bar tools on right side
            Textbox_Address.Left = Me.Width - Textbox_Address.Width - 15
            ' This first places the textbox 15 pixels from the form's right edge and the label 5
            ' pixels left of it. The Tag branch below then repositions both.
            Label_Address.Left = Textbox_Address.Left - Label_Address.Width - 5

            ' Align Address bar
            Textbox_Address.Top = ToolBar1.Top + 3
            Label_Address.Top = Textbox_Address.Top + 3
            ' Set width of textbox to fill whole place

            If CInt(Label_AddressImage.Tag) = 1 Then
                ' Shown!
                Label_AddressImage.Image = ImageList_Address.Images(1)
                ' When Tag is 1, the order from left to right is image, label, textbox, and the
                ' textbox stretches to 15 pixels short of the form's right edge. For example,
                ' image at 250 width 16 puts the label at 271. A label 50 wide puts the textbox at
                ' 326, and a form 800 wide gives it width 459.
                Label_Address.Left = Label_AddressImage.Left + Label_AddressImage.Width + 5
                Textbox_Address.Left = Label_Address.Left + Label_Address.Width + 5
                Textbox_Address.Width = Me.Width - Textbox_Address.Left - 15
                Label_AddressImage.Top = Label_Address.Top - 1
            Else
                ' Hidden
                Label_AddressImage.Image = ImageList_Address.Images(0)
                ' Any Tag value other than 1 is normalised to 0 here. The label and image are
                ' packed against the right edge, and the textbox Left is set to the form width,
                ' which places it past the visible area.
                Label_AddressImage.Tag = 0
                Label_Address.Left = Me.Width - Label_Address.Width - 20
                Label_AddressImage.Left = Label_Address.Left - Label_AddressImage.Width - 5
                Textbox_Address.Left = Me.Width
                Label_AddressImage.Top = Label_Address.Top - 1
            End If

            ' Align image
            If Label_AddressImage.Left < ToolBar1.Left + 250 Then
                ' The image is never placed closer than 250 pixels to the toolbar's left edge.
                ' When the address box is shown, it is always pinned exactly there.
                Label_AddressImage.Left = ToolBar1.Left + 250
            Else
                If CInt(Label_AddressImage.Tag) = 1 Then
                    Label_AddressImage.Left = ToolBar1.Left + 250
                End If
            End If
            ' Align label
            If Label_Address.Left < ToolBar1.Left + 250 Then
                ' The label gets the same 250-pixel floor, so it cannot overlap the toolbar
                ' buttons.
                Label_Address.Left = ToolBar1.Left + 250
            End If

            If CInt(Label_AddressImage.Tag) = 1 Then
                ' When shown, the textbox width is capped so that image offset, image width,
                ' textbox and a 150-pixel margin fit in ToolBar1. For example, a toolbar 800 wide
                ' with the image at offset 250 and width 16 caps the textbox at 800-250-16-150 =
                ' 384.
                If ToolBar1.Width > Label_AddressImage.Left - ToolBar1.Left + Label_AddressImage.Width + Textbox_Address.Width + 150 Then
                    Textbox_Address.Width = ToolBar1.Width - (Label_AddressImage.Left - ToolBar1.Left) - Label_AddressImage.Width - 150
                End If
            End If

            ' Resize filters, if necessary
            If MenuItem_MV_Feeds.Checked = True Then

                ' The filter layout below runs only while the feeds pane is shown
                ' (MenuItem_MV_Feeds checked).
                Dim rect As Rectangle
                Dim intNewX As Integer
                Dim intNewY As Integer
                Dim intNewWidth As Integer
                Dim intOffset As Integer

                rect = ToolBar.Buttons(ToolBar.Buttons.Count - 1).Rectangle
                intNewX = rect.X + rect.Width + CONTROLS_SPACE
                ' intNewY holds the form's width and serves as the right-hand limit for the filter
                ' group.
                intNewY = Me.Width
                ' The filters start where the feed tree ends. intOffset is the width of the whole
                ' group, from the type label's left edge to the keyword box's right edge, plus
                ' spacing.
                intNewWidth = TreeView_Feeds.Left + TreeView_Feeds.Width
                intOffset = (TextBox_Keyword.Left + TextBox_Keyword.Width) - _
                             Label_TypeFilter.Left + CONTROLS_SPACE

                ' If the group would run past the form's width, it is shifted left to end there.
                ' For example, with a form 800 wide, a tree ending at 600 and an offset of 300,
                ' 900 exceeds 800, so the group starts at 500.
                If intNewWidth + intOffset > intNewY Then
                    intNewWidth = intNewY - intOffset
                End If

                ' A floor of 260 pixels past the toolbar's left edge keeps the filters clear of
                ' the toolbar buttons, even if the group then overflows on a narrow form.
                If intNewWidth < ToolBar.Left + 260 Then intNewWidth = ToolBar.Left + 260

                ' The six controls are moved only when the start position actually changes,
                ' avoiding redundant moves on every resize.
                If intNewWidth <> Label_TypeFilter.Left Then

                    Label_TypeFilter.Left = intNewWidth

                    ' Each control is chained off the previous one's right edge: 3 pixels after
                    ' the type label, 8 pixels before each following label, and flush after the
                    ' date and keyword labels.
                    ComboBox_TypeFilter.Left = Label_TypeFilter.Left + Label_TypeFilter.Width + 3
                    Label_DateFilter.Left = ComboBox_TypeFilter.Left + ComboBox_TypeFilter.Width + 8
                    ComboBox_DateFilter.Left = Label_DateFilter.Left + Label_DateFilter.Width + 0
                    Label_Keyword.Left = ComboBox_DateFilter.Left + ComboBox_DateFilter.Width + 8
                    TextBox_Keyword.Left = Label_Keyword.Left + Label_Keyword.Width + 0

                End If

                ' The toolbar's visibility is re-synced with its menu check here, but only on this
                ' feeds-shown path.
                If MenuItem_MV_Toolbar.Checked = True Then
                    ToolBar.Visible = True
                Else
                    ToolBar.Visible = False
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Stages all five column widths first, then writes them with a single S_SaveKeys.
    ''' </summary>
    Private Sub S_System_SaveFormSizesToRegistry()

        ' Save column widths
        Common.C_RegistryEdit1.S_AddKeyValue("LVDateWidth", ColumnHeader_ReceivedDates.Width)
        Common.C_RegistryEdit1.S_AddKeyValue("LVPubDateWidth", ColumnHeader_PublishedDates.Width)
        Common.C_RegistryEdit1.S_AddKeyValue("LVAuthorWidth", ColumnHeader_Author.Width)
        Common.C_RegistryEdit1.S_AddKeyValue("LVCommentsWidth", ColumnHeader_Comments.Width)
        Common.C_RegistryEdit1.S_AddKeyValue("LVHeadlineWidth", ColumnHeader_Headlines.Width)
        Common.C_RegistryEdit1.S_SaveKeys()

    End Sub

    ''' <summary>
    ''' Toggles visibility of the six filter controls and also enables or disables the three filter
    ''' menu items. Hidden filters therefore also lose their menu entries.
    ''' </summary>
    Private Sub S_System_ShowFilters(ByVal bool As Boolean)

        Label_DateFilter.Visible = bool
        ComboBox_DateFilter.Visible = bool
        Label_Keyword.Visible = bool
        TextBox_Keyword.Visible = bool
        Label_TypeFilter.Visible = bool
        ComboBox_TypeFilter.Visible = bool

        MenuItem_MG_TypeFilter.Enabled = bool
        MenuItem_MG_DateFilter.Enabled = bool
        MenuItem_MG_KeywordFilter.Enabled = bool

    End Sub

    ''' <summary>
    ''' Same controls as S_System_ShowFilters, but it changes Enabled instead of Visible. The
    ''' Update*Menu routines compare MenuItem_MG_TypeFilter.Enabled with boolFeedExist to decide
    ''' whether to call this.
    ''' </summary>
    Private Sub S_System_DisableFilters(ByVal bool As Boolean)

        Label_DateFilter.Enabled = bool
        ComboBox_DateFilter.Enabled = bool
        Label_Keyword.Enabled = bool
        TextBox_Keyword.Enabled = bool
        Label_TypeFilter.Enabled = bool
        ComboBox_TypeFilter.Enabled = bool

        MenuItem_MG_TypeFilter.Enabled = bool
        MenuItem_MG_DateFilter.Enabled = bool
        MenuItem_MG_KeywordFilter.Enabled = bool

    End Sub

    'MOD 03252004 - start
    Private Sub S_System_HideToolbar()
        ' UnCheck the menu
        MenuItem_MV_Toolbar.Checked = False

        ' The filters live on the toolbar row, so they are hidden with it.
        S_System_ShowFilters(False)

        ' Save option
        Common.C_RegistryEdit1.S_AddKeyValue("HideToolbar", "False")
        ' The stored string is "False" when the toolbar is hidden and "True" when it is restored,
        ' and the other Hide/Restore pairs follow the same convention.
        Common.C_RegistryEdit1.S_SaveKeys()
        ' Reload constrolss
        S_System_SetControls()

        ' Shifted only after S_System_SetControls, because that pass resets the address controls
        ' to ToolBar1.Top + 3 and would undo an earlier shift.
        Label_Address.Top -= ToolBar.Height
        Label_AddressImage.Top -= ToolBar.Height
        Textbox_Address.Top -= ToolBar.Height

    End Sub
    'MOD 03252004 - stop

    'MOD 03252004 - start
    Private Sub S_System_HideFeeds(Optional ByVal bChangeOption As Boolean = True)
        ' UnCheck the menu
        If bChangeOption Then
            ' With bChangeOption False (as S_System_MaximizePreview passes), the pane is collapsed
            ' without touching the menu check or the saved option, so S_System_RestoreFeeds(False)
            ' can bring it back.
            MenuItem_MV_Feeds.Checked = False
            ' Save option
            Common.C_RegistryEdit1.S_AddKeyValue("HideFeeds", "False")
            Common.C_RegistryEdit1.S_SaveKeys()
        End If
        ' boolLoadHeadlines is raised only for the duration of the width change and cleared right
        ' after it.
        boolLoadHeadlines = True
        ' Hide the feeds
        TreeView_Feeds.Width = 0
        boolLoadHeadlines = False
        ' Reload constrolss
        S_System_SetControls()
    End Sub
    'MOD 03252004 - stop

    Private Sub S_System_HideHeadlines(Optional ByVal bChangeOption As Boolean = True)
        ' UnCheck the menu
        If bChangeOption Then
            ' Save option
            Common.C_RegistryEdit1.S_AddKeyValue("HideHeadlines", "False")
            ' This routine never changes MenuItem_MV_Headlines.Checked itself.
            Common.C_RegistryEdit1.S_SaveKeys()
        End If
        ' With bChangeOption True, the list is hidden only if the menu check is already cleared.
        ' With False, it is always collapsed as a temporary hide.
        If Not MenuItem_MV_Headlines.Checked Or Not bChangeOption Then
            boolLoadHeadlines = True
            ' Hide the headlines
            ListView_Headlines.Height = 0
            boolLoadHeadlines = False
            ' Reload constrolss
            S_System_SetControls()
        End If
    End Sub

    Private Sub S_System_HidePreview()
        ' UnCheck the menu
        MenuItem_MV_Preview.Checked = False
        ' Save option
        Common.C_RegistryEdit1.S_AddKeyValue("HidePreview", "False")
        Common.C_RegistryEdit1.S_SaveKeys()
        ' Enable Vertical Resize
        ListView_Headlines.Height = TreeView_Feeds.Height - ToolBar.Height - CONTROLS_SPACE
        boolHidePreview = True
        ' Reload constrolss
        S_System_SetControls()
    End Sub

    Private Sub S_System_HideStatusBar()
        ' UnCheck the menu
        MenuItem_MV_StatusBar.Checked = False
        ' Save option
        Common.C_RegistryEdit1.S_AddKeyValue("HideStatusBar", "False")
        Common.C_RegistryEdit1.S_SaveKeys()
        ' Hide the status bar
        StatusBar1.Visible = False
        ' Reload constrolss
        S_System_SetControls()
    End Sub

    Private Sub S_System_MinimizePreview()
        ' The menu caption flips to offer the opposite action, and boolMaximize records the
        ' current preview state.
        MenuItem_MV_MaximizePreviewWindow.Text = "&Maximize preview window"
        boolMaximize = False
        ' Save option
        Common.C_RegistryEdit1.S_AddKeyValue("MaximizePreview", "False")
        Common.C_RegistryEdit1.S_SaveKeys()
        ' Restore other controls
        S_System_RestoreHeadlines(False)
        S_System_RestoreFeeds(False)
        ' Reload constrolss
        S_System_SetControls()
    End Sub

    Private Sub S_System_RestoreToolbar()
        ' Check the menu
        MenuItem_MV_Toolbar.Checked = True
        ' Save option
        Common.C_RegistryEdit1.S_AddKeyValue("HideToolbar", "True")
        Common.C_RegistryEdit1.S_SaveKeys()
        ' Reload constrolss
        S_System_SetControls()

        ' The order is the reverse of S_System_HideToolbar: the layout pass places the address
        ' controls, then they are pushed down by the toolbar height and the filters reappear.
        Label_Address.Top += ToolBar.Height
        Label_AddressImage.Top += ToolBar.Height
        Textbox_Address.Top += ToolBar.Height
        S_System_ShowFilters(True)

    End Sub

    Private Sub S_System_RestoreFeeds(Optional ByVal bChangeOption As Boolean = True)
        ' Save option
        If bChangeOption Then
            ' Only a permanent restore re-checks the menu. A temporary restore relies on the check
            ' left from before the pane was collapsed.
            MenuItem_MV_Feeds.Checked = True
            Common.C_RegistryEdit1.S_AddKeyValue("HideFeeds", "True")
            Common.C_RegistryEdit1.S_SaveKeys()
        End If
        ' Look if the menu is checked = check if feeds are visible
        If MenuItem_MV_Feeds.Checked Then
            boolLoadHeadlines = True
            ' To prevent crappy update when width change
            TreeView_Feeds.Width = Common.C_RegistryEdit1.getIntOption("FeedsWidth", 208)
            boolLoadHeadlines = False
        End If
        ' Reload constrolss
        S_System_SetControls()
    End Sub

    ' MOD 03252004 - Beta 7 - start
    Public Sub S_System_RestoreHeadlines(Optional ByVal bChangeOption As Boolean = True)
        ' Unlike S_System_RestoreFeeds, this never sets the menu check, and the layout pass runs
        ' only when the check is set, inside the boolLoadHeadlines window.
        If bChangeOption Then
            Common.C_RegistryEdit1.S_AddKeyValue("HideHeadlines", "True")
            Common.C_RegistryEdit1.S_SaveKeys()
        End If
        ' Look if the menu is checked = check if headlines are visible
        If MenuItem_MV_Headlines.Checked Then
            ' The saved height defaults to 128 here, while S_System_RestorePreview uses 125 for
            ' the same key.
            boolLoadHeadlines = True
            ' Set the size
            ListView_Headlines.Height = Common.C_RegistryEdit1.getIntOption("HeadlinesHeight", 128)
            ' Reload constrolss
            S_System_SetControls()
            boolLoadHeadlines = False
        End If
    End Sub
    ' MOD 03252004 - Beta 7 - stop

    Private Sub S_System_RestorePreview()
        ' Check the menu
        MenuItem_MV_Preview.Checked = True
        ' Save option
        Common.C_RegistryEdit1.S_AddKeyValue("HidePreview", "True")
        Common.C_RegistryEdit1.S_SaveKeys()
        ' The list gets back its saved height, giving the preview area the remaining space.
        ListView_Headlines.Height = Common.C_RegistryEdit1.getIntOption("HeadlinesHeight", 125)
        boolHidePreview = False
        ' Reload constrolss
        S_System_SetControls()
    End Sub

    Private Sub S_System_RestoreStatusBar()
        ' Check the menu
        MenuItem_MV_StatusBar.Checked = True
        ' Save option
        Common.C_RegistryEdit1.S_AddKeyValue("HideStatusBar", "True")
        Common.C_RegistryEdit1.S_SaveKeys()
        ' Show the status bar
        StatusBar1.Visible = True
        ' Reload constrolss
        S_System_SetControls()
    End Sub

    Private Sub S_System_MaximizePreview()
        ' The headlines and feeds are collapsed with bChangeOption False, so their menu checks and
        ' saved options survive for S_System_MinimizePreview to restore from.
        MenuItem_MV_MaximizePreviewWindow.Text = "&Minimize preview window"
        boolMaximize = True
        ' Save option
        Common.C_RegistryEdit1.S_AddKeyValue("MaximizePreview", "True")
        Common.C_RegistryEdit1.S_SaveKeys()
        ' Hide other controls
        S_System_HideHeadlines(False)
        S_System_HideFeeds(False)
        ' Reload constrolss
        S_System_SetControls()
    End Sub

    Private Sub S_System_SetProgressBar(ByVal nPerc As Integer, Optional ByVal nMin As Integer = -1, Optional ByVal nMax As Integer = -1)
        ' Passing -1 (the default) or any negative value leaves that bound unchanged.
        If nMin >= 0 Then Progressbar1.Minimum = nMin
        If nMax >= 0 Then Progressbar1.Maximum = nMax

        ' nPerc is checked against 0..100, not against the bar's own bounds. The WinForms
        ' ProgressBar rejects a Value outside Minimum..Maximum, so callers that change the bounds
        ' must keep nPerc inside them.
        If nPerc >= 0 And nPerc <= 100 Then
            Progressbar1.Value = nPerc
        Else
            Progressbar1.Value = 0
        End If
    End Sub

    ' REVISED 02252004 - start
    Private Sub S_System_SetProgressBarBounds(ByVal nMin As Integer, ByVal nMax As Integer)
        ' The bounds are set in a fixed order, minimum first, then maximum.
        Progressbar1.Minimum = nMin
        Progressbar1.Maximum = nMax
    End Sub
    ' REVISED 02252004 - stop

    Public Shared Sub S_System_FlushMemory()

        C_System_MemoryManagement.FlushMemory()

    End Sub

    Public Sub S_System_MinimizeToSystemTray(ByVal boolSupressSystemTrayWarning As Boolean)

        ' Remove main winfmow from taskbar
        Me.Hide()
        ' Set form to hide
        Me.Visible = False
        ' If wanted, show warning
        If boolSupressSystemTrayWarning Then
            ' The warning is shown only when the argument is True and the ShowTrayWarning option
            ' is True, which is its default.
            If Common.C_RegistryEdit1.getBooleanOption("ShowTrayWarning", True) = True Then
                ' Any earlier warning form held in this field is closed first, so this routine
                ' never leaves two of them open.
                If Not FormSystemTrayWarning Is Nothing Then
                    FormSystemTrayWarning.Close()
                    FormSystemTrayWarning = Nothing
                End If

                FormSystemTrayWarning = New Form_SystemTrayWarning
                FormSystemTrayWarning.Show()
            End If
        End If
        ' Save status to file
        Common.C_RegistryEdit1.S_AddKeyValue("Maximized", False)
        ' This writes the "Maximized" key, which is separate from the "WindowMaximized" key used
        ' by the layout pass.
        Common.C_RegistryEdit1.S_SaveKeys()

        ' Flush memory
        Timer_FlushMemory.Enabled = True
        ' Stop followed by Start restarts the interval, so the flush tick comes a full interval
        ' after the latest minimize.
        Timer_FlushMemory.Stop()
        Timer_FlushMemory.Start()

    End Sub

    Private Sub S_System_SwitchToolbarButtons(ByVal intButtonIndex As Integer)

        ' Find pressed button
        Select Case intButtonIndex
            ' Buttons 9, 10 and 11 act as a radio group: exactly one stays pushed, intLastButton
            ' keeps the previous choice, and HeadlineMode stores the mode. Any other index changes
            ' nothing, but S_SaveKeys still runs.
            Case 9
                ToolBar1.Buttons.Item(9).Pushed = True
                ToolBar1.Buttons.Item(10).Pushed = False
                ToolBar1.Buttons.Item(11).Pushed = False
                intLastButton = intButton
                intButton = 9

                Common.C_RegistryEdit1.S_AddKeyValue("HeadlineMode", MODE_PREVIEW)

            Case 10
                ToolBar1.Buttons.Item(9).Pushed = False
                ToolBar1.Buttons.Item(10).Pushed = True
                ToolBar1.Buttons.Item(11).Pushed = False
                intLastButton = intButton
                intButton = 10

                Common.C_RegistryEdit1.S_AddKeyValue("HeadlineMode", MODE_BROWSER)

            Case 11
                ToolBar1.Buttons.Item(9).Pushed = False
                ToolBar1.Buttons.Item(10).Pushed = False
                ToolBar1.Buttons.Item(11).Pushed = True
                intLastButton = intButton
                intButton = 11

                Common.C_RegistryEdit1.S_AddKeyValue("HeadlineMode", MODE_DESCRIPTION)

        End Select

        Common.C_RegistryEdit1.S_SaveKeys()

    End Sub

    Private Sub S_System_UpdateRootMenu()

        ' The tree's context menu is swapped before the items are enabled, so right-clicking the
        ' root shows the root menu.
        TreeView_Feeds.ContextMenu = ContextMenu_Root
        S_System_UpdateMenuToolbar()

        'DONE: If a feed exists then enable all items
        'We want to avoid enabling always filters when there are no feeds
        If MenuItem_MG_TypeFilter.Enabled <> boolFeedExist Then
            ' The filters are toggled only when the type-filter menu item's state disagrees with
            ' boolFeedExist, which avoids redundant enable calls.
            S_System_DisableFilters(boolFeedExist)
        End If

        'Always disable
        MenuItem_MG_Headlines.Enabled = False
        MenuItem_MT_OpenInBrowser.Enabled = False
        MenuItem_MT_EmailToFriend.Enabled = False

        ' With feeds present, the "all" actions are enabled and the per-item actions stay
        ' disabled. Without feeds, the next block disables everything. The two blocks are mutually
        ' exclusive.
        If boolFeedExist = True Then
            MenuItem_MF_Print.Enabled = True
            MenuItem_MF_GetAllNewHeadlines.Enabled = True
            MenuItem_ME_Clear.Enabled = True
            MenuItem_ME_Delete.Enabled = True

            'Always disable
            MenuItem_ME_MarkAsRead.Enabled = False
            MenuItem_ME_MarkAsUnread.Enabled = False
            MenuItem_ME_MarkAllAsRead.Enabled = True
            MenuItem_ME_MarkAllAsUnread.Enabled = True

            MenuItem_ME_Move.Enabled = False

            'always disable
            MenuItem_ME_Rename.Enabled = False
            MenuItem_ME_MarkAsImportant.Enabled = False

            MenuItem_R_GetAllNewHeadlines.Enabled = True
            MenuItem_R_MarkAllAsRead.Enabled = True
            MenuItem_R_MarkAllAsUnread.Enabled = True
            MenuItem_R_ClearAllHistory.Enabled = True
            MenuItem_R_DeleteAll.Enabled = True
        End If

        'If a feed doesn't exist then disable certains items
        If boolFeedExist = False Then
            MenuItem_MF_Print.Enabled = False
            MenuItem_MF_GetAllNewHeadlines.Enabled = False
            MenuItem_ME_Clear.Enabled = False
            MenuItem_ME_Delete.Enabled = False

            'Always disable
            MenuItem_ME_MarkAsRead.Enabled = False
            MenuItem_ME_MarkAsUnread.Enabled = False
            MenuItem_ME_MarkAllAsRead.Enabled = False
            MenuItem_ME_MarkAllAsUnread.Enabled = False

            MenuItem_ME_Move.Enabled = False

            'Always disable
            MenuItem_ME_Rename.Enabled = False
            MenuItem_ME_MarkAsImportant.Enabled = False

            MenuItem_R_GetAllNewHeadlines.Enabled = False
            MenuItem_R_MarkAllAsRead.Enabled = False
            MenuItem_R_MarkAllAsUnread.Enabled = False
            MenuItem_R_ClearAllHistory.Enabled = False
            MenuItem_R_DeleteAll.Enabled = False
        End If

    End Sub

    Private Sub S_System_UpdateGroupMenu()

        ' The group context menu is attached first. Items that need feed content then follow
        ' boolFeedExist, while Delete, Rename and Delete All are enabled regardless.
        TreeView_Feeds.ContextMenu = ContextMenu_Group
        S_System_UpdateMenuToolbar()

        'DONE: If a feed exists then enable all items
        'We want to avoid enabling always filters when there are no feeds
        If MenuItem_MG_TypeFilter.Enabled <> boolFeedExist Then
            S_System_DisableFilters(boolFeedExist)
        End If

        If boolFeedExist = True Then
            MenuItem_MF_Print.Enabled = True
            MenuItem_MF_GetAllNewHeadlines.Enabled = True
            MenuItem_ME_Clear.Enabled = True
        Else
            MenuItem_MF_Print.Enabled = False
            MenuItem_MF_GetAllNewHeadlines.Enabled = False
            MenuItem_ME_Clear.Enabled = False
        End If

        MenuItem_ME_Delete.Enabled = True

        'Always disable
        MenuItem_ME_MarkAsRead.Enabled = False
        MenuItem_ME_MarkAsUnread.Enabled = False

        If boolFeedExist = True Then
            MenuItem_ME_MarkAllAsRead.Enabled = True
            MenuItem_ME_MarkAllAsUnread.Enabled = True
        Else
            MenuItem_ME_MarkAllAsRead.Enabled = False
            MenuItem_ME_MarkAllAsUnread.Enabled = False
        End If

        MenuItem_ME_Move.Enabled = False
        MenuItem_ME_Rename.Enabled = True

        'Always disable
        MenuItem_ME_MarkAsImportant.Enabled = False
        MenuItem_MG_Headlines.Enabled = False

        'Always disable
        MenuItem_MT_OpenInBrowser.Enabled = False
        MenuItem_MT_EmailToFriend.Enabled = False

        If boolFeedExist = True Then
            MenuItem_R_GetAllNewHeadlines.Enabled = True
            MenuItem_R_MarkAllAsRead.Enabled = True
            MenuItem_R_MarkAllAsUnread.Enabled = True
            MenuItem_R_ClearAllHistory.Enabled = True
        Else
            MenuItem_R_GetAllNewHeadlines.Enabled = False
            MenuItem_R_MarkAllAsRead.Enabled = False
            MenuItem_R_MarkAllAsUnread.Enabled = False
            MenuItem_R_ClearAllHistory.Enabled = False
        End If

        MenuItem_R_DeleteAll.Enabled = True

        If boolFeedExist = True Then
            MenuItem_G_GetNewGroupHeadlines.Enabled = True
            MenuItem_G_MarkGroupAsRead.Enabled = True
            MenuItem_G_MarkGroupAsUnread.Enabled = True
            MenuItem_G_ClearGroupHistory.Enabled = True
        Else
            MenuItem_G_GetNewGroupHeadlines.Enabled = False
            MenuItem_G_MarkGroupAsRead.Enabled = False
            MenuItem_G_MarkGroupAsUnread.Enabled = False
            MenuItem_G_ClearGroupHistory.Enabled = False
        End If

    End Sub

    Public Sub S_System_UpdateFeedMenu()

        ' A feed selection enables its items without consulting boolFeedExist, except for the
        ' filter toggle. Move, Rename and the headlines menu are enabled only here.
        S_System_UpdateMenuToolbar()

        'We want to avoid enabling always filters when there are no feeds
        If MenuItem_MG_TypeFilter.Enabled <> boolFeedExist Then
            S_System_DisableFilters(boolFeedExist)
        End If

        TreeView_Feeds.ContextMenu = ContextMenu_Feed
        MenuItem_MF_Print.Enabled = True
        MenuItem_MF_GetAllNewHeadlines.Enabled = True
        MenuItem_ME_Clear.Enabled = True
        MenuItem_ME_Delete.Enabled = True

        'Disable certain menues
        MenuItem_ME_MarkAsRead.Enabled = False
        MenuItem_ME_MarkAsUnread.Enabled = False
        MenuItem_ME_MarkAllAsRead.Enabled = True
        MenuItem_ME_MarkAllAsUnread.Enabled = True
        MenuItem_ME_Move.Enabled = True
        MenuItem_ME_Rename.Enabled = True
        MenuItem_ME_MarkAsImportant.Enabled = False

        MenuItem_MG_Headlines.Enabled = True
        MenuItem_MT_OpenInBrowser.Enabled = False
        MenuItem_MT_EmailToFriend.Enabled = False

        MenuItem_R_GetAllNewHeadlines.Enabled = True
        MenuItem_R_MarkAllAsRead.Enabled = True
        MenuItem_R_MarkAllAsUnread.Enabled = True
        MenuItem_R_ClearAllHistory.Enabled = True
        MenuItem_R_DeleteAll.Enabled = True

        MenuItem_G_GetNewGroupHeadlines.Enabled = True
        MenuItem_G_MarkGroupAsRead.Enabled = True
        MenuItem_G_MarkGroupAsUnread.Enabled = True
        MenuItem_G_ClearGroupHistory.Enabled = True

    End Sub

    Public Shared Function F_System_GetApplicationPath(Optional ByVal WithSlash As Boolean = False) As String
        Dim strPath As String

        ' A trailing backslash is added or removed to match WithSlash. For example, a startup
        ' folder D:\Reader becomes D:\Reader\ with the flag and stays D:\Reader without it.
        strPath = Application.StartupPath
        If WithSlash Then
            If Not strPath.EndsWith("\") Then
                strPath &= "\"
            End If
        Else
            If strPath.EndsWith("\") Then
                strPath = Strings.Left(strPath, Len(strPath) - 1)
            End If
        End If

        Return strPath
    End Function

    Private Shared Function F_System_GetStoragePath() As String

        ' The storage file name is appended to the startup folder with a fixed backslash, without
        ' the trailing-slash check used above.
        Return Application.StartupPath & "\storage.xml"

    End Function

    Private Function F_System_GetStartPage() As String

        ' Builds on the WithSlash form, so the relative part can start directly with the folder
        ' name.
        Return Form_Main.F_System_GetApplicationPath(True) & "HTML\startpage.htm"

    End Function

    Public Shared Function F_System_GetProxy(ByVal strURL As String) As WebProxy

        Dim myProxy As WebProxy
        Dim strUser As String
        Dim strPassword As String

        ' If the Proxy option is enabled
        If Common.C_RegistryEdit1.getBooleanOption("Proxy", False) = True Then
            ' With the Proxy option off, Nothing is returned. When it is on, a proxy is first
            ' built from ProxyAddress and ProxyPort, with port 8080 by default.
            Try
                ' Get info
                myProxy = New WebProxy( _
                    Common.C_RegistryEdit1.getStringOption("ProxyAddress", ""), _
                    Common.C_RegistryEdit1.getIntOption("ProxyPort", 8080))
                ' Check for autentication
                If Common.C_RegistryEdit1.getBooleanOption("ProxyAuto", True) = False Then
                    ' Credentials are added only in manual mode with ProxyAuthentication set, and
                    ' the stored password is decrypted through Common.C_Crypto1.
                    If Common.C_RegistryEdit1.getBooleanOption("ProxyAuthentication", False) = True Then
                        strUser = Common.C_RegistryEdit1.getStringOption("ProxyUser", "")
                        strPassword = Common.C_Crypto1.F_Decrypt(Common.C_RegistryEdit1.getStringOption("ProxyPassword", ""))
                        myProxy.Credentials = New NetworkCredential(strUser, strPassword)
                    End If
                    ' Check bypass option when local
                    If Common.C_RegistryEdit1.getBooleanOption("ProxyLocal", False) = True Then
                        myProxy.BypassProxyOnLocal = True
                    End If
                Else
                    ' In automatic mode, the proxy just built is replaced by the system default.
                    myProxy = System.Net.WebProxy.GetDefaultProxy
                End If
            Catch ex As Exception
                ' If building the proxy throws, automatic mode still falls back to the system
                ' default, while manual mode returns Nothing.
                If Common.C_RegistryEdit1.getBooleanOption("ProxyAuto", True) = True Then
                    myProxy = System.Net.WebProxy.GetDefaultProxy
                Else
                    myProxy = Nothing
                End If
            End Try
        Else
            myProxy = Nothing
        End If

        Return myProxy

    End Function

    Public Shared Function F_System_GetDomain(ByVal strURL As String) As String
        Dim intPosition As Integer
        Dim strDomain As String

        ' Remove initial HTTP whether exists
        If strURL.ToLower.StartsWith("http://") Then
            strURL = Strings.Right(strURL, Len(strURL) - 7)
        End If

        ' Delete everythingh from "/" till finish whether exists
        intPosition = InStr(strURL, "/")
        If intPosition > 0 Then
            strURL = Strings.Left(strURL, intPosition - 1)
        End If

        ' Remove from LEFT till first final "."
        intPosition = InStrRev(strURL, ".")
        If intPosition > 0 Then
            intPosition = InStrRev(strURL, ".", intPosition - 1)
            If intPosition > 0 Then
                strDomain = Strings.Right(strURL, Len(strURL) - intPosition)
            Else
                ' A host with one dot, or with none, is returned whole.
                strDomain = strURL
            End If
        Else
            strDomain = strURL
        End If

        Return strDomain

    End Function

    Public Shared Function F_System_GetHostName(ByVal strURL As String) As String
        Dim intPosition As Integer
        Dim strHost As String

        ' Remove initial HTTP whether exists
        If strURL.ToLower.StartsWith("http://") Then
            strURL = Strings.Right(strURL, Len(strURL) - 7)
        End If

        ' Delete everythingh from "/" till finish whether exists
        intPosition = InStr(strURL, "/")
        If intPosition > 0 Then
            ' Same stripping as F_System_GetDomain, but the full host before the first "/" is
            ' kept. In the example above, that gives sub.name.tld.
            strHost = Strings.Left(strURL, intPosition - 1)
        Else
            strHost = strURL
        End If

        Return strHost

    End Function

#End Region

End Class
