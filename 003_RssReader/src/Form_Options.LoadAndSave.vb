' Loads and saves the general options for the options form. On load, the form copies the shared
' font and colour values held in Common into sample text boxes, fills its option controls through
' the S_Load* helpers, and restores the last selected tabs. On save, it reads every control and
' hands each value to Common.C_RegistryEdit1.S_AddKeyValue under a fixed key name, then calls
' S_SaveKeys once at the end. Fonts and colours become strings through converters fixed to the
' en-US culture. The run-at-startup choice skips that path and writes straight to the current
' user's Windows Run key, keyed by Application.ProductName.
Imports System.Web
Imports System.IO

Imports Microsoft.Win32

Partial Public Class Form_Options
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' S_LoadRegistry runs before any sample box is styled, so the boxes show whatever Common holds
    ''' after it returns. The option loaders and tab restore come after the styling.
    ''' </summary>
    Private Sub Form_Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Title.Text = "General options"
        Title.ForeColor = Color.White
        Title.BackColor = Color.Transparent
        ' Puts the title label 3 pixels from the top and 5 from the left, in the form's own font
        ' so it matches the other controls.
        Title.Top = 3
        Title.Left = 5
        Title.Font = Me.Font
        col = False

        S_LoadRegistry()
        'fonts settings
        TextBox_GroupsAndFeeds.Font = Common.FontGroupsAndFeeds
        ' All group and feed samples share FontGroupsAndFeeds and FontBgColorGroupsAndFeeds, and
        ' only ForeColor varies by state. Changing the shared font therefore changes all five
        ' boxes at once.
        TextBox_GroupsAndFeeds.BackColor = Common.FontBgColorGroupsAndFeeds
        TextBox_GroupsRead.Font = Common.FontGroupsAndFeeds
        TextBox_GroupsRead.ForeColor = Common.FontColorGroupsRead
        TextBox_GroupsRead.BackColor = Common.FontBgColorGroupsAndFeeds
        TextBox_GroupsUnread.Font = Common.FontGroupsAndFeeds
        TextBox_GroupsUnread.ForeColor = Common.FontColorGroupsUnread
        TextBox_GroupsUnread.BackColor = Common.FontBgColorGroupsAndFeeds
        ' The unfocused sample only takes a background colour, so it keeps its designer font and
        ' text colour.
        TextBox_GroupsAndFeedsUnfocused.BackColor = Common.FontBgColorGroupsAndFeedsUnfocused
        Textbox_FeedsRead.Font = Common.FontGroupsAndFeeds
        Textbox_FeedsRead.ForeColor = Common.FontColorFeedsRead
        Textbox_FeedsRead.BackColor = Common.FontBgColorGroupsAndFeeds
        TextBox_FeedsUnread.Font = Common.FontGroupsAndFeeds
        TextBox_FeedsUnread.ForeColor = Common.FontColorFeedsUnread
        TextBox_FeedsUnread.BackColor = Common.FontBgColorGroupsAndFeeds
        TextBox_FeedsFailed.Font = Common.FontGroupsAndFeeds
        TextBox_FeedsFailed.ForeColor = Common.FontColorFeedsFailed
        TextBox_FeedsFailed.BackColor = Common.FontBgColorGroupsAndFeeds
        ' Each headline state has its own font and text colour, but all four share
        ' FontBgColorHeadlines as background.
        TextBox_HeadlinesRead.Font = Common.FontHeadlinesRead
        TextBox_HeadlinesRead.ForeColor = Common.FontColorHeadlinesRead
        TextBox_HeadlinesRead.BackColor = Common.FontBgColorHeadlines
        TextBox_HeadlinesUnread.Font = Common.FontHeadlinesUnread
        TextBox_HeadlinesUnread.ForeColor = Common.FontColorHeadlinesUnread
        TextBox_HeadlinesUnread.BackColor = Common.FontBgColorHeadlines
        TextBox_HeadlinesNew.Font = Common.FontHeadlinesNew
        TextBox_HeadlinesNew.ForeColor = Common.FontColorHeadlinesNew
        TextBox_HeadlinesNew.BackColor = Common.FontBgColorHeadlines
        TextBox_HeadlinesImportant.Font = Common.FontHeadlinesImportant
        TextBox_HeadlinesImportant.ForeColor = Common.FontColorHeadlinesImportant
        TextBox_HeadlinesImportant.BackColor = Common.FontBgColorHeadlines
        ' The unfocused headline sample also gets only a background, from
        ' FontBgColorHeadlinesUnfocused.
        TextBox_HeadlinesUnfocused.BackColor = Common.FontBgColorHeadlinesUnfocused
        ' The feed title is the only preview element with its own background
        ' (FontBgColorPreviewFeedTitle). Title, details, description and links all share
        ' FontBgColorPreview.
        TextBox_PreviewFeedTitle.Font = Common.FontPreviewFeedTitle
        TextBox_PreviewFeedTitle.ForeColor = Common.FontColorPreviewFeedTitle
        TextBox_PreviewFeedTitle.BackColor = Common.FontBgColorPreviewFeedTitle
        TextBox_PreviewTitle.Font = Common.FontPreviewTitle
        TextBox_PreviewTitle.ForeColor = Common.FontColorPreviewTitle
        TextBox_PreviewTitle.BackColor = Common.FontBgColorPreview
        TextBox_PreviewDetails.Font = Common.FontPreviewDetails
        TextBox_PreviewDetails.ForeColor = Common.FontColorPreviewDetails
        TextBox_PreviewDetails.BackColor = Common.FontBgColorPreview
        TextBox_PreviewDescription.Font = Common.FontPreviewDescription
        TextBox_PreviewDescription.ForeColor = Common.FontColorPreviewDescription
        TextBox_PreviewDescription.BackColor = Common.FontBgColorPreview
        TextBox_PreviewLinks.Font = Common.FontPreviewLinks
        TextBox_PreviewLinks.ForeColor = Common.FontColorPreviewLinks
        TextBox_PreviewLinks.BackColor = Common.FontBgColorPreview
        'options
        S_loadPeriod()
        ' Each S_Load* helper fills or selects one group of option controls. S_SaveRegistry later
        ' reads those controls back.
        S_loadCheckPeriod()
        S_LoadShow()
        S_loadPopPeriod()
        S_LoadWayToMinimize()
        S_LoadBrowser()
        S_LoadStyleSheet()

        ' Restores the tab pages that were selected, held in intTabControlOptionsSelected and
        ' intTabControlFontsSelected.
        TabControl_Options.SelectedIndex = intTabControlOptionsSelected
        TabControl_Fonts.SelectedIndex = intTabControlFontsSelected
    End Sub

    ''' <summary>
    ''' Returns True only when the Run key holds a value named Application.ProductName whose text
    ''' equals Application.ExecutablePath. If the program has moved, the old entry no longer matches
    ''' and the box reads as unchecked. The result starts as False, so a missing key or any
    ''' swallowed exception also gives False.
    ''' </summary>
    Private Function F_WillRunAtStartup() As Boolean
        F_WillRunAtStartup = False
        Try
            Dim RegKey As Microsoft.Win32.RegistryKey
            ' Opened read-only (second argument False), because this only checks the entry.
            RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", False)
            If RegKey IsNot Nothing Then
                ' The default "" stands in for a missing value, so a missing value simply fails
                ' the path comparison below.
                Dim strKey As String = CType(RegKey.GetValue(Application.ProductName, ""), String)
                If strKey IsNot Nothing Then
                    If strKey = Application.ExecutablePath Then
                        F_WillRunAtStartup = True
                    End If
                End If
                RegKey.Close()
            Else
                ' A missing Run key shows a critical message box, and the function still returns
                ' False.
                MsgBox("Error reading run for startup key" & vbCrLf & "Can't find key \HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Writes or removes this program's Run entry from the state of CheckBox_RunAtStartup. It
    ''' writes the registry at once, separately from the S_AddKeyValue/S_SaveKeys path in
    ''' S_SaveRegistry.
    ''' </summary>
    Private Sub S_SetRunAtStartup()
        Try
            Dim RegKey As Microsoft.Win32.RegistryKey
            ' Opened writable (True), because a value may be set or deleted.
            RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            ' If Run does not exist, it is created under CurrentVersion and then reopened
            ' writable. If CurrentVersion itself cannot be opened, RegKey stays Nothing and the
            ' error message below is shown.
            If RegKey Is Nothing Then
                Dim Reg As Microsoft.Win32.RegistryKey
                Reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\", True)
                If Reg IsNot Nothing Then
                    Reg.CreateSubKey("Run")
                    Reg.Close()
                    RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                End If
            End If
            If RegKey IsNot Nothing Then
                If CheckBox_RunAtStartup.Checked Then
                    ' Stores the full executable path as the value, which is exactly what
                    ' F_WillRunAtStartup compares against.
                    RegKey.SetValue(Application.ProductName, Application.ExecutablePath)
                Else
                    ' Deletion is only tried when a value is present. DeleteValue with False would
                    ' also not throw on a missing value.
                    If RegKey.GetValue(Application.ProductName, Nothing) IsNot Nothing Then
                        RegKey.DeleteValue(Application.ProductName, False)
                    End If
                End If
                RegKey.Close()
            Else
                MsgBox("Error set or delete run for startup key" & vbCrLf & "Can't find key \HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            ' Failures here are reported but not rethrown, so S_SaveRegistry carries on saving the
            ' other settings.
            MsgBox("Error set or delete run for startup key" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Collects every option from the controls and hands each to C_RegistryEdit1 under a fixed key
    ''' name. S_SaveKeys is called only after the last value is added. Any exception jumps to the
    ''' single Catch, so S_SaveKeys is skipped for that save.
    ''' </summary>
    Private Sub S_SaveRegistry()
        ' intErrorFlag records the last numbered step reached and is shown in the error message. 0
        ' means the failure came before the font section. For example, a combo box with no
        ' selection makes CType(...).m_nValue throw on Nothing.
        Dim intErrorFlag As Integer = 0

        Try
            S_SetRunAtStartup()

            'Startmaximized
            Common.C_RegistryEdit1.S_AddKeyValue("StartMaximized", CheckBox_StartMaximized.Checked)

            'checkfeeds
            Common.C_RegistryEdit1.S_AddKeyValue("CheckFeeds", CheckBox_CheckFeeds.Checked)

            'checkversion
            Common.C_RegistryEdit1.S_AddKeyValue("CheckVersion", CheckBox_CheckVersion.Checked)

            'way to minimize
            Common.C_RegistryEdit1.S_AddKeyValue("WayToMinimize", (CType(ComboBox_WayToMinimize.SelectedItem, UpdateItem)).m_nValue)

            'show tray warning
            Common.C_RegistryEdit1.S_AddKeyValue("ShowTrayWarning", CheckBox_ShowSystemTrayWarning.Checked)

            'checkupdatetitle
            Common.C_RegistryEdit1.S_AddKeyValue("CheckUpdateTitle", CheckBox_CheckUpdateTitle.Checked)

            'period
            Common.C_RegistryEdit1.S_AddKeyValue("CheckPeriod", (CType(ComboBox_CheckPeriod.SelectedItem, UpdateItem)).m_nValue)

            'storage period
            Common.C_RegistryEdit1.S_AddKeyValue("StoragePeriod", (CType(ComboBox_StoragePeriod.SelectedItem, UpdateItem)).m_nValue)

            'showpopup
            Common.C_RegistryEdit1.S_AddKeyValue("ShowPopup", (CType(ComboBox_ShowPopup.SelectedItem, UpdateItem)).m_nValue)

            'popupperiod
            Common.C_RegistryEdit1.S_AddKeyValue("PopupPeriod", (CType(ComboBox_PopupPeriod.SelectedItem, UpdateItem)).m_nValue)

            'browser
            Common.C_RegistryEdit1.S_AddKeyValue("Browser", (CType(ComboBox_Browser.SelectedItem, UpdateItem)).m_nValue)
            ' Besides being stored, the browser choice is copied into Common.intBrowser at once,
            ' so code reading that field sees the new value straight away.
            Common.intBrowser = (CType(ComboBox_Browser.SelectedItem, UpdateItem)).m_nValue

            'showpopupg
            Common.C_RegistryEdit1.S_AddKeyValue("ShowPopupG", CheckBox_ShowPopupG.Checked)

            'sound
            If CheckBox_WAVFile.Checked Then
                ' Sound is stored as 0 for a WAV file, 1 for the PC beep and 2 for no sound. The
                ' boxes are checked in that order, so the first checked one wins. If none is
                ' checked, neither the stored value nor Common.intSound changes.
                Common.C_RegistryEdit1.S_AddKeyValue("Sound", 0)
                Common.intSound = 0
            ElseIf CheckBox_PCBeep.Checked Then
                Common.C_RegistryEdit1.S_AddKeyValue("Sound", 1)
                Common.intSound = 1
            ElseIf CheckBox_NoSound.Checked Then
                Common.C_RegistryEdit1.S_AddKeyValue("Sound", 2)
                Common.intSound = 2
            End If

            ' A fixed en-US culture makes the strings independent of the user's locale. An 8.25
            ' point font always reads "8.25pt" with a comma as list separator, where a
            ' comma-decimal locale would give "8,25pt" with a different separator. Reading these
            ' strings back needs the same culture.
            Dim mgr As New System.Globalization.CultureInfo("en-US")
            ' Both converters are called with a Nothing type-descriptor context, since only the
            ' culture matters here.
            Dim context As System.ComponentModel.ITypeDescriptorContext = Nothing
            Dim fc As New System.Drawing.FontConverter()
            'because of an unbelievable bug i had to change the code
            'from CInvariant to en-US (original was an idea of a user)
            Dim cc As New System.Drawing.ColorConverter()

            ' The steps are numbered 1 to 30 in the same order as the keys are written. For
            ' example, "Error: 12" means the FontHeadlinesUnread font failed to convert or store.
            intErrorFlag = 1
            'FontGroupsAndFeeds
            Common.C_RegistryEdit1.S_AddKeyValue("FontGroupsAndFeeds", fc.ConvertToString(context, mgr, Common.FontGroupsAndFeeds))

            intErrorFlag = 2
            ' ColorConverter writes a known colour by name and any other colour as its components,
            ' separated by the culture's list separator.
            Common.C_RegistryEdit1.S_AddKeyValue("FontBgColorGroupsAndFeeds", cc.ConvertToString(context, mgr, Common.FontBgColorGroupsAndFeeds))
            intErrorFlag = 3
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorGroupsRead", cc.ConvertToString(context, mgr, Common.FontColorGroupsRead))
            intErrorFlag = 4
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorGroupsUnread", cc.ConvertToString(context, mgr, Common.FontColorGroupsUnread))

            intErrorFlag = 5
            Common.C_RegistryEdit1.S_AddKeyValue("FontBgColorGroupsAndFeedsUnfocused", cc.ConvertToString(context, mgr, Common.FontBgColorGroupsAndFeedsUnfocused))

            intErrorFlag = 6
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorFeedsRead", cc.ConvertToString(context, mgr, Common.FontColorFeedsRead))
            intErrorFlag = 7
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorFeedsUnread", cc.ConvertToString(context, mgr, Common.FontColorFeedsUnread))
            intErrorFlag = 8
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorFeedsFailed", cc.ConvertToString(context, mgr, Common.FontColorFeedsFailed))

            ' Steps 9 to 18 cover the headline fonts, their colours, and the shared and unfocused
            ' headline backgrounds.
            intErrorFlag = 9
            'FontHeadlinesRead
            Common.C_RegistryEdit1.S_AddKeyValue("FontHeadlinesRead", fc.ConvertToString(context, mgr, Common.FontHeadlinesRead))

            intErrorFlag = 10
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorHeadlinesRead", cc.ConvertToString(context, mgr, Common.FontColorHeadlinesRead))
            intErrorFlag = 11
            Common.C_RegistryEdit1.S_AddKeyValue("FontBgColorHeadlines", cc.ConvertToString(context, mgr, Common.FontBgColorHeadlines))

            intErrorFlag = 12
            'FontHeadlinesUnread
            Common.C_RegistryEdit1.S_AddKeyValue("FontHeadlinesUnread", fc.ConvertToString(context, mgr, Common.FontHeadlinesUnread))

            intErrorFlag = 13
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorHeadlinesUnread", cc.ConvertToString(context, mgr, Common.FontColorHeadlinesUnread))
            intErrorFlag = 14
            'FontHeadlinesNew
            Common.C_RegistryEdit1.S_AddKeyValue("FontHeadlinesNew", fc.ConvertToString(context, mgr, Common.FontHeadlinesNew))

            intErrorFlag = 15
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorHeadlinesNew", cc.ConvertToString(context, mgr, Common.FontColorHeadlinesNew))
            intErrorFlag = 16
            'FontHeadlinesImportant
            Common.C_RegistryEdit1.S_AddKeyValue("FontHeadlinesImportant", fc.ConvertToString(context, mgr, Common.FontHeadlinesImportant))

            intErrorFlag = 17
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorHeadlinesImportant", cc.ConvertToString(context, mgr, Common.FontColorHeadlinesImportant))

            intErrorFlag = 18
            Common.C_RegistryEdit1.S_AddKeyValue("FontBgColorHeadlinesUnfocused", cc.ConvertToString(context, mgr, Common.FontBgColorHeadlinesUnfocused))

            ' Steps 19 to 30 cover the preview area: feed title, title, details, description and
            ' links, plus both preview backgrounds.
            intErrorFlag = 19
            'FontPreviewFeedTitle
            Common.C_RegistryEdit1.S_AddKeyValue("FontPreviewFeedTitle", fc.ConvertToString(context, mgr, Common.FontPreviewFeedTitle))

            intErrorFlag = 20
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorPreviewFeedTitle", cc.ConvertToString(context, mgr, Common.FontColorPreviewFeedTitle))
            intErrorFlag = 21
            Common.C_RegistryEdit1.S_AddKeyValue("FontBgColorPreview", cc.ConvertToString(context, mgr, Common.FontBgColorPreview))
            intErrorFlag = 22
            Common.C_RegistryEdit1.S_AddKeyValue("FontBgColorPreviewFeedTitle", cc.ConvertToString(context, mgr, Common.FontBgColorPreviewFeedTitle))

            intErrorFlag = 23
            'FontPreviewTitle
            Common.C_RegistryEdit1.S_AddKeyValue("FontPreviewTitle", fc.ConvertToString(context, mgr, Common.FontPreviewTitle))

            intErrorFlag = 24
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorPreviewTitle", cc.ConvertToString(context, mgr, Common.FontColorPreviewTitle))
            intErrorFlag = 25
            'FontPreviewDetails
            Common.C_RegistryEdit1.S_AddKeyValue("FontPreviewDetails", fc.ConvertToString(context, mgr, Common.FontPreviewDetails))

            intErrorFlag = 26
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorPreviewDetails", cc.ConvertToString(context, mgr, Common.FontColorPreviewDetails))
            intErrorFlag = 27
            'FontPreviewDescription
            Common.C_RegistryEdit1.S_AddKeyValue("FontPreviewDescription", fc.ConvertToString(context, mgr, Common.FontPreviewDescription))

            intErrorFlag = 28
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorPreviewDescription", cc.ConvertToString(context, mgr, Common.FontColorPreviewDescription))
            intErrorFlag = 29
            'FontPreviewLinks
            Common.C_RegistryEdit1.S_AddKeyValue("FontPreviewLinks", fc.ConvertToString(context, mgr, Common.FontPreviewLinks))

            intErrorFlag = 30
            Common.C_RegistryEdit1.S_AddKeyValue("FontColorPreviewLinks", cc.ConvertToString(context, mgr, Common.FontColorPreviewLinks))

            '----proxy-----
            intErrorFlag = 31
            ' The whole proxy block and everything after it share flag 31, so a later failure,
            ' including in S_SaveKeys, is reported as 31.
            Common.C_RegistryEdit1.S_AddKeyValue("Proxy", CheckBox_UseProxy.Checked)
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyAuto", CheckBox_ProxyAuto.Checked)
            ' Address and port are stored exactly as typed, with no check that the port is
            ' numeric.
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyAddress", Textbox_ProxyAddress.Text)
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyPort", Textbox_ProxyPort.Text)
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyLocal", CheckBox_UseLocal.Checked)
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyAuthentication", CheckBox_UseAuthentication.Checked)
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyUser", Textbox_ProxyUser.Text)
            ' The password is passed through Common.C_Crypto1.F_Encrypt, and its return value is
            ' what gets stored.
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyPassword", Common.C_Crypto1.F_Encrypt(Textbox_ProxyPassword.Text))

            'browserstatus
            Common.C_RegistryEdit1.S_AddKeyValue("BrowserStatus", CheckBox_BrowserStatus.Checked)

            'stylesheet    combobox_stylesheet
            Common.C_RegistryEdit1.S_AddKeyValue("StyleSheet", (CType(ComboBox_StyleSheet.SelectedItem, UpdateItem)).m_nValue)

            'custom stylesheet checkbox
            Common.C_RegistryEdit1.S_AddKeyValue("CustomStyleSheet", CheckBox_UseCustomStyleSheet.Checked)

            'custom stylesheet file
            Common.C_RegistryEdit1.S_AddKeyValue("CustomStyleSheetFile", TextBox_CustomStyleSheetFile.Text)

            ' Commits all values added above in one call. It is reached only if no earlier step
            ' threw.
            Common.C_RegistryEdit1.S_SaveKeys()

        Catch ex As Exception
            ' The step number before the exception text shows which setting group was being saved
            ' when the failure happened.
            MsgBox("Error: " & CStr(intErrorFlag) & " Can't save registry settings" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
