' Shows a balloon popup of new headlines in the lower right corner of the primary screen. It hides
' itself in one of two ways: when a countdown read from the registry runs out, or after a fade
' started by clicking the close picture. Pinning stops the countdown. FormMain must be set before
' the form loads, because loading swaps the main form's tray icon and starts its memory flush
' timer. Clicking a headline makes the main form show that headline's feed with the filters
' cleared, then select the headline.
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32

Partial Public Class Form_Popup

    ' Used to store the mouse coordinates when ever a mouse button is pressed
    Dim mouse_offset As System.Drawing.Point
    ''' <summary>
    ''' Both labels are built in code, not by the designer, and are placed onto Balloon when the
    ''' form loads.
    ''' </summary>
    Dim Label_Title As System.Windows.Forms.Label = New System.Windows.Forms.Label
    Dim Label_PopupTimer As System.Windows.Forms.Label = New System.Windows.Forms.Label
    ''' <summary>
    ''' True while the popup is pinned; only the pin picture's click changes it.
    ''' </summary>
    Dim boolPinned As Boolean

    ''' <summary>
    ''' Seconds left in the countdown; -1 means the popup never counts down. It is Shared, so every
    ''' popup instance reads and writes the same value.
    ''' </summary>
    Public Shared intSeconds As Integer

    Public FormMain As Form_Main

'  /*===========================================================================
'    Constructor
'  ===========================================================================*/

    Public Sub New()
        MyBase.New()


        InitializeComponent()

    End Sub

'  /*===========================================================================
'    Load the form (new headline info)
'  ===========================================================================*/

    Private Sub Form_Popup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Balloon.Size = Me.Size
        Balloon.Left = 0
        Balloon.Top = 0

        ' Add balloon elements

        Balloon.Controls.Add(Label_Title)
        Balloon.Controls.Add(Label_PopupTimer)

        Label_Title.BackColor = Color.Transparent
        Label_Title.Text = "RssReader - new headlines"
        Label_Title.Font = New Font("Arial", 9, FontStyle.Bold)
        Label_Title.AutoSize = True
        Label_Title.Top = 3
        Label_Title.Left = 3

        ' A stored period of -1 turns the countdown off, so the timer is disabled and the label is
        ' left empty. Any other value, e.g. 30, shows "30 seconds left" at once.
        intSeconds = C_RegistryEdit1.getIntOption("PopupPeriod", Form_Options.DEFAULT_POPUP_PERIOD)

        If (intSeconds = -1) Then
            Timer_PopupTime.Enabled = False
            Label_PopupTimer.Text = ""
        Else
            Label_PopupTimer.Text = intSeconds & " seconds left"
        End If

        Label_PopupTimer.BackColor = Color.Transparent
        Label_PopupTimer.Top = (PictureBox_Pinn.Top - 2) + 3
        Label_PopupTimer.Left = (PictureBox_Pinn.Left - Label_PopupTimer.Width) + 10
        Label_PopupTimer.AutoSize = True
        Label_PopupTimer.Font = New Font("Arial", 8, FontStyle.Regular)

        ' The form is added to the lower right corner of the desktop

        Me.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height
        Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width

        ' The flag keeps later popups from assigning the new-headlines icon again while it is
        ' already set.
        If (FormMain.boolNewHeadlinesIcon = False) Then
            FormMain.NotifyIcon_SystemTray.Icon = FormMain.NotifyIcon_NewHeadlines.Icon
            FormMain.boolNewHeadlinesIcon = True
        End If

        ' Memory is flushed once now, and the main form's flush timer is started, on every load.
        Form_Main.S_System_FlushMemory()
        FormMain.Timer_FlushMemory.Enabled = True
        FormMain.Timer_FlushMemory.Start()
    End Sub

    Private Sub PictureBox_Pinn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_Pinn.Click
        ' Pinning stops the countdown and reloads the full period, so unpinning starts a fresh
        ' count, e.g. 60 again rather than what was left. The image shown before is disposed once
        ' the other one is in place.
        Dim imagePrevious As Image = PictureBox_Pinn.Image
        If (Not boolPinned) Then
            PictureBox_Pinn.Image = Image.FromFile(IO.Path.Combine(Form_Main.F_System_GetApplicationPath(False), "images", "pinned.bmp"))
            boolPinned = True
            Timer_PopupTime.Enabled = False
            Label_PopupTimer.Visible = False
            intSeconds = C_RegistryEdit1.getIntOption("PopupPeriod", Form_Options.DEFAULT_POPUP_PERIOD)
        Else
            PictureBox_Pinn.Image = Image.FromFile(IO.Path.Combine(Form_Main.F_System_GetApplicationPath(False), "images", "unpinned.bmp"))
            boolPinned = False
            Label_PopupTimer.Visible = True

            ' Even after unpinning, a period of -1 keeps the countdown off; otherwise the timer
            ' restarts from the full period reloaded when pinning.
            If (intSeconds = -1) Then
                Timer_PopupTime.Enabled = False
                Label_PopupTimer.Text = ""
            Else
                Timer_PopupTime.Enabled = True
                Label_PopupTimer.Text = intSeconds & " seconds left"
            End If
        End If
        If Not imagePrevious Is Nothing Then imagePrevious.Dispose()
    End Sub

    Private Sub PictureBox_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox_Close.Click
        Timer_FadeAway.Enabled = True
    End Sub

    Private Sub Timer_PopupTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_PopupTime.Tick
        Try
            ' Counts down to 1, then hides on the following tick. Setting DialogResult ends
            ' ShowDialog and keeps the form alive instead of disposing it.
            If intSeconds > 1 Then
                intSeconds = intSeconds - 1
            Else
                ' intSeconds stays at 1 here, so the label still reads "1 seconds left" as the
                ' form hides. With a period of 3, the ticks show 2, then 1, then hide.
                Me.DialogResult = DialogResult.OK
            End If

            Label_PopupTimer.Text = intSeconds & " seconds left"

        Catch err As Exception
        End Try

    End Sub

    Private Sub Timer_FadeAway_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_FadeAway.Tick
        ' Each tick lowers opacity by 0.025, so a fully opaque popup fades out in about 40 ticks.
        ' The tick after it reaches zero stops the timer and ends the dialog.
        If Me.Opacity > 0.0 Then
            Me.Opacity -= 0.025
        Else
            Timer_FadeAway.Enabled = False
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub ListBox_NewHeadlines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_NewHeadlines.Click
        Try
            ' SelectedIndex is -1 when the click lands on no item, which skips all the work.
            Dim index As Integer = ListBox_NewHeadlines.SelectedIndex

            If index >= 0 Then

                Dim headline As C_Headline = CType(ListBox_NewHeadlines.Items(index), C_Headline)
                ' The feed is found by the headline's channel URL; if none is found, the click
                ' does nothing.
                Dim feed As C_GetFeedData = Form_Main.F_Feeds_GetFeed(headline.m_strChannelURL)

                If Not feed Is Nothing Then
                    ' Each filter control is reset to show everything, with its matching flag set
                    ' True during the change and False after. The shared filter values are cleared
                    ' alongside, before the feed is selected and its headlines are reloaded.
                    FormMain.boolFeedChanged = True
                    FormMain.boolTypeFilter = True
                    FormMain.ComboBox_TypeFilter.SelectedIndex = 0
                    intTypeFilter = 0
                    FormMain.boolTypeFilter = False
                    FormMain.boolKeywordFilter = True
                    FormMain.TextBox_Keyword.Text = ""
                    strKeyWoordFilter = ""
                    FormMain.boolKeywordFilter = False
                    FormMain.S_Feeds_SelectFeed(feed, Nothing)
                    FormMain.S_Headlines_LoadHeadlinesList(feed, True)

                    ' Find current headline
                    Dim UE As New UnicodeEncoding()
                    Dim md5 As New MD5CryptoServiceProvider()

                    ' The headline is looked up by a key made from the MD5 hash of its title,
                    ' description and URL joined together, with the hash bytes read back as a
                    ' UTF-16 string.
                    FormMain.S_Headlines_Select(UE.GetString(md5.ComputeHash(UE.GetBytes(headline.m_strTitle & headline.m_strDescription & headline.m_strURL))), False)

                    FormMain.ListView_Headlines.Select()

                    ' Reuses the tray icon's double-click handler, passing the list box as sender.
                    FormMain.NotifyIcon_SystemTray_DoubleClick(ListBox_NewHeadlines, e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
