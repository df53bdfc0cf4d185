Option Strict Off
Option Explicit On 
Partial Class Form_AddFeed
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Progress As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressTimer As System.Windows.Forms.Timer
    Friend WithEvents Button_Next As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents TextBox_URL As System.Windows.Forms.TextBox
    Friend WithEvents Button_Back As System.Windows.Forms.Button
    Friend WithEvents Label_AddFeedText As System.Windows.Forms.Label
    Friend WithEvents TextBox_FeedUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_FeedPassword As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_UseAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox_authentication As System.Windows.Forms.GroupBox
    Friend WithEvents Button_Directory As System.Windows.Forms.Button
    Friend WithEvents Button_Import As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_AddFeed))
        Me.Label_AddFeedText = New System.Windows.Forms.Label()
        Me.Button_Next = New System.Windows.Forms.Button()
        Me.TextBox_URL = New System.Windows.Forms.TextBox()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.Button_Back = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Progress = New System.Windows.Forms.ProgressBar()
        Me.ProgressTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox_FeedUserName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_FeedPassword = New System.Windows.Forms.TextBox()
        Me.CheckBox_UseAuthentication = New System.Windows.Forms.CheckBox()
        Me.GroupBox_authentication = New System.Windows.Forms.GroupBox()
        Me.Button_Directory = New System.Windows.Forms.Button()
        Me.Button_Import = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.GroupBox_authentication.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label_AddFeedText
        '
        Me.Label_AddFeedText.AutoSize = True
        Me.Label_AddFeedText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_AddFeedText.Location = New System.Drawing.Point(16, 40)
        Me.Label_AddFeedText.Name = "Label_AddFeedText"
        Me.Label_AddFeedText.Size = New System.Drawing.Size(135, 16)
        Me.Label_AddFeedText.TabIndex = 0
        Me.Label_AddFeedText.Text = "Please enter URL of feed:"
        '
        'Button_Next
        '
        Me.Button_Next.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Next.Location = New System.Drawing.Point(376, 80)
        Me.Button_Next.Name = "Button_Next"
        Me.Button_Next.Size = New System.Drawing.Size(72, 20)
        Me.Button_Next.TabIndex = 2
        Me.Button_Next.Text = "&Next"
        '
        'TextBox_URL
        '
        Me.TextBox_URL.Location = New System.Drawing.Point(16, 56)
        Me.TextBox_URL.Name = "TextBox_URL"
        Me.TextBox_URL.Size = New System.Drawing.Size(504, 20)
        Me.TextBox_URL.TabIndex = 1
        Me.TextBox_URL.Text = "http://"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Location = New System.Drawing.Point(448, 80)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 20)
        Me.Button_Cancel.TabIndex = 3
        Me.Button_Cancel.Text = "&Cancel"
        '
        'Button_Back
        '
        Me.Button_Back.Enabled = False
        Me.Button_Back.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Back.Location = New System.Drawing.Point(304, 80)
        Me.Button_Back.Name = "Button_Back"
        Me.Button_Back.Size = New System.Drawing.Size(72, 20)
        Me.Button_Back.TabIndex = 4
        Me.Button_Back.Text = "&Back"
        Me.Button_Back.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(448, 32)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(36, 16)
        Me.PictureBox2.TabIndex = 17
        Me.PictureBox2.TabStop = False
        '
        'Progress
        '
        Me.Progress.Location = New System.Drawing.Point(16, 84)
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(280, 12)
        Me.Progress.TabIndex = 18
        Me.Progress.Visible = False
        '
        'ProgressTimer
        '
        Me.ProgressTimer.Enabled = True
        Me.ProgressTimer.Interval = 700
        '
        'TextBox_FeedUserName
        '
        Me.TextBox_FeedUserName.Location = New System.Drawing.Point(76, 20)
        Me.TextBox_FeedUserName.Name = "TextBox_FeedUserName"
        Me.TextBox_FeedUserName.Size = New System.Drawing.Size(216, 20)
        Me.TextBox_FeedUserName.TabIndex = 19
        Me.TextBox_FeedUserName.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 12)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "User name:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Password:"
        '
        'TextBox_FeedPassword
        '
        Me.TextBox_FeedPassword.Location = New System.Drawing.Point(76, 48)
        Me.TextBox_FeedPassword.Name = "TextBox_FeedPassword"
        Me.TextBox_FeedPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox_FeedPassword.Size = New System.Drawing.Size(216, 20)
        Me.TextBox_FeedPassword.TabIndex = 22
        Me.TextBox_FeedPassword.Text = ""
        '
        'CheckBox_UseAuthentication
        '
        Me.CheckBox_UseAuthentication.Location = New System.Drawing.Point(284, 32)
        Me.CheckBox_UseAuthentication.Name = "CheckBox_UseAuthentication"
        Me.CheckBox_UseAuthentication.Size = New System.Drawing.Size(120, 16)
        Me.CheckBox_UseAuthentication.TabIndex = 23
        Me.CheckBox_UseAuthentication.Text = "Use authentication"
        '
        'GroupBox_authentication
        '
        Me.GroupBox_authentication.Controls.Add(Me.TextBox_FeedUserName)
        Me.GroupBox_authentication.Controls.Add(Me.Label1)
        Me.GroupBox_authentication.Controls.Add(Me.TextBox_FeedPassword)
        Me.GroupBox_authentication.Controls.Add(Me.Label2)
        Me.GroupBox_authentication.Location = New System.Drawing.Point(12, 108)
        Me.GroupBox_authentication.Name = "GroupBox_authentication"
        Me.GroupBox_authentication.Size = New System.Drawing.Size(308, 80)
        Me.GroupBox_authentication.TabIndex = 24
        Me.GroupBox_authentication.TabStop = False
        Me.GroupBox_authentication.Text = "Authentication:"
        '
        'Button_Directory
        '
        Me.Button_Directory.Location = New System.Drawing.Point(16, 12)
        Me.Button_Directory.Name = "Button_Directory"
        Me.Button_Directory.Size = New System.Drawing.Size(72, 20)
        Me.Button_Directory.TabIndex = 30
        Me.Button_Directory.Text = "Directory"
        '
        'Button_Import
        '
        Me.Button_Import.Location = New System.Drawing.Point(88, 12)
        Me.Button_Import.Name = "Button_Import"
        Me.Button_Import.Size = New System.Drawing.Size(72, 20)
        Me.Button_Import.TabIndex = 31
        Me.Button_Import.Text = "Import"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(484, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 16)
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(404, 32)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(44, 16)
        Me.PictureBox3.TabIndex = 33
        Me.PictureBox3.TabStop = False
        '
        'Form_AddFeed
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(534, 104)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button_Import)
        Me.Controls.Add(Me.Button_Directory)
        Me.Controls.Add(Me.GroupBox_authentication)
        Me.Controls.Add(Me.CheckBox_UseAuthentication)
        Me.Controls.Add(Me.TextBox_URL)
        Me.Controls.Add(Me.Label_AddFeedText)
        Me.Controls.Add(Me.Progress)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Button_Back)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Next)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_AddFeed"
        Me.ShowInTaskbar = False
        Me.Text = "RssReader - add new feed"
        Me.GroupBox_authentication.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
