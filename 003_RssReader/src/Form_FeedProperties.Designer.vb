Partial Class Form_FeedProperties
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents format As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Lastupdate As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CMBUpdates As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Title As System.Windows.Forms.TextBox
    Friend WithEvents Description As System.Windows.Forms.TextBox
    Friend WithEvents url As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents language As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkActive As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblURL As System.Windows.Forms.LinkLabel
	Friend WithEvents chckAutoUpdateTitle As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents cmbStoragePeriod As System.Windows.Forms.ComboBox
    Friend WithEvents ImageLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents ImageTimer As System.Windows.Forms.Timer
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbShow As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button_Ok As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox_FeedPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_FeedUserName As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_UseAuthentication As System.Windows.Forms.CheckBox

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_FeedProperties))
        Me.Button_Ok = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CheckBox_UseAuthentication = New System.Windows.Forms.CheckBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.TextBox_FeedPassword = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TextBox_FeedUserName = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbStoragePeriod = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chckAutoUpdateTitle = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ChkActive = New System.Windows.Forms.CheckBox
        Me.format = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Lastupdate = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.CMBUpdates = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Title = New System.Windows.Forms.TextBox
        Me.Description = New System.Windows.Forms.TextBox
        Me.url = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.language = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.cmbShow = New System.Windows.Forms.ComboBox
        Me.ImageLabel = New System.Windows.Forms.LinkLabel
        Me.lblURL = New System.Windows.Forms.LinkLabel
        Me.ImageTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Ok
        '
        Me.Button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Ok.Location = New System.Drawing.Point(340, 536)
        Me.Button_Ok.Name = "Button_Ok"
        Me.Button_Ok.Size = New System.Drawing.Size(72, 20)
        Me.Button_Ok.TabIndex = 11
        Me.Button_Ok.Text = "&Ok"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Location = New System.Drawing.Point(412, 536)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 20)
        Me.Button_Cancel.TabIndex = 12
        Me.Button_Cancel.Text = "&Cancel"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1})
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(476, 524)
        Me.TabControl1.TabIndex = 27
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBox_UseAuthentication, Me.PictureBox8, Me.PictureBox7, Me.TextBox_FeedPassword, Me.Label12, Me.TextBox_FeedUserName, Me.Label11, Me.Label10, Me.cmbStoragePeriod, Me.Label9, Me.chckAutoUpdateTitle, Me.Label3, Me.ChkActive, Me.format, Me.Label8, Me.PictureBox6, Me.Lastupdate, Me.Label7, Me.CMBUpdates, Me.Label6, Me.PictureBox5, Me.PictureBox3, Me.PictureBox2, Me.PictureBox1, Me.Title, Me.Description, Me.url, Me.Label5, Me.language, Me.Label4, Me.Label2, Me.Label1, Me.PictureBox4, Me.cmbShow, Me.ImageLabel, Me.lblURL})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(468, 498)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.ToolTipText = "General Properties"
        '
        'CheckBox_UseAuthentication
        '
        Me.CheckBox_UseAuthentication.Location = New System.Drawing.Point(8, 392)
        Me.CheckBox_UseAuthentication.Name = "CheckBox_UseAuthentication"
        Me.CheckBox_UseAuthentication.Size = New System.Drawing.Size(120, 16)
        Me.CheckBox_UseAuthentication.TabIndex = 58
        Me.CheckBox_UseAuthentication.Text = "Use authentication"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(8, 440)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(400, 1)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 57
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(8, 32)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(400, 8)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox7.TabIndex = 56
        Me.PictureBox7.TabStop = False
        '
        'TextBox_FeedPassword
        '
        Me.TextBox_FeedPassword.Location = New System.Drawing.Point(200, 416)
        Me.TextBox_FeedPassword.Name = "TextBox_FeedPassword"
        Me.TextBox_FeedPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox_FeedPassword.Size = New System.Drawing.Size(256, 20)
        Me.TextBox_FeedPassword.TabIndex = 10
        Me.TextBox_FeedPassword.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(136, 416)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 24)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "Password:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox_FeedUserName
        '
        Me.TextBox_FeedUserName.Location = New System.Drawing.Point(200, 392)
        Me.TextBox_FeedUserName.Name = "TextBox_FeedUserName"
        Me.TextBox_FeedUserName.Size = New System.Drawing.Size(256, 20)
        Me.TextBox_FeedUserName.TabIndex = 9
        Me.TextBox_FeedUserName.Text = ""
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(136, 392)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 24)
        Me.Label11.TabIndex = 53
        Me.Label11.Text = "User name:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 360)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(192, 16)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "Show new messages popup window:"
        '
        'cmbStoragePeriod
        '
        Me.cmbStoragePeriod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStoragePeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStoragePeriod.Items.AddRange(New Object() {"Every 10 minutes", "Every 15 minutes", "Every 30 minutes", "Hourly", "Every two hours", "Every three hours", "Every four hours", "Every six hours", "Every eight hours", "Every twelve hours", "Daily", "Weekly", "Monthly"})
        Me.cmbStoragePeriod.Location = New System.Drawing.Point(112, 328)
        Me.cmbStoragePeriod.Name = "cmbStoragePeriod"
        Me.cmbStoragePeriod.Size = New System.Drawing.Size(112, 21)
        Me.cmbStoragePeriod.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 328)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(112, 16)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "Store old headlines:"
        '
        'chckAutoUpdateTitle
        '
        Me.chckAutoUpdateTitle.Location = New System.Drawing.Point(88, 64)
        Me.chckAutoUpdateTitle.Name = "chckAutoUpdateTitle"
        Me.chckAutoUpdateTitle.Size = New System.Drawing.Size(200, 16)
        Me.chckAutoUpdateTitle.TabIndex = 2
        Me.chckAutoUpdateTitle.Text = "Auto update title from feed"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 448)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Link:"
        '
        'ChkActive
        '
        Me.ChkActive.Location = New System.Drawing.Point(88, 8)
        Me.ChkActive.Name = "ChkActive"
        Me.ChkActive.Size = New System.Drawing.Size(104, 16)
        Me.ChkActive.TabIndex = 8
        Me.ChkActive.Text = "Active feed"
        '
        'format
        '
        Me.format.Location = New System.Drawing.Point(88, 304)
        Me.format.Name = "format"
        Me.format.Size = New System.Drawing.Size(128, 16)
        Me.format.TabIndex = 44
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 304)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 43
        Me.Label8.Text = "Format:"
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(8, 352)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(400, 1)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 42
        Me.PictureBox6.TabStop = False
        '
        'Lastupdate
        '
        Me.Lastupdate.Location = New System.Drawing.Point(88, 280)
        Me.Lastupdate.Name = "Lastupdate"
        Me.Lastupdate.Size = New System.Drawing.Size(128, 16)
        Me.Lastupdate.TabIndex = 41
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 280)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Last update:"
        '
        'CMBUpdates
        '
        Me.CMBUpdates.BackColor = System.Drawing.SystemColors.Window
        Me.CMBUpdates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBUpdates.Items.AddRange(New Object() {"Every 10 minutes", "Every 15 minutes", "Every 30 minutes", "Hourly", "Every two hours", "Every three hours", "Every four hours", "Every six hours", "Every eight hours", "Every twelve hours", "Daily", "Weekly", "Monthly"})
        Me.CMBUpdates.Location = New System.Drawing.Point(88, 248)
        Me.CMBUpdates.Name = "CMBUpdates"
        Me.CMBUpdates.Size = New System.Drawing.Size(136, 21)
        Me.CMBUpdates.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "Updates:"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(8, 240)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(400, 1)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 37
        Me.PictureBox5.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(8, 208)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(400, 1)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 36
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 184)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(400, 1)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 35
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 80)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(400, 1)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'Title
        '
        Me.Title.BackColor = System.Drawing.SystemColors.Window
        Me.Title.Location = New System.Drawing.Point(88, 40)
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(368, 20)
        Me.Title.TabIndex = 1
        Me.Title.Text = ""
        '
        'Description
        '
        Me.Description.BackColor = System.Drawing.SystemColors.Window
        Me.Description.Location = New System.Drawing.Point(88, 88)
        Me.Description.Multiline = True
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(368, 88)
        Me.Description.TabIndex = 3
        Me.Description.Text = ""
        '
        'url
        '
        Me.url.BackColor = System.Drawing.SystemColors.Window
        Me.url.Location = New System.Drawing.Point(88, 216)
        Me.url.Name = "url"
        Me.url.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.url.Size = New System.Drawing.Size(368, 20)
        Me.url.TabIndex = 4
        Me.url.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "URL:"
        '
        'language
        '
        Me.language.Location = New System.Drawing.Point(88, 192)
        Me.language.Name = "language"
        Me.language.Size = New System.Drawing.Size(96, 16)
        Me.language.TabIndex = 29
        Me.language.Text = "Unknown"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Language:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Description:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Title:"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(8, 384)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(400, 1)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 43
        Me.PictureBox4.TabStop = False
        '
        'cmbShow
        '
        Me.cmbShow.BackColor = System.Drawing.SystemColors.Window
        Me.cmbShow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShow.Items.AddRange(New Object() {"Every 10 minutes", "Every 15 minutes", "Every 30 minutes", "Hourly", "Every two hours", "Every three hours", "Every four hours", "Every six hours", "Every eight hours", "Every twelve hours", "Daily", "Weekly", "Monthly"})
        Me.cmbShow.Location = New System.Drawing.Point(200, 360)
        Me.cmbShow.Name = "cmbShow"
        Me.cmbShow.Size = New System.Drawing.Size(256, 21)
        Me.cmbShow.TabIndex = 7
        '
        'ImageLabel
        '
        Me.ImageLabel.Location = New System.Drawing.Point(240, 248)
        Me.ImageLabel.Name = "ImageLabel"
        Me.ImageLabel.Size = New System.Drawing.Size(216, 96)
        Me.ImageLabel.TabIndex = 28
        Me.ImageLabel.Visible = False
        '
        'lblURL
        '
        Me.lblURL.Location = New System.Drawing.Point(8, 464)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(448, 32)
        Me.lblURL.TabIndex = 47
        '
        'Form_FeedProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(486, 560)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_FeedProperties"
        Me.Text = "RssReader - feed properties"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
