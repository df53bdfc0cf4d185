Partial Class Form_Options
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox_StartMaximized As CheckBox
    Friend WithEvents ComboBox_CheckPeriod As ComboBox
    Friend WithEvents ComboBox_StoragePeriod As ComboBox
    Friend WithEvents Textbox_ProxyPassword As TextBox
    Friend WithEvents Textbox_ProxyUser As TextBox
    Friend WithEvents Textbox_ProxyPort As TextBox
    Friend WithEvents Textbox_ProxyAddress As TextBox
    Friend WithEvents ComboBox_ShowPopup As ComboBox
    Friend WithEvents CheckBox_CheckFeeds As CheckBox
    Friend WithEvents ComboBox_PopupPeriod As ComboBox
    Friend WithEvents CheckBox_CheckUpdateTitle As CheckBox
    Friend WithEvents CheckBox_CheckVersion As CheckBox
    Friend WithEvents CheckBox_ShowPopupG As CheckBox
    Friend WithEvents CheckBox_RunAtStartup As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents TabControl_Options As TabControl
    Friend WithEvents TabPage_General As TabPage
    Friend WithEvents TabPage_Feeds As TabPage
    Friend WithEvents TabPage_Proxy As TabPage
    Friend WithEvents TabPage_Fonts As TabPage
    Friend WithEvents TextBox_HeadlinesUnread As TextBox
    Friend WithEvents TextBox_FeedsUnread As TextBox
    Friend WithEvents Button_HeadlinesUnread As Button
    Friend WithEvents Button_FeedsUnread As Button
    Friend WithEvents TextBox_FeedsFailed As TextBox
    Friend WithEvents Button_FeedsFailed As Button
    Friend WithEvents TextBox_HeadlinesNew As TextBox
    Friend WithEvents Button_HeadlinesNew As Button
    Friend WithEvents Button_HeadlinesRead As Button
    Friend WithEvents TextBox_HeadlinesRead As TextBox
    Friend WithEvents Textbox_FeedsRead As TextBox
    Friend WithEvents Button_FeedsRead As Button
    Friend WithEvents TabControl_Fonts As TabControl
    Friend WithEvents TabPage_Groups As TabPage
    Friend WithEvents TabPage_Feeds2 As TabPage
    Friend WithEvents TabPage_Headlines As TabPage
    Friend WithEvents TabPage_Preview As TabPage
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents TextBox_HeadlinesImportant As TextBox
    Friend WithEvents Button_HeadlinesImportant As Button
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents TextBox_GroupsRead As TextBox
    Friend WithEvents Button_GroupsRead As Button
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents TextBox_GroupsUnread As TextBox
    Friend WithEvents Button_GroupsUnread As Button
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents TextBox_PreviewTitle As TextBox
    Friend WithEvents Button_PreviewTitle As Button
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents GroupBox17 As GroupBox
    Friend WithEvents TextBox_GroupsAndFeeds As TextBox
    Friend WithEvents Button_GroupsAndFeeds As Button
    Friend WithEvents FontDialog_Options As FontDialog
    Friend WithEvents ColorDialog_Options As ColorDialog
    Friend WithEvents GroupBox18 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ComboBox_WayToMinimize As ComboBox
    Friend WithEvents GroupBox_Popup As GroupBox
    Friend WithEvents Button_PreviewDescription As System.Windows.Forms.Button
    Friend WithEvents TextBox_PreviewDescription As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Options))
        Me.TabControl_Options = New System.Windows.Forms.TabControl
        Me.TabPage_General = New System.Windows.Forms.TabPage
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.CheckBox_ShowSystemTrayWarning = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.ComboBox_WayToMinimize = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CheckBox_CheckVersion = New System.Windows.Forms.CheckBox
        Me.CheckBox_RunAtStartup = New System.Windows.Forms.CheckBox
        Me.CheckBox_CheckFeeds = New System.Windows.Forms.CheckBox
        Me.CheckBox_StartMaximized = New System.Windows.Forms.CheckBox
        Me.TabPage_Feeds = New System.Windows.Forms.TabPage
        Me.GroupBox_Sounds = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CheckBox_NoSound = New System.Windows.Forms.CheckBox
        Me.CheckBox_PCBeep = New System.Windows.Forms.CheckBox
        Me.CheckBox_WAVFile = New System.Windows.Forms.CheckBox
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.CheckBox_CheckUpdateTitle = New System.Windows.Forms.CheckBox
        Me.GroupBox_Popup = New System.Windows.Forms.GroupBox
        Me.CheckBox_ShowPopupG = New System.Windows.Forms.CheckBox
        Me.ComboBox_PopupPeriod = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBox_ShowPopup = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBox_StoragePeriod = New System.Windows.Forms.ComboBox
        Me.ComboBox_CheckPeriod = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage_Browser = New System.Windows.Forms.TabPage
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.CheckBox_BrowserStatus = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ComboBox_Browser = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.TabPage_Proxy = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox_ProxyManual = New System.Windows.Forms.CheckBox
        Me.CheckBox_ProxyAuto = New System.Windows.Forms.CheckBox
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.Textbox_ProxyPort = New System.Windows.Forms.TextBox
        Me.Textbox_ProxyAddress = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.CheckBox_UseLocal = New System.Windows.Forms.CheckBox
        Me.CheckBox_UseAuthentication = New System.Windows.Forms.CheckBox
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.Textbox_ProxyPassword = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Textbox_ProxyUser = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CheckBox_UseProxy = New System.Windows.Forms.CheckBox
        Me.TabPage_Fonts = New System.Windows.Forms.TabPage
        Me.TabControl_Fonts = New System.Windows.Forms.TabControl
        Me.TabPage_Groups = New System.Windows.Forms.TabPage
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.Button_GroupsAndFeedsUnfocused = New System.Windows.Forms.Button
        Me.TextBox_GroupsAndFeedsUnfocused = New System.Windows.Forms.TextBox
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Button_FeedsBgColor = New System.Windows.Forms.Button
        Me.Button_GroupsAndFeeds = New System.Windows.Forms.Button
        Me.TextBox_GroupsAndFeeds = New System.Windows.Forms.TextBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Button_GroupsUnread = New System.Windows.Forms.Button
        Me.TextBox_GroupsUnread = New System.Windows.Forms.TextBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Button_GroupsRead = New System.Windows.Forms.Button
        Me.TextBox_GroupsRead = New System.Windows.Forms.TextBox
        Me.TabPage_Feeds2 = New System.Windows.Forms.TabPage
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.TextBox_FeedsFailed = New System.Windows.Forms.TextBox
        Me.Button_FeedsFailed = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.TextBox_FeedsUnread = New System.Windows.Forms.TextBox
        Me.Button_FeedsUnread = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Textbox_FeedsRead = New System.Windows.Forms.TextBox
        Me.Button_FeedsRead = New System.Windows.Forms.Button
        Me.TabPage_Headlines = New System.Windows.Forms.TabPage
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.Button_HeadlinesUnfocused = New System.Windows.Forms.Button
        Me.TextBox_HeadlinesUnfocused = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Button_HeadlinesImportantColor = New System.Windows.Forms.Button
        Me.Button_HeadlinesImportant = New System.Windows.Forms.Button
        Me.TextBox_HeadlinesImportant = New System.Windows.Forms.TextBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.TextBox_HeadlinesNew = New System.Windows.Forms.TextBox
        Me.Button_HeadlinesNew = New System.Windows.Forms.Button
        Me.Button_HeadlinesNewColor = New System.Windows.Forms.Button
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Button_HeadlinesUnreadColor = New System.Windows.Forms.Button
        Me.TextBox_HeadlinesUnread = New System.Windows.Forms.TextBox
        Me.Button_HeadlinesUnread = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Button_HeadlinesReadColor = New System.Windows.Forms.Button
        Me.Button_HeadlinesBgColor = New System.Windows.Forms.Button
        Me.TextBox_HeadlinesRead = New System.Windows.Forms.TextBox
        Me.Button_HeadlinesRead = New System.Windows.Forms.Button
        Me.TabPage_Preview = New System.Windows.Forms.TabPage
        Me.GroupBox29 = New System.Windows.Forms.GroupBox
        Me.Button_PreviewDescriptionColor = New System.Windows.Forms.Button
        Me.Button_PreviewDescription = New System.Windows.Forms.Button
        Me.TextBox_PreviewDescription = New System.Windows.Forms.TextBox
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.Button_PreviewLinksColor = New System.Windows.Forms.Button
        Me.Button_PreviewLinks = New System.Windows.Forms.Button
        Me.TextBox_PreviewLinks = New System.Windows.Forms.TextBox
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.Button_PreviewFeedTitleColor = New System.Windows.Forms.Button
        Me.Button_PreviewFeedTitleBgColor = New System.Windows.Forms.Button
        Me.Button_PreviewFeedTitle = New System.Windows.Forms.Button
        Me.TextBox_PreviewFeedTitle = New System.Windows.Forms.TextBox
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.Button_PreviewDetailsColor = New System.Windows.Forms.Button
        Me.Button_PreviewDetails = New System.Windows.Forms.Button
        Me.TextBox_PreviewDetails = New System.Windows.Forms.TextBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Button_PreviewTitleColor = New System.Windows.Forms.Button
        Me.Button_PreviewBgColor = New System.Windows.Forms.Button
        Me.Button_PreviewTitle = New System.Windows.Forms.Button
        Me.TextBox_PreviewTitle = New System.Windows.Forms.TextBox
        Me.TabPage_StyleSheets = New System.Windows.Forms.TabPage
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ComboBox_StyleSheet = New System.Windows.Forms.ComboBox
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.Button_Browse = New System.Windows.Forms.Button
        Me.TextBox_CustomStyleSheetFile = New System.Windows.Forms.TextBox
        Me.CheckBox_UseCustomStyleSheet = New System.Windows.Forms.CheckBox
        Me.Button_Ok = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.FontDialog_Options = New System.Windows.Forms.FontDialog
        Me.ColorDialog_Options = New System.Windows.Forms.ColorDialog
        Me.OpenFileDialog_CustomStyleSheetFile = New System.Windows.Forms.OpenFileDialog
        Me.TabControl_Options.SuspendLayout()
        Me.TabPage_General.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage_Feeds.SuspendLayout()
        Me.GroupBox_Sounds.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox_Popup.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage_Browser.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage_Proxy.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage_Fonts.SuspendLayout()
        Me.TabControl_Fonts.SuspendLayout()
        Me.TabPage_Groups.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabPage_Feeds2.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage_Headlines.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage_Preview.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage_StyleSheets.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl_Options
        '
        Me.TabControl_Options.Controls.Add(Me.TabPage_General)
        Me.TabControl_Options.Controls.Add(Me.TabPage_Feeds)
        Me.TabControl_Options.Controls.Add(Me.TabPage_Browser)
        Me.TabControl_Options.Controls.Add(Me.TabPage_Proxy)
        Me.TabControl_Options.Controls.Add(Me.TabPage_Fonts)
        Me.TabControl_Options.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl_Options.Location = New System.Drawing.Point(0, 5)
        Me.TabControl_Options.Name = "TabControl_Options"
        Me.TabControl_Options.SelectedIndex = 0
        Me.TabControl_Options.Size = New System.Drawing.Size(576, 395)
        Me.TabControl_Options.TabIndex = 1
        '
        'TabPage_General
        '
        Me.TabPage_General.Controls.Add(Me.GroupBox18)
        Me.TabPage_General.Controls.Add(Me.GroupBox2)
        Me.TabPage_General.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_General.Name = "TabPage_General"
        Me.TabPage_General.Size = New System.Drawing.Size(568, 369)
        Me.TabPage_General.TabIndex = 0
        Me.TabPage_General.Text = "General"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.CheckBox_ShowSystemTrayWarning)
        Me.GroupBox18.Controls.Add(Me.Label9)
        Me.GroupBox18.Controls.Add(Me.ComboBox_WayToMinimize)
        Me.GroupBox18.Location = New System.Drawing.Point(8, 144)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(552, 80)
        Me.GroupBox18.TabIndex = 2
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "System Tray"
        '
        'CheckBox_ShowSystemTrayWarning
        '
        Me.CheckBox_ShowSystemTrayWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_ShowSystemTrayWarning.Location = New System.Drawing.Point(16, 48)
        Me.CheckBox_ShowSystemTrayWarning.Name = "CheckBox_ShowSystemTrayWarning"
        Me.CheckBox_ShowSystemTrayWarning.Size = New System.Drawing.Size(456, 16)
        Me.CheckBox_ShowSystemTrayWarning.TabIndex = 8
        Me.CheckBox_ShowSystemTrayWarning.Text = "Display ""RssReader is still running in the system tray"" warning message"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(256, 24)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Minimize RssReader to system tray by pressing: "
        '
        'ComboBox_WayToMinimize
        '
        Me.ComboBox_WayToMinimize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_WayToMinimize.Location = New System.Drawing.Point(272, 24)
        Me.ComboBox_WayToMinimize.Name = "ComboBox_WayToMinimize"
        Me.ComboBox_WayToMinimize.Size = New System.Drawing.Size(144, 21)
        Me.ComboBox_WayToMinimize.TabIndex = 7
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBox_CheckVersion)
        Me.GroupBox2.Controls.Add(Me.CheckBox_RunAtStartup)
        Me.GroupBox2.Controls.Add(Me.CheckBox_CheckFeeds)
        Me.GroupBox2.Controls.Add(Me.CheckBox_StartMaximized)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(552, 128)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Startup"
        '
        'CheckBox_CheckVersion
        '
        Me.CheckBox_CheckVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_CheckVersion.Location = New System.Drawing.Point(16, 96)
        Me.CheckBox_CheckVersion.Name = "CheckBox_CheckVersion"
        Me.CheckBox_CheckVersion.Size = New System.Drawing.Size(472, 16)
        Me.CheckBox_CheckVersion.TabIndex = 6
        Me.CheckBox_CheckVersion.Text = "Check for program updates at startup"
        '
        'CheckBox_RunAtStartup
        '
        Me.CheckBox_RunAtStartup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_RunAtStartup.Location = New System.Drawing.Point(16, 24)
        Me.CheckBox_RunAtStartup.Name = "CheckBox_RunAtStartup"
        Me.CheckBox_RunAtStartup.Size = New System.Drawing.Size(464, 16)
        Me.CheckBox_RunAtStartup.TabIndex = 3
        Me.CheckBox_RunAtStartup.Text = "Start RssReader when Windows starts"
        '
        'CheckBox_CheckFeeds
        '
        Me.CheckBox_CheckFeeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_CheckFeeds.Location = New System.Drawing.Point(16, 72)
        Me.CheckBox_CheckFeeds.Name = "CheckBox_CheckFeeds"
        Me.CheckBox_CheckFeeds.Size = New System.Drawing.Size(472, 16)
        Me.CheckBox_CheckFeeds.TabIndex = 5
        Me.CheckBox_CheckFeeds.Text = "Check for new headlines at startup"
        '
        'CheckBox_StartMaximized
        '
        Me.CheckBox_StartMaximized.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_StartMaximized.Location = New System.Drawing.Point(16, 48)
        Me.CheckBox_StartMaximized.Name = "CheckBox_StartMaximized"
        Me.CheckBox_StartMaximized.Size = New System.Drawing.Size(464, 16)
        Me.CheckBox_StartMaximized.TabIndex = 4
        Me.CheckBox_StartMaximized.Text = "Open main window when RssReader starts"
        '
        'TabPage_Feeds
        '
        Me.TabPage_Feeds.Controls.Add(Me.GroupBox_Sounds)
        Me.TabPage_Feeds.Controls.Add(Me.GroupBox19)
        Me.TabPage_Feeds.Controls.Add(Me.GroupBox_Popup)
        Me.TabPage_Feeds.Controls.Add(Me.GroupBox4)
        Me.TabPage_Feeds.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Feeds.Name = "TabPage_Feeds"
        Me.TabPage_Feeds.Size = New System.Drawing.Size(568, 369)
        Me.TabPage_Feeds.TabIndex = 1
        Me.TabPage_Feeds.Text = "Feeds"
        '
        'GroupBox_Sounds
        '
        Me.GroupBox_Sounds.Controls.Add(Me.Label10)
        Me.GroupBox_Sounds.Controls.Add(Me.CheckBox_NoSound)
        Me.GroupBox_Sounds.Controls.Add(Me.CheckBox_PCBeep)
        Me.GroupBox_Sounds.Controls.Add(Me.CheckBox_WAVFile)
        Me.GroupBox_Sounds.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox_Sounds.Name = "GroupBox_Sounds"
        Me.GroupBox_Sounds.Size = New System.Drawing.Size(552, 88)
        Me.GroupBox_Sounds.TabIndex = 4
        Me.GroupBox_Sounds.TabStop = False
        Me.GroupBox_Sounds.Text = "Sound"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(168, 24)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "When new headlines arrive play:"
        '
        'CheckBox_NoSound
        '
        Me.CheckBox_NoSound.Location = New System.Drawing.Point(184, 64)
        Me.CheckBox_NoSound.Name = "CheckBox_NoSound"
        Me.CheckBox_NoSound.Size = New System.Drawing.Size(104, 16)
        Me.CheckBox_NoSound.TabIndex = 2
        Me.CheckBox_NoSound.Text = "No sound"
        '
        'CheckBox_PCBeep
        '
        Me.CheckBox_PCBeep.Location = New System.Drawing.Point(184, 38)
        Me.CheckBox_PCBeep.Name = "CheckBox_PCBeep"
        Me.CheckBox_PCBeep.TabIndex = 1
        Me.CheckBox_PCBeep.Text = "PC beep "
        '
        'CheckBox_WAVFile
        '
        Me.CheckBox_WAVFile.Location = New System.Drawing.Point(184, 16)
        Me.CheckBox_WAVFile.Name = "CheckBox_WAVFile"
        Me.CheckBox_WAVFile.TabIndex = 0
        Me.CheckBox_WAVFile.Text = "WAV file"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.CheckBox_CheckUpdateTitle)
        Me.GroupBox19.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(552, 56)
        Me.GroupBox19.TabIndex = 3
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Feeds"
        '
        'CheckBox_CheckUpdateTitle
        '
        Me.CheckBox_CheckUpdateTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox_CheckUpdateTitle.Location = New System.Drawing.Point(16, 24)
        Me.CheckBox_CheckUpdateTitle.Name = "CheckBox_CheckUpdateTitle"
        Me.CheckBox_CheckUpdateTitle.Size = New System.Drawing.Size(432, 16)
        Me.CheckBox_CheckUpdateTitle.TabIndex = 11
        Me.CheckBox_CheckUpdateTitle.Text = "Update title from feed (overrule manual edit title)"
        '
        'GroupBox_Popup
        '
        Me.GroupBox_Popup.Controls.Add(Me.CheckBox_ShowPopupG)
        Me.GroupBox_Popup.Controls.Add(Me.ComboBox_PopupPeriod)
        Me.GroupBox_Popup.Controls.Add(Me.Label7)
        Me.GroupBox_Popup.Controls.Add(Me.ComboBox_ShowPopup)
        Me.GroupBox_Popup.Controls.Add(Me.Label8)
        Me.GroupBox_Popup.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox_Popup.Name = "GroupBox_Popup"
        Me.GroupBox_Popup.Size = New System.Drawing.Size(552, 104)
        Me.GroupBox_Popup.TabIndex = 2
        Me.GroupBox_Popup.TabStop = False
        Me.GroupBox_Popup.Text = "Popup"
        '
        'CheckBox_ShowPopupG
        '
        Me.CheckBox_ShowPopupG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox_ShowPopupG.Location = New System.Drawing.Point(16, 72)
        Me.CheckBox_ShowPopupG.Name = "CheckBox_ShowPopupG"
        Me.CheckBox_ShowPopupG.Size = New System.Drawing.Size(512, 16)
        Me.CheckBox_ShowPopupG.TabIndex = 16
        Me.CheckBox_ShowPopupG.Text = "Don't show new headlines in popup window (overrule above and feed properties, see" & _
            " system tray)"
        '
        'ComboBox_PopupPeriod
        '
        Me.ComboBox_PopupPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_PopupPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox_PopupPeriod.Location = New System.Drawing.Point(288, 48)
        Me.ComboBox_PopupPeriod.Name = "ComboBox_PopupPeriod"
        Me.ComboBox_PopupPeriod.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox_PopupPeriod.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(272, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Time to display new headlines popup window:"
        '
        'ComboBox_ShowPopup
        '
        Me.ComboBox_ShowPopup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_ShowPopup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox_ShowPopup.Location = New System.Drawing.Point(288, 24)
        Me.ComboBox_ShowPopup.Name = "ComboBox_ShowPopup"
        Me.ComboBox_ShowPopup.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox_ShowPopup.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(272, 24)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Default option; show new headlines in popup window"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.ComboBox_StoragePeriod)
        Me.GroupBox4.Controls.Add(Me.ComboBox_CheckPeriod)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(552, 80)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Headlines"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(264, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Default headlines storage period:"
        '
        'ComboBox_StoragePeriod
        '
        Me.ComboBox_StoragePeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_StoragePeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox_StoragePeriod.Location = New System.Drawing.Point(288, 40)
        Me.ComboBox_StoragePeriod.Name = "ComboBox_StoragePeriod"
        Me.ComboBox_StoragePeriod.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox_StoragePeriod.TabIndex = 13
        '
        'ComboBox_CheckPeriod
        '
        Me.ComboBox_CheckPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CheckPeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox_CheckPeriod.Location = New System.Drawing.Point(288, 16)
        Me.ComboBox_CheckPeriod.Name = "ComboBox_CheckPeriod"
        Me.ComboBox_CheckPeriod.Size = New System.Drawing.Size(192, 21)
        Me.ComboBox_CheckPeriod.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Default headlines check period:"
        '
        'TabPage_Browser
        '
        Me.TabPage_Browser.Controls.Add(Me.GroupBox23)
        Me.TabPage_Browser.Controls.Add(Me.GroupBox3)
        Me.TabPage_Browser.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Browser.Name = "TabPage_Browser"
        Me.TabPage_Browser.Size = New System.Drawing.Size(568, 369)
        Me.TabPage_Browser.TabIndex = 4
        Me.TabPage_Browser.Text = "Browser"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.CheckBox_BrowserStatus)
        Me.GroupBox23.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(552, 64)
        Me.GroupBox23.TabIndex = 3
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Options"
        '
        'CheckBox_BrowserStatus
        '
        Me.CheckBox_BrowserStatus.Location = New System.Drawing.Point(16, 24)
        Me.CheckBox_BrowserStatus.Name = "CheckBox_BrowserStatus"
        Me.CheckBox_BrowserStatus.Size = New System.Drawing.Size(224, 24)
        Me.CheckBox_BrowserStatus.TabIndex = 24
        Me.CheckBox_BrowserStatus.Text = "Display browser status in status bar"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ComboBox_Browser)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(552, 64)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Browser"
        '
        'ComboBox_Browser
        '
        Me.ComboBox_Browser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Browser.Location = New System.Drawing.Point(312, 24)
        Me.ComboBox_Browser.Name = "ComboBox_Browser"
        Me.ComboBox_Browser.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox_Browser.TabIndex = 23
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(304, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "When opening headlines/links in new browser window use:"
        '
        'TabPage_Proxy
        '
        Me.TabPage_Proxy.Controls.Add(Me.GroupBox5)
        Me.TabPage_Proxy.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Proxy.Name = "TabPage_Proxy"
        Me.TabPage_Proxy.Size = New System.Drawing.Size(568, 369)
        Me.TabPage_Proxy.TabIndex = 2
        Me.TabPage_Proxy.Text = "Proxy"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox1)
        Me.GroupBox5.Controls.Add(Me.CheckBox_UseProxy)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(552, 352)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox_ProxyManual)
        Me.GroupBox1.Controls.Add(Me.CheckBox_ProxyAuto)
        Me.GroupBox1.Controls.Add(Me.GroupBox28)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(528, 248)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'CheckBox_ProxyManual
        '
        Me.CheckBox_ProxyManual.Location = New System.Drawing.Point(12, 40)
        Me.CheckBox_ProxyManual.Name = "CheckBox_ProxyManual"
        Me.CheckBox_ProxyManual.Size = New System.Drawing.Size(300, 16)
        Me.CheckBox_ProxyManual.TabIndex = 24
        Me.CheckBox_ProxyManual.Text = "Manual config proxy settings"
        '
        'CheckBox_ProxyAuto
        '
        Me.CheckBox_ProxyAuto.Location = New System.Drawing.Point(12, 20)
        Me.CheckBox_ProxyAuto.Name = "CheckBox_ProxyAuto"
        Me.CheckBox_ProxyAuto.Size = New System.Drawing.Size(296, 16)
        Me.CheckBox_ProxyAuto.TabIndex = 23
        Me.CheckBox_ProxyAuto.Text = "Auto detect proxy settings  from Internet Explorer"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Textbox_ProxyPort)
        Me.GroupBox28.Controls.Add(Me.Textbox_ProxyAddress)
        Me.GroupBox28.Controls.Add(Me.Label3)
        Me.GroupBox28.Controls.Add(Me.Label4)
        Me.GroupBox28.Controls.Add(Me.CheckBox_UseLocal)
        Me.GroupBox28.Controls.Add(Me.CheckBox_UseAuthentication)
        Me.GroupBox28.Controls.Add(Me.GroupBox20)
        Me.GroupBox28.Location = New System.Drawing.Point(12, 56)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(352, 176)
        Me.GroupBox28.TabIndex = 25
        Me.GroupBox28.TabStop = False
        '
        'Textbox_ProxyPort
        '
        Me.Textbox_ProxyPort.Enabled = False
        Me.Textbox_ProxyPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Textbox_ProxyPort.Location = New System.Drawing.Point(276, 20)
        Me.Textbox_ProxyPort.Name = "Textbox_ProxyPort"
        Me.Textbox_ProxyPort.Size = New System.Drawing.Size(60, 20)
        Me.Textbox_ProxyPort.TabIndex = 19
        Me.Textbox_ProxyPort.Text = ""
        '
        'Textbox_ProxyAddress
        '
        Me.Textbox_ProxyAddress.Enabled = False
        Me.Textbox_ProxyAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Textbox_ProxyAddress.Location = New System.Drawing.Point(60, 20)
        Me.Textbox_ProxyAddress.Name = "Textbox_ProxyAddress"
        Me.Textbox_ProxyAddress.Size = New System.Drawing.Size(176, 20)
        Me.Textbox_ProxyAddress.TabIndex = 18
        Me.Textbox_ProxyAddress.Text = ""
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Address:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(248, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Port:"
        '
        'CheckBox_UseLocal
        '
        Me.CheckBox_UseLocal.Location = New System.Drawing.Point(12, 44)
        Me.CheckBox_UseLocal.Name = "CheckBox_UseLocal"
        Me.CheckBox_UseLocal.Size = New System.Drawing.Size(260, 20)
        Me.CheckBox_UseLocal.TabIndex = 22
        Me.CheckBox_UseLocal.Text = "Don't use proxy server for local addresses"
        '
        'CheckBox_UseAuthentication
        '
        Me.CheckBox_UseAuthentication.Location = New System.Drawing.Point(12, 68)
        Me.CheckBox_UseAuthentication.Name = "CheckBox_UseAuthentication"
        Me.CheckBox_UseAuthentication.Size = New System.Drawing.Size(260, 16)
        Me.CheckBox_UseAuthentication.TabIndex = 20
        Me.CheckBox_UseAuthentication.Text = "Use authentication"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Textbox_ProxyPassword)
        Me.GroupBox20.Controls.Add(Me.Label6)
        Me.GroupBox20.Controls.Add(Me.Textbox_ProxyUser)
        Me.GroupBox20.Controls.Add(Me.Label5)
        Me.GroupBox20.Location = New System.Drawing.Point(12, 84)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(328, 80)
        Me.GroupBox20.TabIndex = 21
        Me.GroupBox20.TabStop = False
        '
        'Textbox_ProxyPassword
        '
        Me.Textbox_ProxyPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Textbox_ProxyPassword.Location = New System.Drawing.Point(68, 48)
        Me.Textbox_ProxyPassword.Name = "Textbox_ProxyPassword"
        Me.Textbox_ProxyPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Textbox_ProxyPassword.Size = New System.Drawing.Size(156, 20)
        Me.Textbox_ProxyPassword.TabIndex = 22
        Me.Textbox_ProxyPassword.Text = ""
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Password:"
        '
        'Textbox_ProxyUser
        '
        Me.Textbox_ProxyUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Textbox_ProxyUser.Location = New System.Drawing.Point(68, 20)
        Me.Textbox_ProxyUser.Name = "Textbox_ProxyUser"
        Me.Textbox_ProxyUser.Size = New System.Drawing.Size(156, 20)
        Me.Textbox_ProxyUser.TabIndex = 21
        Me.Textbox_ProxyUser.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "User name:"
        '
        'CheckBox_UseProxy
        '
        Me.CheckBox_UseProxy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox_UseProxy.Location = New System.Drawing.Point(16, 24)
        Me.CheckBox_UseProxy.Name = "CheckBox_UseProxy"
        Me.CheckBox_UseProxy.Size = New System.Drawing.Size(296, 16)
        Me.CheckBox_UseProxy.TabIndex = 17
        Me.CheckBox_UseProxy.Text = "Use proxy server"
        '
        'TabPage_Fonts
        '
        Me.TabPage_Fonts.Controls.Add(Me.TabControl_Fonts)
        Me.TabPage_Fonts.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Fonts.Name = "TabPage_Fonts"
        Me.TabPage_Fonts.Size = New System.Drawing.Size(568, 369)
        Me.TabPage_Fonts.TabIndex = 3
        Me.TabPage_Fonts.Text = "Fonts"
        '
        'TabControl_Fonts
        '
        Me.TabControl_Fonts.Controls.Add(Me.TabPage_Groups)
        Me.TabControl_Fonts.Controls.Add(Me.TabPage_Feeds2)
        Me.TabControl_Fonts.Controls.Add(Me.TabPage_Headlines)
        Me.TabControl_Fonts.Controls.Add(Me.TabPage_Preview)
        Me.TabControl_Fonts.Controls.Add(Me.TabPage_StyleSheets)
        Me.TabControl_Fonts.Location = New System.Drawing.Point(0, 5)
        Me.TabControl_Fonts.Name = "TabControl_Fonts"
        Me.TabControl_Fonts.SelectedIndex = 0
        Me.TabControl_Fonts.Size = New System.Drawing.Size(568, 363)
        Me.TabControl_Fonts.TabIndex = 2
        '
        'TabPage_Groups
        '
        Me.TabPage_Groups.Controls.Add(Me.GroupBox26)
        Me.TabPage_Groups.Controls.Add(Me.GroupBox17)
        Me.TabPage_Groups.Controls.Add(Me.GroupBox14)
        Me.TabPage_Groups.Controls.Add(Me.GroupBox13)
        Me.TabPage_Groups.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Groups.Name = "TabPage_Groups"
        Me.TabPage_Groups.Size = New System.Drawing.Size(560, 337)
        Me.TabPage_Groups.TabIndex = 0
        Me.TabPage_Groups.Text = "Groups"
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Button_GroupsAndFeedsUnfocused)
        Me.GroupBox26.Controls.Add(Me.TextBox_GroupsAndFeedsUnfocused)
        Me.GroupBox26.Location = New System.Drawing.Point(8, 208)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(544, 56)
        Me.GroupBox26.TabIndex = 3
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Groups + feeds "
        '
        'Button_GroupsAndFeedsUnfocused
        '
        Me.Button_GroupsAndFeedsUnfocused.Location = New System.Drawing.Point(456, 24)
        Me.Button_GroupsAndFeedsUnfocused.Name = "Button_GroupsAndFeedsUnfocused"
        Me.Button_GroupsAndFeedsUnfocused.Size = New System.Drawing.Size(72, 24)
        Me.Button_GroupsAndFeedsUnfocused.TabIndex = 1
        Me.Button_GroupsAndFeedsUnfocused.Text = "Change"
        '
        'TextBox_GroupsAndFeedsUnfocused
        '
        Me.TextBox_GroupsAndFeedsUnfocused.BackColor = System.Drawing.Color.Silver
        Me.TextBox_GroupsAndFeedsUnfocused.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_GroupsAndFeedsUnfocused.Name = "TextBox_GroupsAndFeedsUnfocused"
        Me.TextBox_GroupsAndFeedsUnfocused.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_GroupsAndFeedsUnfocused.TabIndex = 0
        Me.TextBox_GroupsAndFeedsUnfocused.Text = "Select ""select group or feed but unfocused"" background color"
        Me.TextBox_GroupsAndFeedsUnfocused.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Button_FeedsBgColor)
        Me.GroupBox17.Controls.Add(Me.Button_GroupsAndFeeds)
        Me.GroupBox17.Controls.Add(Me.TextBox_GroupsAndFeeds)
        Me.GroupBox17.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox17.TabIndex = 2
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Group + feeds:"
        '
        'Button_FeedsBgColor
        '
        Me.Button_FeedsBgColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_FeedsBgColor.Name = "Button_FeedsBgColor"
        Me.Button_FeedsBgColor.Size = New System.Drawing.Size(72, 24)
        Me.Button_FeedsBgColor.TabIndex = 27
        Me.Button_FeedsBgColor.Text = "Bg. color"
        '
        'Button_GroupsAndFeeds
        '
        Me.Button_GroupsAndFeeds.Location = New System.Drawing.Point(456, 8)
        Me.Button_GroupsAndFeeds.Name = "Button_GroupsAndFeeds"
        Me.Button_GroupsAndFeeds.Size = New System.Drawing.Size(72, 24)
        Me.Button_GroupsAndFeeds.TabIndex = 26
        Me.Button_GroupsAndFeeds.Text = "Change"
        '
        'TextBox_GroupsAndFeeds
        '
        Me.TextBox_GroupsAndFeeds.BackColor = System.Drawing.Color.White
        Me.TextBox_GroupsAndFeeds.ForeColor = System.Drawing.Color.Black
        Me.TextBox_GroupsAndFeeds.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_GroupsAndFeeds.Name = "TextBox_GroupsAndFeeds"
        Me.TextBox_GroupsAndFeeds.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_GroupsAndFeeds.TabIndex = 25
        Me.TextBox_GroupsAndFeeds.Text = "Select preview text font type, size (back color for all groups/feeds)"
        Me.TextBox_GroupsAndFeeds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Button_GroupsUnread)
        Me.GroupBox14.Controls.Add(Me.TextBox_GroupsUnread)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox14.TabIndex = 1
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Unread:"
        '
        'Button_GroupsUnread
        '
        Me.Button_GroupsUnread.Location = New System.Drawing.Point(456, 24)
        Me.Button_GroupsUnread.Name = "Button_GroupsUnread"
        Me.Button_GroupsUnread.Size = New System.Drawing.Size(72, 24)
        Me.Button_GroupsUnread.TabIndex = 31
        Me.Button_GroupsUnread.Text = "Change"
        '
        'TextBox_GroupsUnread
        '
        Me.TextBox_GroupsUnread.BackColor = System.Drawing.Color.White
        Me.TextBox_GroupsUnread.ForeColor = System.Drawing.Color.Blue
        Me.TextBox_GroupsUnread.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_GroupsUnread.Name = "TextBox_GroupsUnread"
        Me.TextBox_GroupsUnread.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_GroupsUnread.TabIndex = 30
        Me.TextBox_GroupsUnread.Text = "Select group text font color"
        Me.TextBox_GroupsUnread.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Button_GroupsRead)
        Me.GroupBox13.Controls.Add(Me.TextBox_GroupsRead)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox13.TabIndex = 0
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Read:"
        '
        'Button_GroupsRead
        '
        Me.Button_GroupsRead.Location = New System.Drawing.Point(456, 24)
        Me.Button_GroupsRead.Name = "Button_GroupsRead"
        Me.Button_GroupsRead.Size = New System.Drawing.Size(72, 24)
        Me.Button_GroupsRead.TabIndex = 29
        Me.Button_GroupsRead.Text = "Change"
        '
        'TextBox_GroupsRead
        '
        Me.TextBox_GroupsRead.BackColor = System.Drawing.Color.White
        Me.TextBox_GroupsRead.ForeColor = System.Drawing.Color.Black
        Me.TextBox_GroupsRead.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_GroupsRead.Name = "TextBox_GroupsRead"
        Me.TextBox_GroupsRead.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_GroupsRead.TabIndex = 28
        Me.TextBox_GroupsRead.Text = "Select group text font color"
        Me.TextBox_GroupsRead.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage_Feeds2
        '
        Me.TabPage_Feeds2.Controls.Add(Me.GroupBox10)
        Me.TabPage_Feeds2.Controls.Add(Me.GroupBox9)
        Me.TabPage_Feeds2.Controls.Add(Me.GroupBox8)
        Me.TabPage_Feeds2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Feeds2.Name = "TabPage_Feeds2"
        Me.TabPage_Feeds2.Size = New System.Drawing.Size(560, 337)
        Me.TabPage_Feeds2.TabIndex = 1
        Me.TabPage_Feeds2.Text = "Feeds"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.TextBox_FeedsFailed)
        Me.GroupBox10.Controls.Add(Me.Button_FeedsFailed)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Failed:"
        '
        'TextBox_FeedsFailed
        '
        Me.TextBox_FeedsFailed.BackColor = System.Drawing.Color.White
        Me.TextBox_FeedsFailed.ForeColor = System.Drawing.Color.Silver
        Me.TextBox_FeedsFailed.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_FeedsFailed.Name = "TextBox_FeedsFailed"
        Me.TextBox_FeedsFailed.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_FeedsFailed.TabIndex = 36
        Me.TextBox_FeedsFailed.Text = "Select feed text font color"
        Me.TextBox_FeedsFailed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_FeedsFailed
        '
        Me.Button_FeedsFailed.Location = New System.Drawing.Point(456, 24)
        Me.Button_FeedsFailed.Name = "Button_FeedsFailed"
        Me.Button_FeedsFailed.Size = New System.Drawing.Size(72, 24)
        Me.Button_FeedsFailed.TabIndex = 37
        Me.Button_FeedsFailed.Text = "Change"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.TextBox_FeedsUnread)
        Me.GroupBox9.Controls.Add(Me.Button_FeedsUnread)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Unread:"
        '
        'TextBox_FeedsUnread
        '
        Me.TextBox_FeedsUnread.BackColor = System.Drawing.Color.White
        Me.TextBox_FeedsUnread.ForeColor = System.Drawing.Color.Blue
        Me.TextBox_FeedsUnread.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_FeedsUnread.Name = "TextBox_FeedsUnread"
        Me.TextBox_FeedsUnread.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_FeedsUnread.TabIndex = 34
        Me.TextBox_FeedsUnread.Text = "Select feed text font color"
        Me.TextBox_FeedsUnread.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_FeedsUnread
        '
        Me.Button_FeedsUnread.Location = New System.Drawing.Point(456, 24)
        Me.Button_FeedsUnread.Name = "Button_FeedsUnread"
        Me.Button_FeedsUnread.Size = New System.Drawing.Size(72, 24)
        Me.Button_FeedsUnread.TabIndex = 35
        Me.Button_FeedsUnread.Text = "Change"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Textbox_FeedsRead)
        Me.GroupBox8.Controls.Add(Me.Button_FeedsRead)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Read:"
        '
        'Textbox_FeedsRead
        '
        Me.Textbox_FeedsRead.BackColor = System.Drawing.Color.White
        Me.Textbox_FeedsRead.ForeColor = System.Drawing.Color.Black
        Me.Textbox_FeedsRead.Location = New System.Drawing.Point(8, 24)
        Me.Textbox_FeedsRead.Name = "Textbox_FeedsRead"
        Me.Textbox_FeedsRead.Size = New System.Drawing.Size(440, 20)
        Me.Textbox_FeedsRead.TabIndex = 32
        Me.Textbox_FeedsRead.Text = "Select feed text font color"
        Me.Textbox_FeedsRead.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_FeedsRead
        '
        Me.Button_FeedsRead.Location = New System.Drawing.Point(456, 24)
        Me.Button_FeedsRead.Name = "Button_FeedsRead"
        Me.Button_FeedsRead.Size = New System.Drawing.Size(72, 24)
        Me.Button_FeedsRead.TabIndex = 33
        Me.Button_FeedsRead.Text = "Change"
        '
        'TabPage_Headlines
        '
        Me.TabPage_Headlines.Controls.Add(Me.GroupBox27)
        Me.TabPage_Headlines.Controls.Add(Me.GroupBox7)
        Me.TabPage_Headlines.Controls.Add(Me.GroupBox12)
        Me.TabPage_Headlines.Controls.Add(Me.GroupBox11)
        Me.TabPage_Headlines.Controls.Add(Me.GroupBox6)
        Me.TabPage_Headlines.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Headlines.Name = "TabPage_Headlines"
        Me.TabPage_Headlines.Size = New System.Drawing.Size(560, 337)
        Me.TabPage_Headlines.TabIndex = 2
        Me.TabPage_Headlines.Text = "Headlines"
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.Button_HeadlinesUnfocused)
        Me.GroupBox27.Controls.Add(Me.TextBox_HeadlinesUnfocused)
        Me.GroupBox27.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(544, 56)
        Me.GroupBox27.TabIndex = 4
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Headlines"
        '
        'Button_HeadlinesUnfocused
        '
        Me.Button_HeadlinesUnfocused.Location = New System.Drawing.Point(456, 24)
        Me.Button_HeadlinesUnfocused.Name = "Button_HeadlinesUnfocused"
        Me.Button_HeadlinesUnfocused.Size = New System.Drawing.Size(72, 24)
        Me.Button_HeadlinesUnfocused.TabIndex = 1
        Me.Button_HeadlinesUnfocused.Text = "Change"
        '
        'TextBox_HeadlinesUnfocused
        '
        Me.TextBox_HeadlinesUnfocused.BackColor = System.Drawing.Color.Silver
        Me.TextBox_HeadlinesUnfocused.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_HeadlinesUnfocused.Name = "TextBox_HeadlinesUnfocused"
        Me.TextBox_HeadlinesUnfocused.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_HeadlinesUnfocused.TabIndex = 0
        Me.TextBox_HeadlinesUnfocused.Text = "Select ""select headline but unfocused"" background color"
        Me.TextBox_HeadlinesUnfocused.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button_HeadlinesImportantColor)
        Me.GroupBox7.Controls.Add(Me.Button_HeadlinesImportant)
        Me.GroupBox7.Controls.Add(Me.TextBox_HeadlinesImportant)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Important:"
        '
        'Button_HeadlinesImportantColor
        '
        Me.Button_HeadlinesImportantColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_HeadlinesImportantColor.Name = "Button_HeadlinesImportantColor"
        Me.Button_HeadlinesImportantColor.Size = New System.Drawing.Size(72, 24)
        Me.Button_HeadlinesImportantColor.TabIndex = 50
        Me.Button_HeadlinesImportantColor.Text = "Color"
        '
        'Button_HeadlinesImportant
        '
        Me.Button_HeadlinesImportant.Location = New System.Drawing.Point(456, 8)
        Me.Button_HeadlinesImportant.Name = "Button_HeadlinesImportant"
        Me.Button_HeadlinesImportant.Size = New System.Drawing.Size(72, 24)
        Me.Button_HeadlinesImportant.TabIndex = 49
        Me.Button_HeadlinesImportant.Text = "Change"
        '
        'TextBox_HeadlinesImportant
        '
        Me.TextBox_HeadlinesImportant.BackColor = System.Drawing.Color.White
        Me.TextBox_HeadlinesImportant.ForeColor = System.Drawing.Color.Red
        Me.TextBox_HeadlinesImportant.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_HeadlinesImportant.Name = "TextBox_HeadlinesImportant"
        Me.TextBox_HeadlinesImportant.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_HeadlinesImportant.TabIndex = 48
        Me.TextBox_HeadlinesImportant.Text = "Select headline text font type, size and color"
        Me.TextBox_HeadlinesImportant.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.TextBox_HeadlinesNew)
        Me.GroupBox12.Controls.Add(Me.Button_HeadlinesNew)
        Me.GroupBox12.Controls.Add(Me.Button_HeadlinesNewColor)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "New:"
        '
        'TextBox_HeadlinesNew
        '
        Me.TextBox_HeadlinesNew.BackColor = System.Drawing.Color.White
        Me.TextBox_HeadlinesNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_HeadlinesNew.ForeColor = System.Drawing.Color.Blue
        Me.TextBox_HeadlinesNew.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_HeadlinesNew.Name = "TextBox_HeadlinesNew"
        Me.TextBox_HeadlinesNew.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_HeadlinesNew.TabIndex = 45
        Me.TextBox_HeadlinesNew.Text = "Select headline text font type, size and color"
        Me.TextBox_HeadlinesNew.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_HeadlinesNew
        '
        Me.Button_HeadlinesNew.Location = New System.Drawing.Point(456, 8)
        Me.Button_HeadlinesNew.Name = "Button_HeadlinesNew"
        Me.Button_HeadlinesNew.Size = New System.Drawing.Size(72, 24)
        Me.Button_HeadlinesNew.TabIndex = 46
        Me.Button_HeadlinesNew.Text = "Change"
        '
        'Button_HeadlinesNewColor
        '
        Me.Button_HeadlinesNewColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_HeadlinesNewColor.Name = "Button_HeadlinesNewColor"
        Me.Button_HeadlinesNewColor.Size = New System.Drawing.Size(72, 24)
        Me.Button_HeadlinesNewColor.TabIndex = 47
        Me.Button_HeadlinesNewColor.Text = "Color"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Button_HeadlinesUnreadColor)
        Me.GroupBox11.Controls.Add(Me.TextBox_HeadlinesUnread)
        Me.GroupBox11.Controls.Add(Me.Button_HeadlinesUnread)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Unread:"
        '
        'Button_HeadlinesUnreadColor
        '
        Me.Button_HeadlinesUnreadColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_HeadlinesUnreadColor.Name = "Button_HeadlinesUnreadColor"
        Me.Button_HeadlinesUnreadColor.Size = New System.Drawing.Size(72, 24)
        Me.Button_HeadlinesUnreadColor.TabIndex = 44
        Me.Button_HeadlinesUnreadColor.Text = "Color"
        '
        'TextBox_HeadlinesUnread
        '
        Me.TextBox_HeadlinesUnread.BackColor = System.Drawing.Color.White
        Me.TextBox_HeadlinesUnread.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_HeadlinesUnread.ForeColor = System.Drawing.Color.Black
        Me.TextBox_HeadlinesUnread.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_HeadlinesUnread.Name = "TextBox_HeadlinesUnread"
        Me.TextBox_HeadlinesUnread.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_HeadlinesUnread.TabIndex = 42
        Me.TextBox_HeadlinesUnread.Text = "Select headline text font type, size and color"
        Me.TextBox_HeadlinesUnread.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_HeadlinesUnread
        '
        Me.Button_HeadlinesUnread.Location = New System.Drawing.Point(456, 8)
        Me.Button_HeadlinesUnread.Name = "Button_HeadlinesUnread"
        Me.Button_HeadlinesUnread.Size = New System.Drawing.Size(72, 24)
        Me.Button_HeadlinesUnread.TabIndex = 43
        Me.Button_HeadlinesUnread.Text = "Change"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button_HeadlinesReadColor)
        Me.GroupBox6.Controls.Add(Me.Button_HeadlinesBgColor)
        Me.GroupBox6.Controls.Add(Me.TextBox_HeadlinesRead)
        Me.GroupBox6.Controls.Add(Me.Button_HeadlinesRead)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Read:"
        '
        'Button_HeadlinesReadColor
        '
        Me.Button_HeadlinesReadColor.Location = New System.Drawing.Point(488, 32)
        Me.Button_HeadlinesReadColor.Name = "Button_HeadlinesReadColor"
        Me.Button_HeadlinesReadColor.Size = New System.Drawing.Size(48, 24)
        Me.Button_HeadlinesReadColor.TabIndex = 41
        Me.Button_HeadlinesReadColor.Text = "Color"
        '
        'Button_HeadlinesBgColor
        '
        Me.Button_HeadlinesBgColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_HeadlinesBgColor.Name = "Button_HeadlinesBgColor"
        Me.Button_HeadlinesBgColor.Size = New System.Drawing.Size(32, 24)
        Me.Button_HeadlinesBgColor.TabIndex = 40
        Me.Button_HeadlinesBgColor.Text = "Bg."
        '
        'TextBox_HeadlinesRead
        '
        Me.TextBox_HeadlinesRead.BackColor = System.Drawing.Color.White
        Me.TextBox_HeadlinesRead.ForeColor = System.Drawing.Color.Black
        Me.TextBox_HeadlinesRead.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_HeadlinesRead.Name = "TextBox_HeadlinesRead"
        Me.TextBox_HeadlinesRead.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_HeadlinesRead.TabIndex = 38
        Me.TextBox_HeadlinesRead.Text = "Select headline text font type, size and color (back color for all headlines)"
        Me.TextBox_HeadlinesRead.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button_HeadlinesRead
        '
        Me.Button_HeadlinesRead.Location = New System.Drawing.Point(456, 8)
        Me.Button_HeadlinesRead.Name = "Button_HeadlinesRead"
        Me.Button_HeadlinesRead.Size = New System.Drawing.Size(72, 24)
        Me.Button_HeadlinesRead.TabIndex = 39
        Me.Button_HeadlinesRead.Text = "Change"
        '
        'TabPage_Preview
        '
        Me.TabPage_Preview.Controls.Add(Me.GroupBox29)
        Me.TabPage_Preview.Controls.Add(Me.GroupBox22)
        Me.TabPage_Preview.Controls.Add(Me.GroupBox21)
        Me.TabPage_Preview.Controls.Add(Me.GroupBox16)
        Me.TabPage_Preview.Controls.Add(Me.GroupBox15)
        Me.TabPage_Preview.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Preview.Name = "TabPage_Preview"
        Me.TabPage_Preview.Size = New System.Drawing.Size(560, 337)
        Me.TabPage_Preview.TabIndex = 3
        Me.TabPage_Preview.Text = "Preview"
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.Button_PreviewDescriptionColor)
        Me.GroupBox29.Controls.Add(Me.Button_PreviewDescription)
        Me.GroupBox29.Controls.Add(Me.TextBox_PreviewDescription)
        Me.GroupBox29.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox29.TabIndex = 4
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Headline description:"
        '
        'Button_PreviewDescriptionColor
        '
        Me.Button_PreviewDescriptionColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_PreviewDescriptionColor.Name = "Button_PreviewDescriptionColor"
        Me.Button_PreviewDescriptionColor.Size = New System.Drawing.Size(72, 24)
        Me.Button_PreviewDescriptionColor.TabIndex = 2
        Me.Button_PreviewDescriptionColor.Text = "Color"
        '
        'Button_PreviewDescription
        '
        Me.Button_PreviewDescription.Location = New System.Drawing.Point(456, 8)
        Me.Button_PreviewDescription.Name = "Button_PreviewDescription"
        Me.Button_PreviewDescription.Size = New System.Drawing.Size(72, 24)
        Me.Button_PreviewDescription.TabIndex = 1
        Me.Button_PreviewDescription.Text = "Change"
        '
        'TextBox_PreviewDescription
        '
        Me.TextBox_PreviewDescription.BackColor = System.Drawing.Color.White
        Me.TextBox_PreviewDescription.ForeColor = System.Drawing.Color.Black
        Me.TextBox_PreviewDescription.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_PreviewDescription.Name = "TextBox_PreviewDescription"
        Me.TextBox_PreviewDescription.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_PreviewDescription.TabIndex = 0
        Me.TextBox_PreviewDescription.Text = "Select preview text font type, size and color"
        Me.TextBox_PreviewDescription.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Button_PreviewLinksColor)
        Me.GroupBox22.Controls.Add(Me.Button_PreviewLinks)
        Me.GroupBox22.Controls.Add(Me.TextBox_PreviewLinks)
        Me.GroupBox22.Location = New System.Drawing.Point(8, 264)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox22.TabIndex = 3
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Headline links:"
        '
        'Button_PreviewLinksColor
        '
        Me.Button_PreviewLinksColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_PreviewLinksColor.Name = "Button_PreviewLinksColor"
        Me.Button_PreviewLinksColor.Size = New System.Drawing.Size(72, 24)
        Me.Button_PreviewLinksColor.TabIndex = 64
        Me.Button_PreviewLinksColor.Text = "Color"
        '
        'Button_PreviewLinks
        '
        Me.Button_PreviewLinks.Location = New System.Drawing.Point(456, 8)
        Me.Button_PreviewLinks.Name = "Button_PreviewLinks"
        Me.Button_PreviewLinks.Size = New System.Drawing.Size(72, 24)
        Me.Button_PreviewLinks.TabIndex = 63
        Me.Button_PreviewLinks.Text = "Change"
        '
        'TextBox_PreviewLinks
        '
        Me.TextBox_PreviewLinks.BackColor = System.Drawing.Color.White
        Me.TextBox_PreviewLinks.ForeColor = System.Drawing.Color.Blue
        Me.TextBox_PreviewLinks.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_PreviewLinks.Name = "TextBox_PreviewLinks"
        Me.TextBox_PreviewLinks.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_PreviewLinks.TabIndex = 62
        Me.TextBox_PreviewLinks.Text = "Select preview text font type, size and color"
        Me.TextBox_PreviewLinks.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Button_PreviewFeedTitleColor)
        Me.GroupBox21.Controls.Add(Me.Button_PreviewFeedTitleBgColor)
        Me.GroupBox21.Controls.Add(Me.Button_PreviewFeedTitle)
        Me.GroupBox21.Controls.Add(Me.TextBox_PreviewFeedTitle)
        Me.GroupBox21.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox21.TabIndex = 2
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Feed title:"
        '
        'Button_PreviewFeedTitleColor
        '
        Me.Button_PreviewFeedTitleColor.Location = New System.Drawing.Point(488, 32)
        Me.Button_PreviewFeedTitleColor.Name = "Button_PreviewFeedTitleColor"
        Me.Button_PreviewFeedTitleColor.Size = New System.Drawing.Size(48, 24)
        Me.Button_PreviewFeedTitleColor.TabIndex = 54
        Me.Button_PreviewFeedTitleColor.Text = "Color"
        '
        'Button_PreviewFeedTitleBgColor
        '
        Me.Button_PreviewFeedTitleBgColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_PreviewFeedTitleBgColor.Name = "Button_PreviewFeedTitleBgColor"
        Me.Button_PreviewFeedTitleBgColor.Size = New System.Drawing.Size(32, 24)
        Me.Button_PreviewFeedTitleBgColor.TabIndex = 53
        Me.Button_PreviewFeedTitleBgColor.Text = "Bg."
        '
        'Button_PreviewFeedTitle
        '
        Me.Button_PreviewFeedTitle.Location = New System.Drawing.Point(456, 8)
        Me.Button_PreviewFeedTitle.Name = "Button_PreviewFeedTitle"
        Me.Button_PreviewFeedTitle.Size = New System.Drawing.Size(72, 24)
        Me.Button_PreviewFeedTitle.TabIndex = 52
        Me.Button_PreviewFeedTitle.Text = "Change"
        '
        'TextBox_PreviewFeedTitle
        '
        Me.TextBox_PreviewFeedTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox_PreviewFeedTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_PreviewFeedTitle.ForeColor = System.Drawing.Color.White
        Me.TextBox_PreviewFeedTitle.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_PreviewFeedTitle.Name = "TextBox_PreviewFeedTitle"
        Me.TextBox_PreviewFeedTitle.Size = New System.Drawing.Size(440, 24)
        Me.TextBox_PreviewFeedTitle.TabIndex = 51
        Me.TextBox_PreviewFeedTitle.Text = "Select preview text font type, size, color and back color"
        Me.TextBox_PreviewFeedTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Button_PreviewDetailsColor)
        Me.GroupBox16.Controls.Add(Me.Button_PreviewDetails)
        Me.GroupBox16.Controls.Add(Me.TextBox_PreviewDetails)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Headline details (author, date):"
        '
        'Button_PreviewDetailsColor
        '
        Me.Button_PreviewDetailsColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_PreviewDetailsColor.Name = "Button_PreviewDetailsColor"
        Me.Button_PreviewDetailsColor.Size = New System.Drawing.Size(72, 24)
        Me.Button_PreviewDetailsColor.TabIndex = 61
        Me.Button_PreviewDetailsColor.Text = "Color"
        '
        'Button_PreviewDetails
        '
        Me.Button_PreviewDetails.Location = New System.Drawing.Point(456, 8)
        Me.Button_PreviewDetails.Name = "Button_PreviewDetails"
        Me.Button_PreviewDetails.Size = New System.Drawing.Size(72, 24)
        Me.Button_PreviewDetails.TabIndex = 60
        Me.Button_PreviewDetails.Text = "Change"
        '
        'TextBox_PreviewDetails
        '
        Me.TextBox_PreviewDetails.BackColor = System.Drawing.Color.White
        Me.TextBox_PreviewDetails.ForeColor = System.Drawing.Color.Silver
        Me.TextBox_PreviewDetails.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_PreviewDetails.Name = "TextBox_PreviewDetails"
        Me.TextBox_PreviewDetails.Size = New System.Drawing.Size(440, 20)
        Me.TextBox_PreviewDetails.TabIndex = 59
        Me.TextBox_PreviewDetails.Text = "Select preview text font type, size and color"
        Me.TextBox_PreviewDetails.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Button_PreviewTitleColor)
        Me.GroupBox15.Controls.Add(Me.Button_PreviewBgColor)
        Me.GroupBox15.Controls.Add(Me.Button_PreviewTitle)
        Me.GroupBox15.Controls.Add(Me.TextBox_PreviewTitle)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(544, 64)
        Me.GroupBox15.TabIndex = 0
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Headline title:"
        '
        'Button_PreviewTitleColor
        '
        Me.Button_PreviewTitleColor.Location = New System.Drawing.Point(488, 32)
        Me.Button_PreviewTitleColor.Name = "Button_PreviewTitleColor"
        Me.Button_PreviewTitleColor.Size = New System.Drawing.Size(48, 24)
        Me.Button_PreviewTitleColor.TabIndex = 58
        Me.Button_PreviewTitleColor.Text = "Color"
        '
        'Button_PreviewBgColor
        '
        Me.Button_PreviewBgColor.Location = New System.Drawing.Point(456, 32)
        Me.Button_PreviewBgColor.Name = "Button_PreviewBgColor"
        Me.Button_PreviewBgColor.Size = New System.Drawing.Size(32, 24)
        Me.Button_PreviewBgColor.TabIndex = 57
        Me.Button_PreviewBgColor.Text = "Bg."
        '
        'Button_PreviewTitle
        '
        Me.Button_PreviewTitle.Location = New System.Drawing.Point(456, 8)
        Me.Button_PreviewTitle.Name = "Button_PreviewTitle"
        Me.Button_PreviewTitle.Size = New System.Drawing.Size(72, 24)
        Me.Button_PreviewTitle.TabIndex = 56
        Me.Button_PreviewTitle.Text = "Change"
        '
        'TextBox_PreviewTitle
        '
        Me.TextBox_PreviewTitle.BackColor = System.Drawing.Color.White
        Me.TextBox_PreviewTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox_PreviewTitle.ForeColor = System.Drawing.Color.Black
        Me.TextBox_PreviewTitle.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_PreviewTitle.Name = "TextBox_PreviewTitle"
        Me.TextBox_PreviewTitle.Size = New System.Drawing.Size(440, 21)
        Me.TextBox_PreviewTitle.TabIndex = 55
        Me.TextBox_PreviewTitle.Text = "Select preview text font type, size and color (back color for all)"
        Me.TextBox_PreviewTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage_StyleSheets
        '
        Me.TabPage_StyleSheets.Controls.Add(Me.GroupBox24)
        Me.TabPage_StyleSheets.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_StyleSheets.Name = "TabPage_StyleSheets"
        Me.TabPage_StyleSheets.Size = New System.Drawing.Size(560, 337)
        Me.TabPage_StyleSheets.TabIndex = 4
        Me.TabPage_StyleSheets.Text = "Style sheets"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Label12)
        Me.GroupBox24.Controls.Add(Me.ComboBox_StyleSheet)
        Me.GroupBox24.Controls.Add(Me.GroupBox25)
        Me.GroupBox24.Controls.Add(Me.CheckBox_UseCustomStyleSheet)
        Me.GroupBox24.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(544, 152)
        Me.GroupBox24.TabIndex = 0
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Preview:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(240, 24)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Select the cascading style sheet (CSS) to use:"
        '
        'ComboBox_StyleSheet
        '
        Me.ComboBox_StyleSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_StyleSheet.Location = New System.Drawing.Point(256, 24)
        Me.ComboBox_StyleSheet.Name = "ComboBox_StyleSheet"
        Me.ComboBox_StyleSheet.Size = New System.Drawing.Size(184, 21)
        Me.ComboBox_StyleSheet.TabIndex = 65
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Button_Browse)
        Me.GroupBox25.Controls.Add(Me.TextBox_CustomStyleSheetFile)
        Me.GroupBox25.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(528, 56)
        Me.GroupBox25.TabIndex = 2
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Path + file name:"
        '
        'Button_Browse
        '
        Me.Button_Browse.Location = New System.Drawing.Point(448, 24)
        Me.Button_Browse.Name = "Button_Browse"
        Me.Button_Browse.Size = New System.Drawing.Size(64, 24)
        Me.Button_Browse.TabIndex = 68
        Me.Button_Browse.Text = "Browse.."
        '
        'TextBox_CustomStyleSheetFile
        '
        Me.TextBox_CustomStyleSheetFile.Location = New System.Drawing.Point(8, 24)
        Me.TextBox_CustomStyleSheetFile.Name = "TextBox_CustomStyleSheetFile"
        Me.TextBox_CustomStyleSheetFile.Size = New System.Drawing.Size(432, 20)
        Me.TextBox_CustomStyleSheetFile.TabIndex = 67
        Me.TextBox_CustomStyleSheetFile.Text = ""
        '
        'CheckBox_UseCustomStyleSheet
        '
        Me.CheckBox_UseCustomStyleSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox_UseCustomStyleSheet.Location = New System.Drawing.Point(16, 48)
        Me.CheckBox_UseCustomStyleSheet.Name = "CheckBox_UseCustomStyleSheet"
        Me.CheckBox_UseCustomStyleSheet.Size = New System.Drawing.Size(216, 32)
        Me.CheckBox_UseCustomStyleSheet.TabIndex = 66
        Me.CheckBox_UseCustomStyleSheet.Text = "Use custom cascading style sheet"
        '
        'Button_Ok
        '
        Me.Button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Ok.Location = New System.Drawing.Point(432, 408)
        Me.Button_Ok.Name = "Button_Ok"
        Me.Button_Ok.Size = New System.Drawing.Size(72, 20)
        Me.Button_Ok.TabIndex = 9
        Me.Button_Ok.Text = "&Ok"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_Cancel.Location = New System.Drawing.Point(504, 408)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 20)
        Me.Button_Cancel.TabIndex = 10
        Me.Button_Cancel.Text = "&Cancel"
        '
        'Form_Options
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(582, 436)
        Me.Controls.Add(Me.TabControl_Options)
        Me.Controls.Add(Me.Button_Ok)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Options"
        Me.Text = "RssReader - options"
        Me.TabControl_Options.ResumeLayout(False)
        Me.TabPage_General.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage_Feeds.ResumeLayout(False)
        Me.GroupBox_Sounds.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox_Popup.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage_Browser.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage_Proxy.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.TabPage_Fonts.ResumeLayout(False)
        Me.TabControl_Fonts.ResumeLayout(False)
        Me.TabPage_Groups.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.TabPage_Feeds2.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabPage_Headlines.ResumeLayout(False)
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage_Preview.ResumeLayout(False)
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.TabPage_StyleSheets.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
