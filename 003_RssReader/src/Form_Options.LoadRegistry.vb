' Loads the options form's saved settings through C_RegistryEdit1 into check boxes, text boxes and
' form fields, and can write the sample text boxes' fonts and colors back under the same keys.
' Each read passes a key name and a default, so an absent key still yields a value. Fonts and
' colors are stored as strings made by FontConverter and ColorConverter with a fixed en-US
' culture, and S_LoadRegistry uses each sample control's current font or color as the fallback.
' S_ResetFonts writes those same 30 font and color keys from the sample controls and then calls
' S_SaveKeys. Loading runs in three independent Try blocks, and nStep tells which step failed.
Imports System
Imports System.ComponentModel
Imports Microsoft.Win32

Partial Public Class Form_Options
    Inherits System.Windows.Forms.Form

#Region "Methods"

#Region "Registry"

    ''' <summary>
    ''' Reads settings in three groups: general options and sound, then fonts and colors, then proxy
    ''' and style sheet. Each group has its own Try, so a failure in one group skips the rest of
    ''' that group but the next group still loads.
    ''' </summary>
    Public Sub S_LoadRegistry()
        ' Progress marker shown in error messages; it stays 0 for the whole first block, is set to
        ' 1-30 before each font or color read, and is 31 for the whole proxy and style sheet
        ' block.
        Dim nStep As Integer = 0

        'look for the defaults/registry entries and load them

        Try
            ' easy to do from the registry editor section,, except for fonts
            CheckBox_RunAtStartup.Checked = F_WillRunAtStartup()

            ' Defaults differ by key: StartMaximized, CheckFeeds and CheckUpdateTitle default to
            ' False, while CheckVersion and ShowTrayWarning default to True.
            CheckBox_StartMaximized.Checked = C_RegistryEdit1.getBooleanOption("StartMaximized", False)

            CheckBox_CheckFeeds.Checked = C_RegistryEdit1.getBooleanOption("CheckFeeds", False)

            CheckBox_CheckVersion.Checked = C_RegistryEdit1.getBooleanOption("CheckVersion", True)

            ' These integer settings go into fields rather than onto controls here, with DEFAULT_
            ' constants or SHOW_HEADLINE_ALWAYS as the fallback.
            m_nWayToMinimize = C_RegistryEdit1.getIntOption("WayToMinimize", DEFAULT_WAY_TO_MINIMIZE)

            CheckBox_ShowSystemTrayWarning.Checked = C_RegistryEdit1.getBooleanOption("ShowTrayWarning", True)

            CheckBox_CheckUpdateTitle.Checked = C_RegistryEdit1.getBooleanOption("CheckUpdateTitle", False)


            m_nCheckPeriod = C_RegistryEdit1.getIntOption("CheckPeriod", DEFAULT_CHECK_PERIOD)

            m_nPeriod = C_RegistryEdit1.getIntOption("StoragePeriod", DEFAULT_PERIOD)

            m_nShow = C_RegistryEdit1.getIntOption("ShowPopup", SHOW_HEADLINE_ALWAYS)

            m_nPopupPeriod = C_RegistryEdit1.getIntOption("PopupPeriod", DEFAULT_POPUP_PERIOD)

            intBrowser = C_RegistryEdit1.getIntOption("Browser", DEFAULT_BROWSER)

            CheckBox_ShowPopupG.Checked = C_RegistryEdit1.getBooleanOption("ShowPopupG", False)

            ' The stored number picks one of three sound check boxes and sets intSound to match;
            ' for example a stored 1 checks PCBeep, unchecks WAVFile and NoSound, and sets
            ' intSound to 1. A value other than 0, 1 or 2 matches no case, so the check boxes and
            ' intSound keep whatever they held before.
            Select Case C_RegistryEdit1.getIntOption("Sound", DEFAULT_SOUND)
                Case 0
                    CheckBox_WAVFile.Checked = True
                    CheckBox_PCBeep.Checked = False
                    CheckBox_NoSound.Checked = False
                    intSound = 0
                Case 1
                    CheckBox_WAVFile.Checked = False
                    CheckBox_PCBeep.Checked = True
                    CheckBox_NoSound.Checked = False
                    intSound = 1
                Case 2
                    CheckBox_WAVFile.Checked = False
                    CheckBox_PCBeep.Checked = False
                    CheckBox_NoSound.Checked = True
                    intSound = 2
            End Select

        Catch ex As Exception
            ' A failure anywhere in the first block reports step 0, because nStep is not advanced
            ' there.
            MsgBox("Error: " & nStep & " Can't load registry settings" & ControlChars.NewLine & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)

        End Try

        Try


            ' A fixed culture keeps the stored strings in one format whatever the user's locale,
            ' for example the decimal separator in a font size such as 8.25pt.
            Dim CultureInfo As New System.Globalization.CultureInfo("en-US")
            ' The converters are called with no type descriptor context.
            Dim itc As System.ComponentModel.ITypeDescriptorContext = Nothing
            Dim fntCnv As New FontConverter()
            Dim cc As New ColorConverter()

            ' fonts
            nStep = 1
            ' The fallback is the sample text box's current font turned into a string, so when the
            ' key is absent the string converts back to a matching font; a stored string that
            ' FontConverter cannot parse throws and ends this block at step 1.
            FontGroupsAndFeeds = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontGroupsAndFeeds", fntCnv.ConvertToString(itc, CultureInfo, TextBox_GroupsAndFeeds.Font))), Font)

            nStep = 2
            ' Colors round-trip through ColorConverter the same way, for example a known color
            ' such as White is written and read back by name.
            FontBgColorGroupsAndFeeds = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontBgColorGroupsAndFeeds", cc.ConvertToString(itc, CultureInfo, TextBox_GroupsAndFeeds.BackColor))), Color)

            nStep = 3
            FontColorGroupsRead = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorGroupsRead", cc.ConvertToString(itc, CultureInfo, TextBox_GroupsRead.ForeColor))), Color)

            nStep = 4
            FontColorGroupsUnread = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorGroupsUnread", cc.ConvertToString(itc, CultureInfo, TextBox_GroupsUnread.ForeColor))), Color)

            nStep = 5
            FontBgColorGroupsAndFeedsUnfocused = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontBgColorGroupsAndFeedsUnfocused", cc.ConvertToString(itc, CultureInfo, TextBox_GroupsAndFeedsUnfocused.BackColor))), Color)

            nStep = 6
            FontColorFeedsRead = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorFeedsRead", cc.ConvertToString(itc, CultureInfo, Textbox_FeedsRead.ForeColor))), Color)


            nStep = 7
            FontColorFeedsUnread = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorFeedsUnread", cc.ConvertToString(itc, CultureInfo, TextBox_FeedsUnread.ForeColor))), Color)


            nStep = 8
            FontColorFeedsFailed = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorFeedsFailed", cc.ConvertToString(itc, CultureInfo, TextBox_FeedsFailed.ForeColor))), Color)


            nStep = 9
            FontHeadlinesRead = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontHeadlinesRead", fntCnv.ConvertToString(itc, CultureInfo, TextBox_HeadlinesRead.Font))), Font)


            nStep = 10
            FontColorHeadlinesRead = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorHeadlinesRead", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesRead.ForeColor))), Color)


            nStep = 11
            ' The headline background key takes its fallback from the BackColor of
            ' TextBox_HeadlinesRead; there is no separate headline background sample.
            FontBgColorHeadlines = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontBgColorHeadlines", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesRead.BackColor))), Color)

            nStep = 12
            FontHeadlinesUnread = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontHeadlinesUnread", fntCnv.ConvertToString(itc, CultureInfo, TextBox_HeadlinesUnread.Font))), Font)

            nStep = 13
            FontColorHeadlinesUnread = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorHeadlinesUnread", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesUnread.ForeColor))), Color)

            nStep = 14
            FontHeadlinesNew = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontHeadlinesNew", fntCnv.ConvertToString(itc, CultureInfo, TextBox_HeadlinesNew.Font))), Font)

            nStep = 15
            FontColorHeadlinesNew = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorHeadlinesNew", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesNew.ForeColor))), Color)

            nStep = 16
            FontHeadlinesImportant = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontHeadlinesImportant", fntCnv.ConvertToString(itc, CultureInfo, TextBox_HeadlinesImportant.Font))), Font)

            nStep = 17
            FontColorHeadlinesImportant = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorHeadlinesImportant", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesImportant.ForeColor))), Color)

            nStep = 18
            FontBgColorHeadlinesUnfocused = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontBgColorHeadlinesUnfocused", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesUnfocused.BackColor))), Color)

            nStep = 19
            FontPreviewFeedTitle = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontPreviewFeedTitle", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewFeedTitle.Font))), Font)

            nStep = 20
            FontColorPreviewFeedTitle = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorPreviewFeedTitle", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewFeedTitle.ForeColor))), Color)

            nStep = 21
            FontBgColorPreviewFeedTitle = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontBgColorPreviewFeedTitle", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewFeedTitle.BackColor))), Color)

            nStep = 22
            FontPreviewTitle = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontPreviewTitle", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewTitle.Font))), Font)

            nStep = 23
            FontColorPreviewTitle = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorPreviewTitle", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewTitle.ForeColor))), Color)

            nStep = 24
            ' The general preview background key falls back to TextBox_PreviewTitle's BackColor,
            ' the same control used for the preview title font and color.
            FontBgColorPreview = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontBgColorPreview", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewTitle.BackColor))), Color)

            nStep = 25
            FontPreviewDetails = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontPreviewDetails", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewDetails.Font))), Font)

            nStep = 26
            FontColorPreviewDetails = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorPreviewDetails", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewDetails.ForeColor))), Color)

            nStep = 27
            FontPreviewDescription = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontPreviewDescription", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewDescription.Font))), Font)

            nStep = 28
            FontColorPreviewDescription = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorPreviewDescription", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewDescription.ForeColor))), Color)

            nStep = 29
            FontPreviewLinks = CType(fntCnv.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontPreviewLinks", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewLinks.Font))), Font)

            nStep = 30
            FontColorPreviewLinks = CType(cc.ConvertFromString(itc, CultureInfo, C_RegistryEdit1.getStringOption("FontColorPreviewLinks", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewLinks.ForeColor))), Color)

        Catch ex As Exception
            ' nStep here names the font or color read that failed, from 1 to 30; earlier values in
            ' this block are already assigned, and later ones keep their previous values.
            MsgBox("Error: " & nStep & " Can't load registry settings" & ControlChars.NewLine & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)

        End Try

        Try
            'proxy

            nStep = 31
            ' One step number, 31, covers every proxy and style sheet read below.
            CheckBox_UseProxy.Checked = C_RegistryEdit1.getBooleanOption("Proxy", False)

            If CheckBox_UseProxy.Checked Then
                ' The Auto and Manual choices can be changed only while the proxy is in use.
                CheckBox_ProxyAuto.Enabled = True
                CheckBox_ProxyManual.Enabled = True
            Else
                CheckBox_ProxyAuto.Enabled = False
                CheckBox_ProxyManual.Enabled = False
            End If

            CheckBox_ProxyAuto.Checked = C_RegistryEdit1.getBooleanOption("ProxyAuto", True)
            ' Auto and Manual are kept opposite, so exactly one of them is checked after loading.
            If CheckBox_ProxyAuto.Checked = True Then
                CheckBox_ProxyManual.Checked = False
            Else
                CheckBox_ProxyManual.Checked = True
            End If

            CheckBox_UseLocal.Enabled = C_RegistryEdit1.getBooleanOption("Proxy", False)
            CheckBox_UseAuthentication.Enabled = C_RegistryEdit1.getBooleanOption("Proxy", False)

            Textbox_ProxyAddress.Text = C_RegistryEdit1.getStringOption("ProxyAddress", "")
            ' The integer port is put into the text box through Visual Basic's implicit conversion
            ' to String.
            Textbox_ProxyPort.Text = C_RegistryEdit1.getIntOption("ProxyPort", DEFAULT_PROXYPORT)
            CheckBox_UseLocal.Checked = C_RegistryEdit1.getBooleanOption("ProxyLocal", False)
            CheckBox_UseAuthentication.Checked = C_RegistryEdit1.getBooleanOption("ProxyAuthentication", False)
            Textbox_ProxyUser.Text = C_RegistryEdit1.getStringOption("ProxyUser", "")
            ' The stored password text is passed through C_Crypto1.F_Decrypt before it is shown.
            Textbox_ProxyPassword.Text = C_Crypto1.F_Decrypt(C_RegistryEdit1.getStringOption("ProxyPassword", ""))

            'if there something blank
            If CheckBox_UseAuthentication.Checked And (Textbox_ProxyUser.Text.Length = 0 Or Textbox_ProxyPassword.Text.Length = 0) Then
                ' Authentication is switched off when either the user or the password came back
                ' blank. For example, a stored user with no password leaves the box unchecked.
                CheckBox_UseAuthentication.Checked = False
            End If

            ' Final enabled state: the address, port, local and authentication controls are usable
            ' only with the proxy on and set to Manual, and user and password also need
            ' authentication checked.
            If CheckBox_UseProxy.Checked And CheckBox_ProxyManual.Checked Then
                'enable settings - if I let them load they still will be disabled
                Textbox_ProxyUser.Enabled = CheckBox_UseAuthentication.Checked
                ' Because the check at 211 has already run, these two boxes are enabled only when
                ' both fields hold text.
                Textbox_ProxyPassword.Enabled = CheckBox_UseAuthentication.Checked
                Textbox_ProxyAddress.Enabled = True
                Textbox_ProxyPort.Enabled = True
                CheckBox_UseLocal.Enabled = True
                CheckBox_UseAuthentication.Enabled = True
            Else
                ' With no proxy or with Auto, every manual proxy control is disabled, whatever was
                ' loaded into it.
                Textbox_ProxyUser.Enabled = False
                Textbox_ProxyPassword.Enabled = False
                Textbox_ProxyAddress.Enabled = False
                Textbox_ProxyPort.Enabled = False
                CheckBox_UseLocal.Enabled = False
                CheckBox_UseAuthentication.Enabled = False
            End If

            ' This setting and the style sheet reads below still sit in the proxy block, so an
            ' earlier proxy failure also skips them.
            CheckBox_BrowserStatus.Checked = C_RegistryEdit1.getBooleanOption("BrowserStatus", True)

            'style sheet
            m_nStyleSheet = C_RegistryEdit1.getIntOption("StyleSheet", DEFAULT_STYLESHEET)
            CheckBox_UseCustomStyleSheet.Checked = C_RegistryEdit1.getBooleanOption("CustomStyleSheet", False)
            ' A custom style sheet file and the built-in style sheet list are exclusive: only one
            ' of the combo box or the file box with its Browse button is enabled.
            If CheckBox_UseCustomStyleSheet.Checked = True Then
                ComboBox_StyleSheet.Enabled = False
                TextBox_CustomStyleSheetFile.Enabled = True
                Button_Browse.Enabled = True
            Else
                ComboBox_StyleSheet.Enabled = True
                TextBox_CustomStyleSheetFile.Enabled = False
                Button_Browse.Enabled = False
            End If
            ' The file path is loaded even when the custom style sheet is off; it just stays in a
            ' disabled box.
            TextBox_CustomStyleSheetFile.Text = C_RegistryEdit1.getStringOption("CustomStyleSheetFile", "")

        Catch ex As Exception
            MsgBox("Error: " & nStep & " Can't load registry settings" & ControlChars.NewLine & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the current font or color of each sample text box under the same 30 keys that
    ''' S_LoadRegistry reads, so the next load uses these values. The key names and source controls
    ''' must match the loader's, including TextBox_HeadlinesRead's BackColor for
    ''' FontBgColorHeadlines and TextBox_PreviewTitle's BackColor for FontBgColorPreview.
    ''' </summary>
    Public Sub S_ResetFonts()
        Try
            ' The same culture and converters as the loader, so the written strings parse back
            ' there.
            Dim CultureInfo As New System.Globalization.CultureInfo("en-US")
            Dim itc As System.ComponentModel.ITypeDescriptorContext = Nothing
            Dim fntCnv As New FontConverter()
            Dim cc As New ColorConverter()

            ' Each value is handed to S_AddKeyValue; only the S_SaveKeys call at the end follows,
            ' once all 30 have been added.
            C_RegistryEdit1.S_AddKeyValue("FontGroupsAndFeeds", fntCnv.ConvertToString(itc, CultureInfo, TextBox_GroupsAndFeeds.Font))

            C_RegistryEdit1.S_AddKeyValue("FontBgColorGroupsAndFeeds", cc.ConvertToString(itc, CultureInfo, TextBox_GroupsAndFeeds.BackColor))

            C_RegistryEdit1.S_AddKeyValue("FontColorGroupsRead", cc.ConvertToString(itc, CultureInfo, TextBox_GroupsRead.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontColorGroupsUnread", cc.ConvertToString(itc, CultureInfo, TextBox_GroupsUnread.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontBgColorGroupsAndFeedsUnfocused", cc.ConvertToString(itc, CultureInfo, TextBox_GroupsAndFeedsUnfocused.BackColor))

            C_RegistryEdit1.S_AddKeyValue("FontColorFeedsRead", cc.ConvertToString(itc, CultureInfo, Textbox_FeedsRead.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontColorFeedsUnread", cc.ConvertToString(itc, CultureInfo, TextBox_FeedsUnread.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontColorFeedsFailed", cc.ConvertToString(itc, CultureInfo, TextBox_FeedsFailed.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontHeadlinesRead", fntCnv.ConvertToString(itc, CultureInfo, TextBox_HeadlinesRead.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorHeadlinesRead", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesRead.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontBgColorHeadlines", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesRead.BackColor))

            C_RegistryEdit1.S_AddKeyValue("FontHeadlinesUnread", fntCnv.ConvertToString(itc, CultureInfo, TextBox_HeadlinesUnread.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorHeadlinesUnread", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesUnread.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontHeadlinesNew", fntCnv.ConvertToString(itc, CultureInfo, TextBox_HeadlinesNew.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorHeadlinesNew", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesNew.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontHeadlinesImportant", fntCnv.ConvertToString(itc, CultureInfo, TextBox_HeadlinesImportant.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorHeadlinesImportant", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesImportant.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontBgColorHeadlinesUnfocused", cc.ConvertToString(itc, CultureInfo, TextBox_HeadlinesUnfocused.BackColor))

            C_RegistryEdit1.S_AddKeyValue("FontPreviewFeedTitle", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewFeedTitle.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorPreviewFeedTitle", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewFeedTitle.ForeColor))

            ' These two background keys are written in the opposite order from the loader, which
            ' does not matter because each is stored under its own name.
            C_RegistryEdit1.S_AddKeyValue("FontBgColorPreview", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewTitle.BackColor))

            C_RegistryEdit1.S_AddKeyValue("FontBgColorPreviewFeedTitle", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewFeedTitle.BackColor))

            C_RegistryEdit1.S_AddKeyValue("FontPreviewTitle", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewTitle.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorPreviewTitle", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewTitle.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontPreviewDetails", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewDetails.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorPreviewDetails", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewDetails.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontPreviewDescription", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewDescription.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorPreviewDescription", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewDescription.ForeColor))

            C_RegistryEdit1.S_AddKeyValue("FontPreviewLinks", fntCnv.ConvertToString(itc, CultureInfo, TextBox_PreviewLinks.Font))

            C_RegistryEdit1.S_AddKeyValue("FontColorPreviewLinks", cc.ConvertToString(itc, CultureInfo, TextBox_PreviewLinks.ForeColor))

            ' Called once after all values are added, so an exception in any conversion above
            ' skips this call as well.
            C_RegistryEdit1.S_SaveKeys()

        Catch ex As Exception
            ' Unlike the loader, this message carries no step number, so it does not show which
            ' key failed.
            MsgBox("Error reseting fonts " & ControlChars.NewLine & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)

        End Try
    End Sub

#End Region

#End Region

End Class
