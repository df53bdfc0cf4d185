#Region " Option "
Option Strict On
Option Explicit On
#End Region

Imports Microsoft.Win32
Imports System.Net
Imports System.Xml.XPath
Imports System.IO
Imports System.Threading
Imports Microsoft.mshtml
Imports System.Collections.Generic
Imports Microsoft.VisualBasic.ControlChars
Imports System.Security.Permissions

Partial Public Class Form_Main
	Inherits System.Windows.Forms.Form

	'If we should save feed structure in rssreader.rss.dat.
	'If the actual feed is a group.
	'New headline array.
	'Oter helper variables.
	'If there are any feeds in the list

	'Says that windows is being shut down.

	'Needed for the shutdown check.
	Protected Overrides Sub WndProc(ByRef m As Message)
		' WM_QUERYENDSESSION is sent when Windows asks whether the session may end. The flag only
		' records that this happened, and the message still goes to the base handler.
		If m.Msg = WM_QUERYENDSESSION Then
			boolSystemShutdown = True
		End If
		' Every message is passed on, including the shutdown query, so the form keeps its default
		' window behaviour.
		MyBase.WndProc(m)
	End Sub

	'Loads form settings from registry.
	Public Sub S_System_LoadRegistryFormSettings()
		' These codes apply only to the nested version-upgrade block, where intError holds the
		' last one reached. The outer block uses intStep with plain numbers instead.
		Const ERR_INIT As Integer = 0
		Const ERR_VERSION As Integer = 1
		Const ERR_PASSWORD As Integer = 2
		Const ERR_PASSWORD_CRYPT As Integer = 3
		Const ERR_DATEFILTER_OLD_VALUES As Integer = 4
		Const ERR_DATEFILTER_FIX_FIRST_VALUE As Integer = 5
		Const ERR_DATEFILTER_FIX_OTHER_VALUES As Integer = 6
		Const ERR_FONT_SETTINGS As Integer = 7
		Const ERR_VERSION_STEP1 As Integer = 8
		Const ERR_VERSION_STEP2 As Integer = 9
		Const ERR_VERSION_STEP3 As Integer = 10
		Const ERR_VERSION_STEP4 As Integer = 11

		Dim FormOptions As Form_Options
		' intStep marks how far loading got. The outer catch shows it, so a failure message names
		' the last step reached, and every later step is skipped.
		Dim intStep As Integer = ERR_INIT

		Try

			'Load registry keys.
			C_RegistryEdit1.F_LoadKeys()
			intStep = 1
			'Window stuff.
			Dim boolWriteKeys As Boolean
			boolWriteKeys = False
			Dim intLeft As Integer
			Dim intTop As Integer
			' A stored 0, or a missing key (read as the default 0), means there is no saved
			' position, so the window is centred for its 794-pixel default width. Example: a
			' working width of 1920 gives 960, which is above 397, so left = 960 − 397 = 563. A
			' working area narrower than 794 puts the window at 0.
			If C_RegistryEdit1.getIntOption("MeLeft", 0) = 0 Then
				intLeft = CInt(Screen.PrimaryScreen.WorkingArea.Width / 2)
				If intLeft > Int(794 / 2) Then
					intLeft = intLeft - CInt(794 / 2)
				Else
					intLeft = 0
				End If
				C_RegistryEdit1.S_AddKeyValue("MeLeft", intLeft)
				boolWriteKeys = True
			End If
			intStep = 2
			' Vertical centring for the 573-pixel default height works the same way. Example: a
			' working height of 1040 gives 520, which is above 286, so top = 520 − CInt(286.5) =
			' 520 − 286 = 234, because CInt rounds a .5 to the even number.
			If C_RegistryEdit1.getIntOption("MeTop", 0) = 0 Then
				intTop = CInt(Screen.PrimaryScreen.WorkingArea.Height / 2)
				If intTop > Int(573 / 2) Then
					intTop = intTop - CInt(573 / 2)
				Else
					intTop = 0
				End If
				C_RegistryEdit1.S_AddKeyValue("MeTop", intTop)
				boolWriteKeys = True
			End If
			intStep = 3
			' A zero width or height is replaced by the same defaults that the centring above
			' assumed.
			If C_RegistryEdit1.getIntOption("MeWidth", 0) = 0 Then
				C_RegistryEdit1.S_AddKeyValue("MeWidth", 794)
				boolWriteKeys = True
			End If
			intStep = 4
			If C_RegistryEdit1.getIntOption("MeHeight", 0) = 0 Then
				C_RegistryEdit1.S_AddKeyValue("MeHeight", 573)
				boolWriteKeys = True
			End If
			intStep = 5
			' The keys are saved once, and only when at least one default was filled in.
			If boolWriteKeys Then
				C_RegistryEdit1.S_SaveKeys()
			End If
			intStep = 6
			' The values are read back from the registry object, so the form uses the stored
			' numbers whether they were just written or kept from an earlier run.
			Me.Left = C_RegistryEdit1.getIntOption("MeLeft", 0)
			Me.Top = C_RegistryEdit1.getIntOption("MeTop", 0)
			Me.Width = C_RegistryEdit1.getIntOption("MeWidth", 0)
			Me.Height = C_RegistryEdit1.getIntOption("MeHeight", 0)
			intStep = 7
			' FormOptions is created here because both the font reset in the upgrade block and the
			' later S_LoadRegistry call go through it.
			FormOptions = New Form_Options()
			'Version related stuff.
			If C_RegistryEdit1.getBooleanOption("First", True) Then
				Dim intVersion As Integer
				Dim intError As Integer = ERR_INIT
				Try
					intVersion = C_RegistryEdit1.getIntOption("Version", 0)
					intError = ERR_VERSION
					' Below version 1008729, a non-empty proxy password with no "%" in it is
					' re-stored through C_Crypto1.F_Encrypt. A value that already contains "%" is
					' left unchanged.
					If intVersion < 1008729 Then
						If C_RegistryEdit1.getStringOption("ProxyPassword", "").Length > 0 Then
							intError = ERR_PASSWORD
							If InStr(C_RegistryEdit1.getStringOption("ProxyPassword", ""), "%", CompareMethod.Binary) = 0 Then
								intError = ERR_PASSWORD_CRYPT
								C_RegistryEdit1.S_AddKeyValue("ProxyPassword", C_Crypto1.F_Encrypt(C_RegistryEdit1.getStringOption("ProxyPassword", "")))
								C_RegistryEdit1.S_SaveKeys()
							End If
						End If
					End If
					intError = ERR_DATEFILTER_OLD_VALUES
					' Old DateFilter values are remapped: -1 becomes 0 and 0 becomes 1. Because of
					' the ElseIf, a -1 moves only to 0 in one run and is not pushed on to 1. In
					' the filter list loaded later, 0 is "All" and 1 is "Today".
					If intVersion < 1008739 Then
						If C_RegistryEdit1.getIntOption("DateFilter", 0) = -1 Then
							intError = ERR_DATEFILTER_FIX_FIRST_VALUE
							C_RegistryEdit1.S_AddKeyValue("DateFilter", 0)
							C_RegistryEdit1.S_SaveKeys()
						ElseIf C_RegistryEdit1.getIntOption("DateFilter", 0) = 0 Then
							intError = ERR_DATEFILTER_FIX_OTHER_VALUES
							C_RegistryEdit1.S_AddKeyValue("DateFilter", 1)
							C_RegistryEdit1.S_SaveKeys()
						End If
					End If
					intError = ERR_FONT_SETTINGS
					' Fonts stored before 1008801 are reset through the options form, but only
					' when a FontGroupsAndFeeds value exists.
					If intVersion < 1008801 Then
						If C_RegistryEdit1.getStringOption("FontGroupsAndFeeds", "").Length > 0 Then
							intError = ERR_VERSION_STEP1
							FormOptions.S_ResetFonts()
						End If
					End If
					intError = ERR_VERSION_STEP2
					'Make 1.0.88.1 -> 01008801
					Dim arVerNumber() As String = Split(Application.ProductVersion, ".")
					Dim strVerNumber As String
					Dim intCount As Integer
					Dim strAdd As String
					intError = ERR_VERSION_STEP3
					For intCount = 0 To UBound(arVerNumber)
						' CDbl throws on a non-numeric part, and the catch then reports
						' ERR_VERSION_STEP3.
						If CDbl(arVerNumber(intCount)) < 10 Then
							strAdd = "0"
						Else
							strAdd = ""
						End If
						' strVerNumber starts as Nothing, which VB string concatenation treats as
						' an empty string.
						strVerNumber = strVerNumber & strAdd & arVerNumber(intCount)
					Next

					intError = ERR_VERSION_STEP4
					' The stored version only moves upward. Running an older build leaves the
					' higher number in place.
					If intVersion < CInt(strVerNumber) Then
						C_RegistryEdit1.S_AddKeyValue("Version", CInt(strVerNumber))
						C_RegistryEdit1.S_SaveKeys()
					End If
				Catch ex As Exception
					' A migration failure is reported with its intError code, but the rest of the
					' form settings still load.
					MsgBox("Error " & CStr(intError) & " upgrading registry settings" & vbCrLf & ex.Message, MsgBoxStyle.Critical)
				End Try
			End If
			' After the migrations, the options form loads its own registry settings.
			intStep = 8
			'Other stuff.
			FormOptions.S_LoadRegistry()

			intStep = 9
			'20041228 - cu FileUpgrade, mai trebuie sa setam casuta "Show popup" daca si numai daca nu avem nimic selectat in registry - caz in care folosim valoarea implicita - Checked = TRUE.
			If C_RegistryEdit1.getBooleanOption("ShowPopupG", False) Then
				MenuItem_S_ShowPopup.Checked = False
			Else
				MenuItem_S_ShowPopup.Checked = True
			End If
			' The sound item is checked unless intSound is 2. In the checks below, 0 plays
			' mail.wav, 1 beeps, and any other value is silent.
			MenuItem_S_SoundOn.Checked = (intSound <> 2)

			intStep = 10
			'Write the stylsheet if is the first time the program is runned.
			If C_RegistryEdit1.getBooleanOption("First", True) = True Then
				S_System_WriteStyleSheet()
			End If

			intStep = 11
			TreeView_Feeds.BackColor = FontBgColorGroupsAndFeeds
			intStep = 12
			ListView_Headlines.BackColor = FontBgColorHeadlines

			intStep = 13
			' Each column width falls back to its own default when the key is missing.
			ColumnHeader_Headlines.Width = C_RegistryEdit1.getIntOption("LVHeadlineWidth", 271)
			ColumnHeader_ReceivedDates.Width = C_RegistryEdit1.getIntOption("LVDateWidth", 137)
			ColumnHeader_PublishedDates.Width = C_RegistryEdit1.getIntOption("LVPubDateWidth", 127)
			ColumnHeader_Author.Width = C_RegistryEdit1.getIntOption("LVAuthorWidth", 150)
			ColumnHeader_Comments.Width = C_RegistryEdit1.getIntOption("LVCommentsWidth", 250)
			intStep = 14
			TreeView_Feeds.Width = C_RegistryEdit1.getIntOption("FeedsWidth", 210)
			ListView_Headlines.Height = C_RegistryEdit1.getIntOption("HeadlinesHeight", 128)
			m_bCollapsed = C_RegistryEdit1.getBooleanOption("Collapsed", False)

			intStep = 15
			AxWebBrowser_Preview.StatusBar = C_RegistryEdit1.getBooleanOption("BrowserStatus", True)

			intStep = 16
			' The address image starts at the first image in ImageList_Address, and Tag holds that
			' index, 0.
			Label_AddressImage.Image = ImageList_Address.Images(0)
			Label_AddressImage.Tag = 0

			intStep = 17
			'Change intStoragePeriod back to integer.
			Dim strStoragePeriod As String = C_RegistryEdit1.getStringOption("StoragePeriod", CStr(30))
			If strStoragePeriod.Length > 0 Then
				m_nDefStoragePeriod = CInt(strStoragePeriod)
			Else
				m_nDefStoragePeriod = 30
			End If

			intStep = 18
			' A zero or negative check period falls back to 60.
			Dim intCheckPeriod As Integer = C_RegistryEdit1.getIntOption("CheckPeriod", 60)
			If intCheckPeriod > 0 Then
				m_nDefCheckPeriod = intCheckPeriod
			Else
				m_nDefCheckPeriod = 60
			End If

			intStep = 19
			Dim intHeadlineMode As Integer = C_RegistryEdit1.getIntOption("HeadlineMode", 0)
			' Buttons 9, 10 and 11 form a three-way group: all three are released first, then only
			' the one matching the stored mode is pressed, and intLastButton and intButton take
			' its index. A mode matching none of the three leaves all released and both fields
			' unchanged.
			ToolBar1.Buttons.Item(11).Pushed = False
			ToolBar1.Buttons.Item(10).Pushed = False
			ToolBar1.Buttons.Item(9).Pushed = False
			If MODE_DESCRIPTION = intHeadlineMode Then
				'Mode HW.
				ToolBar1.Buttons.Item(11).Pushed = True
				intLastButton = 11
				intButton = 11
			ElseIf MODE_BROWSER = intHeadlineMode Then
				'Mode H.
				ToolBar1.Buttons.Item(10).Pushed = True
				intLastButton = 10
				intButton = 10
			ElseIf MODE_PREVIEW = intHeadlineMode Then
				'Mode W.
				ToolBar1.Buttons.Item(9).Pushed = True
				intLastButton = 9
				intButton = 9
			End If

		Catch ex As Exception
			MsgBox("Error " & CStr(intStep) & " loading registry form settings" & Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Critical)
		End Try
	End Sub

	'Loads filter settings from registry.
	Public Sub S_System_LoadRegistryFilterSettings()
		Try
			Dim Item As UpdateItem
			Dim intCountType As Integer
			Dim intCountDate As Integer
			' Each entry pairs a caption with the value stored in the registry. The stored value
			' is m_nValue, not the position in the list.
			Dim arrayUpdateTypeFilterItem() As UpdateItem = New UpdateItem(4) {New UpdateItem("All", 0), New UpdateItem("New", 1), New UpdateItem("Unread", 2), New UpdateItem("Important", 3), New UpdateItem("Read", 4)}
			For intCountType = 0 To arrayUpdateTypeFilterItem.Length - 1
				Item = arrayUpdateTypeFilterItem(intCountType)
				ComboBox_TypeFilter.Items.Add(Item)
				' The entry whose value matches "TypeFilter" becomes selected and its value goes
				' into intTypeFilter. If none matches, nothing is selected and intTypeFilter keeps
				' its earlier value.
				If Item.m_nValue = C_RegistryEdit1.getIntOption("TypeFilter", 0) Then
					ComboBox_TypeFilter.SelectedIndex = intCountType
					intTypeFilter = Item.m_nValue

				End If
			Next

			' Date filter values are minutes, except 0 for "All" and 1 for "Today"; for example,
			' "Last 2 hours" stores 120. As with the type filter, only a matching value selects an
			' entry and sets intDateFilterMin.
			Dim arrayUpdateDateFilterItem() As UpdateItem = New UpdateItem(14) {New UpdateItem("All", 0), New UpdateItem("Today", 1), New UpdateItem("Last 15 minutes", 15), New UpdateItem("Last 30 minutes", 30), New UpdateItem("Last hour", 60), New UpdateItem("Last 2 hours", 120), New UpdateItem("Last 4 hours", 240), New UpdateItem("Last 6 hours", 360), New UpdateItem("Last 8 hours", 480), New UpdateItem("Last 10 hours", 600), New UpdateItem("Last 12 hours", 720), New UpdateItem("Last 18 hours", 1080), New UpdateItem("Last 24 hours", 1440), New UpdateItem("Last 48 hours", 2880), New UpdateItem("Last 96 hours", 5760)}
			For intCountDate = 0 To arrayUpdateDateFilterItem.Length - 1
				Item = arrayUpdateDateFilterItem(intCountDate)
				ComboBox_DateFilter.Items.Add(Item)
				If Item.m_nValue = C_RegistryEdit1.getIntOption("DateFilter", 0) Then
					ComboBox_DateFilter.SelectedIndex = intCountDate
					intDateFilterMin = Item.m_nValue
				End If
			Next

			TextBox_Keyword.Text = C_RegistryEdit1.getStringOption("KeyFilter", "")
			' The keyword filter text is copied into strKeyWoordFilter, so the filter starts from
			' the stored keyword.
			strKeyWoordFilter = TextBox_Keyword.Text

		Catch ex As Exception
			MsgBox("Error loading registry filter settings" & Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Critical)
		End Try
	End Sub

	'Updates the menu, treeview and toolbar with enable/disable the according fields.
	Public Sub S_System_UpdateMenuToolbar()
		' Nodes(0) is the root node, and its children are the feeds, so the tree must already hold
		' a root. Delete is enabled only when the root has at least one child.
		If TreeView_Feeds.Nodes(0).Nodes.Count = 0 Then
			ToolBarButton_Delete.Enabled = False
		Else
			ToolBarButton_Delete.Enabled = True
		End If
		' boolFeedExist alone decides whether Get All and Clear are available.
		If boolFeedExist = True Then
			ToolBarButton_GetAllNewHeadlines.Enabled = True
			ToolBarButton_Clear.Enabled = True
		Else
			ToolBarButton_GetAllNewHeadlines.Enabled = False
			ToolBarButton_Clear.Enabled = False
		End If
	End Sub


	''' <summary>
	''' The steps run in a fixed order. Feed data is saved first, the startup path is written to the
	''' registry, and the release is downloaded to a temp file. Only after a complete download is
	''' InstallStarter.exe started with that file, and the program shuts down.
	''' </summary>
	Private Shared Sub S_System_StartUpgrade(ByRef form As Form_Main, ByVal strLink As String)
		Dim WebResponsePage As System.Net.HttpWebResponse = Nothing, WriterStream As System.IO.Stream = Nothing
		Try

			'First we save rssreader.rss.dat.
			form.boolSaveFeedData = False
			C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath())

			'Second we save rssreader path.
			Dim Registry As Microsoft.Win32.RegistryKey
			' CreateSubKey opens the key under the current user, or creates it if it does not
			' exist.
			Registry = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Gartelor\RssReaderPath")
			Registry.SetValue("Path", Application.StartupPath)
			Registry.Close()

			'Third we start the download the new version.
			Dim strTempPath As String = System.IO.Path.GetTempPath() & Application.ProductName & Application.ProductVersion
			Dim WebRequestPage As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(strLink), System.Net.HttpWebRequest)
			WebRequestPage.UserAgent = "RssReader/" & Application.ProductVersion & " (http://www.feedreader.example) " & Environment.OSVersion.ToString()

			' When F_System_GetProxy returns a proxy, no-cache headers are added so that an HTTP
			' cache along the way should not serve an old copy.
			Dim myProxy As WebProxy
			myProxy = F_System_GetProxy(strLink)
			If Not (myProxy Is Nothing) Then
				WebRequestPage.Proxy = CType(myProxy, IWebProxy)
				WebRequestPage.Headers.Add("Cache-Control", "no-cache")
				WebRequestPage.Headers.Add("Pragma", "no-cache")
			End If
			WebResponsePage = CType(WebRequestPage.GetResponse(), System.Net.HttpWebResponse)

			Dim WebRespStream As System.IO.Stream = WebResponsePage.GetResponseStream()

			WriterStream = File.Create(strTempPath)

			' ContentLength is -1 when the server sends no length. lngFileLength then becomes 1,
			' so the percentage below never divides by zero.
			Dim lngContentLength As Long = WebResponsePage.ContentLength
			Dim lngFileLength As Long = CInt(IIf((lngContentLength > 0), lngContentLength, 1))
			Dim lngDownloadedBytes As Long = 0

			Dim lngReadBytes As Long
			Dim buffer() As Byte
			' The buffer is a tenth of the announced size, but at least 1023; ReDim adds one more
			' element. Example: 4,000 bytes gives 400, which is raised to 1023, for a 1024-byte
			' buffer. 5,000,000 bytes gives a 500,001-byte buffer.
			lngReadBytes = CInt(lngContentLength / 10)
			If lngReadBytes < 1023 Then
				lngReadBytes = 1023
			End If
			ReDim buffer(CInt(lngReadBytes))
			Dim intProcent As Integer

			form.S_System_SetProgressBarBounds(0, 100)
			lngReadBytes = 0
			' The loop ends when Read returns 0 at the end of the stream; that last pass writes
			' nothing. Example: 250,000 of 1,000,000 bytes shows 25 %.
			Do
				lngReadBytes = WebRespStream.Read(buffer, 0, buffer.Length - 1)
				lngDownloadedBytes = lngDownloadedBytes + lngReadBytes
				WriterStream.Write(buffer, 0, CInt(lngReadBytes))
				intProcent = CInt((lngDownloadedBytes * 100) / lngFileLength)
				form.S_System_SetProgressBarBounds(0, 100)
				form.S_System_SetProgressBar(intProcent, -1, -1)
				form.StatusText.Text = "Update download progress: " & intProcent & " %"
			Loop While lngReadBytes > 0

			' The file is flushed and closed before the installer starts, so it is complete on
			' disk when handed over.
			WriterStream.Flush()
			WebRespStream.Close()
			WriterStream.Close()
			WebResponsePage.Close()

			' The installer starts only if InstallStarter.exe sits in the startup folder, and then
			' the program shuts down. Otherwise the downloaded file stays in the temp folder and
			' the program keeps running.
			If File.Exists(Application.StartupPath & "\InstallStarter.exe") Then
				Dim psiSetupInfo As New ProcessStartInfo(IO.Path.Combine(Application.StartupPath, "InstallStarter.exe"), strTempPath)
				Process.Start(psiSetupInfo)
				form.S_System_ShutDown()
			Else
				MsgBox("File " & Application.StartupPath & "\InstallStarter.exe is missing", MsgBoxStyle.Critical)
			End If
		Catch ex As Exception
			' A failed download closes the file and the response.
			If Not WriterStream Is Nothing Then WriterStream.Close()
			If Not WebResponsePage Is Nothing Then WebResponsePage.Close()
			MsgBox("Update failed. Try to do it manually" & Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Critical, "RssReader - update")
		End Try
	End Sub

	Private Shared Sub S_System_CheckForUpgrade(ByVal form As Form_Main, Optional ByVal bCheckRegistry As Boolean = True)
		Try
			Dim VersionReleaseReal As String
			' The value left in VersionReleaseReal is what S_System_StartUpgrade receives as its
			' download link.
			Dim VersionRelease As String = F_System_CheckForUpgrade(VersionReleaseReal, bCheckRegistry)
			If VersionRelease.Length > 0 AndAlso (New Version(VersionRelease) > New Version(Application.ProductVersion)) Then
				Dim FormUpdate As New Form_CheckForUpdates()
				FormUpdate.lblCurRelease.Text = Application.ProductVersion
				FormUpdate.lblNextRelease.Text = VersionRelease
				' The download starts only when the dialog returns Yes.
				If FormUpdate.ShowDialog() = (System.Windows.Forms.DialogResult.Yes) Then
					S_System_StartUpgrade(form, VersionReleaseReal)
				End If
			Else
				' "No updates found" is shown only when bCheckRegistry is False; otherwise no
				' message appears.
				If Not bCheckRegistry Then
					MsgBox("No updates found, the latest version is installed", MsgBoxStyle.OkOnly, "RssReader - upgrade")
				End If
			End If

		Catch ex As Exception
			MsgBox("Update failed. Try to do it manually" & Chr(13) & Chr(10) & ex.Message, MsgBoxStyle.Critical, "RssReader - update")
		End Try
	End Sub

	'Main function to get new headlines from a feed.
	Private Shared Sub S_Headlines_CheckForNewHeadlines(ByVal form As Form_Main, Optional ByVal bCheckTimer As Boolean = True, Optional ByVal FeedSelected As C_GetFeedData = Nothing)
		Try
			Dim FeedData As C_GetFeedData
			Dim CountNode As Integer
			Dim CountNewHeadlines As Integer
			' The shared new-headline list is emptied first, so the popup shows only what this run
			' found.
			form.m_arNewHeadlines.Clear()
			Dim intMaxProgress As Integer
			Dim intProgress As Integer

			Dim Node As TreeNode
			Dim CountGroups As Integer
			Dim FeedDataG As C_GetFeedData

			If form.TreeView_Feeds.Nodes.Count > 0 Then
				form.S_System_SetProgressBarBounds(0, 100)
				intMaxProgress = C_FeedEdit1.F_GetFeedCount()
				'Initialize node with general feed nodes.
				Node = form.TreeView_Feeds.Nodes(0)
				'CountNode represents number of current node.
				CountNode = 0
				'NumberOfNewHeadlines.
				CountNewHeadlines = 0
				' Setting boolAddFeed stops the loop before the next feed, leaving the remaining
				' feeds unchecked in this run.
				For CountNode = 0 To C_FeedEdit1.Count - 1
					If boolAddFeed Then
						Exit For
					Else
						'Get feed data from feed array.
						FeedData = C_FeedEdit1.F_GetFeedWithURL(CStr(Node.Nodes.Item(CountNode).Tag))

						'Check if feed is null.
						If (FeedSelected Is Nothing) OrElse (FeedSelected.F_GetFeedURL() = FeedData.F_GetFeedURL()) Then
							If Not TypeOf FeedData Is C_GetFeedGroupData Then
								CountNewHeadlines = CountNewHeadlines + F_Headlines_CheckForNewFeedHeadlines1(form, Node.Nodes(CountNode), FeedData, bCheckTimer)
								intProgress = intProgress + 1
								' Progress is a percentage of all feeds. Example: 3 of 12 gives
								' CInt(300 / 12) = 25.
								form.S_System_SetProgressBar(CInt(intProgress * 100 / intMaxProgress), 0, 100)

							Else

								For CountGroups = 0 To CType(FeedData, C_GetFeedGroupData).m_childs.Count - 1
									FeedDataG = CType(FeedData, C_GetFeedGroupData).F_GetFeedDataWithURL(CStr(Node.Nodes.Item(CountNode).Nodes.Item(CountGroups).Tag))
									CountNewHeadlines = CountNewHeadlines + F_Headlines_CheckForNewFeedHeadlines1(form, Node.Nodes.Item(CountNode).Nodes.Item(CountGroups), FeedDataG, bCheckTimer)
									intProgress = intProgress + 1
									form.S_System_SetProgressBar(CInt(intProgress * 100 / intMaxProgress), 0, 100)
								Next

								If (Not form.TreeView_Feeds.SelectedNode Is Nothing) AndAlso (form.TreeView_Feeds.SelectedNode.Tag Is FeedData.F_GetFeedURL()) Then
									form.S_Preview_CreateHTMLFile(FeedData)
								End If
							End If
						End If
					End If
				Next

				' The progress bar returns to 0 once every feed has been visited.
				form.S_System_SetProgressBar(0, -1, -1)

				' Sound, popup, tray text and the save happen only when new headlines were found.
				If CountNewHeadlines > 0 Then
					If intSound = 0 Then
						C_PlayWAV1.PlayWAV(Application.StartupPath & "\mail.wav", False)
					ElseIf intSound = 1 Then
						Beep()
					End If

					S_System_PopupNewHeadlinesPopup(form)
					form.NotifyIcon_SystemTray.Text = "RssReader" & vbCrLf & "Last update: " & CStr(Now())
					form.boolSaveFeedData = False
					C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath())
				End If
				' boolHistoryFinish gates both the count entry and the "Finished auto" entry, and
				' it is cleared only after the latter.
				If (form.boolHistoryFinish) Then
					form.arraylistHistory.Add(CStr(Now()) & " - " & CStr(CountNewHeadlines) & " new headlines found")
				End If
			End If

		Catch ex As Exception
			' A failure is logged, and pending new headlines are dropped. The code after the Try
			' still runs, so the Get items and the timer are restored.
			form.arraylistHistory.Add(CStr(Now()) & " - Error 2 can't check feed, " & ex.Message)
			form.m_arNewHeadlines.Clear()
		End Try

		' These items are disabled when a background check starts and are re-enabled here on
		' success or failure.
		form.ToolBarButton_GetAllNewHeadlines.Enabled = True
		form.MenuItem_F_GetNewFeedHeadlines.Enabled = True
		form.MenuItem_S_GetAllNewHeadlines.Enabled = True


		' DateTimerOffset is set when the check starts, and DateDiff gives the seconds since then.
		' Example: 20 seconds gives an Interval of 60000 − 20 = 59980; 60000 or more gives 1000.
		' Start is invoked on the form's thread because this method runs on the worker.
		If Not form.Timer_CheckForNewHeadlines.Enabled Then
			Dim DateTimerOffsetDiff As Integer
			DateTimerOffsetDiff = CInt(DateDiff(DateInterval.Second, form.DateTimerOffset, Now))
			If DateTimerOffsetDiff < 60000 Then
				form.Timer_CheckForNewHeadlines.Interval = 60000 - DateTimerOffsetDiff
			Else
				form.Timer_CheckForNewHeadlines.Interval = 1000
			End If
			form.Invoke(New MyEmpty(AddressOf form.Timer_CheckForNewHeadlines.Start))
		End If

		' The history entry differs by mode: an auto run logs only while boolHistoryFinish is set,
		' and a manual run names the group when FeedSelected is given.
		If (bCheckTimer) Then
			If (form.boolHistoryFinish) Then
				form.arraylistHistory.Add(CStr(Now()) & " - Finished auto all new headlines check")
				form.boolHistoryFinish = False
			End If
		Else
			If (FeedSelected Is Nothing) Then
				form.arraylistHistory.Add(CStr(Now()) & " - Finished manual all new headlines check")
			Else

				form.arraylistHistory.Add(CStr(Now()) & " - Finished manual group (" & FeedSelected.m_strTitle & ") new headlines check")
			End If

		End If

		form.StatusText.Text = "Finished checking for new headlines"

		S_System_FlushMemory()

	End Sub

	''' <summary>
	''' With its argument list left out, the check runs every feed with bCheckTimer True.
	''' </summary>
	Private Sub S_Headlines_CheckFeedsForNewHeadlinesWithTimer()
		S_Headlines_CheckForNewHeadlines(Me)
	End Sub

	''' <summary>
	''' This runs the same check for every feed, with bCheckTimer False.
	''' </summary>
	Private Sub S_Headlines_CheckFeedsForNewHeadlinesWithoutTimer()
		S_Headlines_CheckForNewHeadlines(Me, False)
	End Sub

	'Starts the check for new headlines on m_tw, one check at a time. The worker enables the Get
	'items and, on the form's thread, the timer again when it ends, timed from DateTimerOffset.
	Public Sub S_Headlines_BackgroundCheckForNewHeadlines(ByVal bCheckTimer As Boolean, ByVal Feed As C_GetFeedData)
		' Only one check runs at a time. While m_tw is alive the call does nothing, so the timer
		' and the Get items are left as they are.
		If Not m_tw.IsAlive Then
			Timer_CheckForNewHeadlines.Enabled = False
			DateTimerOffset = Now
			ToolBarButton_GetAllNewHeadlines.Enabled = False
			MenuItem_F_GetNewFeedHeadlines.Enabled = False
			MenuItem_S_GetAllNewHeadlines.Enabled = False
			boolHistory = True
			m_run = New C_BackgroundCheckForNewHeadlinesThread(Me, bCheckTimer, Feed)
			m_tw = New Thread(AddressOf m_run.run)
			m_tw.Start()
		End If
	End Sub

	'Starts the check for a new release on m_up, and the daily timer that starts the next one.
	Public Sub S_System_StartCheckForUpgrade(ByVal bCheckRegistry As Boolean)
		' The timer is enabled on every call, even when a check is already running on m_up. m_up
		' must not be Nothing when this runs.
		Timer_CheckForUpgradeTimer.Enabled = True
		If Not m_up.IsAlive Then
			m_update = New C_UpgradeThread(Me, bCheckRegistry)
			m_up = New Thread(AddressOf m_update.run)
			m_up.Start()
		End If
	End Sub

	'Function that pops the new headlines popup.
	Public Shared Sub S_System_PopupNewHeadlinesPopup(ByVal form As Form_Main)
		' The popup appears only when headlines are pending and "ShowPopupG" is false, and
		' ShowDialog blocks until it closes. The list is cleared either way, so the next check
		' starts empty.
		If form.m_arNewHeadlines.Count > 0 Then
			If Not C_RegistryEdit1.getBooleanOption("ShowPopupG", False) Then
				With FormPopup
					.FormMain = form
					.ListBox_NewHeadlines.Items.Clear()
					Dim intCount As Integer
					For intCount = 0 To form.m_arNewHeadlines.Count - 1
						.ListBox_NewHeadlines.Items.Add(form.m_arNewHeadlines.Item(intCount))
					Next
					' The popup's display time comes from "PopupPeriod" and is set on the shared
					' Form_Popup field before showing.
					Form_Popup.intSeconds = C_RegistryEdit1.getIntOption("PopupPeriod", 60)
					.Opacity = 1
					.ShowDialog()
				End With
			End If
			form.m_arNewHeadlines.Clear()
		End If
	End Sub

	Private Sub S_Headlines_CheckForNewFeedHeadlinesWithTimer()
		S_GetNewFeedHeadlines(Me)
	End Sub

	'Function thet gets new feed headlines of one.
	Public Shared Sub S_GetNewFeedHeadlines(ByVal form As Form_Main)
		' A group's child table, or a one-entry table wrapping a single feed, lets one loop handle
		' both cases. Inactive feeds are skipped.
		Dim FeedData As C_GetFeedData = form.F_Feeds_GetSelectedFeed()
		Dim intNewHeadlines As Integer
		Dim intMarkedOld As Integer
		' intSumNewHeadlines sums the new headlines of every feed checked, so that a group reports them all.
		Dim intSumNewHeadlines As Integer
		If Not FeedData Is Nothing Then
			Dim HashTableFeeds As Hashtable
			If TypeOf FeedData Is C_GetFeedGroupData Then
				HashTableFeeds = CType(FeedData, C_GetFeedGroupData).m_childs
			Else
				HashTableFeeds = New Hashtable()
				HashTableFeeds.Add(FeedData.F_GetFeedURL(), FeedData)
			End If
			Dim enumFeeds As IDictionaryEnumerator
			enumFeeds = HashTableFeeds.GetEnumerator()
			Do While enumFeeds.MoveNext()
				FeedData = CType(enumFeeds.Value, C_GetFeedData)
				If FeedData.m_bActive Then
					form.StatusText.Text = "Checking feed """ & FeedData.m_strTitle & """ for new headlines"

					' Headlines marked old are counted, and a non-zero total also triggers the
					' save below.
					intMarkedOld = intMarkedOld + FeedData.F_MarkAllOld(True)
					' The code treats -1 from F_Parse as a failed check and any other value as the
					' number of new headlines.
					intNewHeadlines = FeedData.F_Parse(FeedData.F_GetFeedURL())
					If intNewHeadlines > 0 Then
						intSumNewHeadlines = intSumNewHeadlines + intNewHeadlines
						FeedData.F_FeedUpdateHTMLfile()
						Dim intMode As Integer
						intMode = FeedData.m_nPopup
						' A feed's m_nPopup of -1 defers to the global "ShowPopup" value, default
						' 1. Mode 1 always queues headlines, 3 only when the form is hidden, and 2
						' when it is hidden or minimized; other values never queue them.
						If intMode = -1 Then
							intMode = C_RegistryEdit1.getIntOption("ShowPopup", 1)
						End If
						If intMode = 1 OrElse (intMode = 3 AndAlso Not form.Visible) OrElse (intMode = 2 AndAlso (Not form.Visible OrElse form.WindowState = FormWindowState.Minimized)) Then
							form.m_arNewHeadlines.AddRange(FeedData.m_arNewHeadlines.ToArray())
						End If

					End If

					' For a group, the selected node is the group node itself, so it ends with the
					' colour set for the last child checked.
					Dim Node As TreeNode = form.TreeView_Feeds.SelectedNode
					If (intNewHeadlines = -1) Then
						Node.ForeColor = FontColorFeedsFailed
					Else
						Node.ForeColor = FontColorFeedsUnread
					End If
				End If
			Loop
			' For a group, the sum replaces the last child's count. Example: children returning 2,
			' -1 and 3 report 5. If no child found any, the last child's value stays, which may be
			' -1.
			If intSumNewHeadlines > 0 Then intNewHeadlines = intSumNewHeadlines
		End If

		' The selection is read again because FeedData was reused in the loop. Each child node of
		' a group is relabelled with its title and its unread count, for example "News (4)".
		FeedData = form.F_Feeds_GetSelectedFeed()
		If TypeOf FeedData Is C_GetFeedGroupData Then
			Dim intCount As Integer
			Dim MyNode As TreeNode = form.TreeView_Feeds.SelectedNode
			For intCount = 0 To MyNode.Nodes.Count - 1
				FeedData = F_Feeds_GetFeed(CStr(MyNode.Nodes.Item(intCount).Tag))
				If Not FeedData Is Nothing Then
					If FeedData.F_GetUnread() > 0 Then
						MyNode.Nodes.Item(intCount).ForeColor = FontColorFeedsUnread
						MyNode.Nodes.Item(intCount).Text = FeedData.m_strTitle
						MyNode.Nodes.Item(intCount).Text &= " (" & CStr(FeedData.F_GetUnread()) & ")"
					Else
						MyNode.Nodes.Item(intCount).ForeColor = FontColorFeedsRead
						MyNode.Nodes.Item(intCount).Text = FeedData.m_strTitle
					End If
				End If
			Next
		Else
			' A single feed is sorted and its preview rebuilt only when something new arrived;
			' after a failure its unread count is not refreshed.
			If intNewHeadlines > 0 Then
				FeedData.S_SortHeadlines()
				form.S_Preview_CreateHTMLFile(FeedData)
			End If

			If intNewHeadlines <> -1 Then form.S_Feeds_UpdateNumberUnreadHeadlines(FeedData)
		End If

		' Data is saved and the headline list reloaded when anything was added or marked old.
		If (intNewHeadlines > 0 Or intMarkedOld > 0) Then
			form.boolSaveFeedData = False
			C_FeedEdit1.F_SaveFeedData(F_System_GetStoragePath())

			form.S_Headlines_LoadHeadlinesList(form.F_Feeds_GetSelectedFeed(), False)

		End If

		If intNewHeadlines > 0 Then
			If intSound = 0 Then
				C_PlayWAV1.PlayWAV(Application.StartupPath & "\mail.wav", False)
			ElseIf intSound = 1 Then
				Beep()
			End If

			S_System_PopupNewHeadlinesPopup(form)
		End If

		If intNewHeadlines = -1 Then
			form.arraylistHistory.Add(CStr(Now()) & " - failure while geting new headlines")
		Else
			form.arraylistHistory.Add(CStr(Now()) & " - " & CStr(intNewHeadlines) & " new headlines found")
		End If

		form.NotifyIcon_SystemTray.Text = "RssReader" & vbCrLf & "Last update: " & CStr(Now())
		form.ToolBarButton_GetAllNewHeadlines.Enabled = True
		form.MenuItem_F_GetNewFeedHeadlines.Enabled = True
		form.MenuItem_S_GetAllNewHeadlines.Enabled = True

		If intNewHeadlines = -1 Then
			form.StatusText.Text = "Finished failure while geting new headlines"
		Else
			form.StatusText.Text = "Finished " & CStr(intNewHeadlines) & " new headlines found"
		End If

		' Here FeedData is the selected feed for a single feed. For a group it is the last child
		' looked up in the loop above, and nothing is logged if that lookup found no feed.
		If Not FeedData Is Nothing Then form.arraylistHistory.Add(CStr(Now()) & " - Finished manual feed (" & FeedData.m_strTitle & ") new headlines check")

		S_System_FlushMemory()

	End Sub

End Class
