Partial Public Class Form_ImportEntry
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button_Next As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Button_Browse As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CheckBox_ImportFromWeb As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox_Path As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_Address As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_ImportFromFile As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_ImportEntry))
        Me.CheckBox_ImportFromWeb = New System.Windows.Forms.CheckBox
        Me.CheckBox_ImportFromFile = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button_Browse = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox_Path = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox_Address = New System.Windows.Forms.TextBox
        Me.Button_Next = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBox_ImportFromWeb
        '
        Me.CheckBox_ImportFromWeb.Checked = True
        Me.CheckBox_ImportFromWeb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_ImportFromWeb.Location = New System.Drawing.Point(8, 16)
        Me.CheckBox_ImportFromWeb.Name = "CheckBox_ImportFromWeb"
        Me.CheckBox_ImportFromWeb.Size = New System.Drawing.Size(208, 24)
        Me.CheckBox_ImportFromWeb.TabIndex = 0
        Me.CheckBox_ImportFromWeb.Text = "Import from Internet web site"
        '
        'CheckBox_ImportFromFile
        '
        Me.CheckBox_ImportFromFile.Location = New System.Drawing.Point(8, 16)
        Me.CheckBox_ImportFromFile.Name = "CheckBox_ImportFromFile"
        Me.CheckBox_ImportFromFile.Size = New System.Drawing.Size(208, 24)
        Me.CheckBox_ImportFromFile.TabIndex = 2
        Me.CheckBox_ImportFromFile.Text = "Import from file"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 240)
        Me.GroupBox1.TabIndex = 95
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Choose how to import:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button_Browse)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TextBox_Path)
        Me.GroupBox3.Controls.Add(Me.CheckBox_ImportFromFile)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 128)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(504, 96)
        Me.GroupBox3.TabIndex = 96
        Me.GroupBox3.TabStop = False
        '
        'Button_Browse
        '
        Me.Button_Browse.Location = New System.Drawing.Point(424, 40)
        Me.Button_Browse.Name = "Button_Browse"
        Me.Button_Browse.Size = New System.Drawing.Size(72, 24)
        Me.Button_Browse.TabIndex = 4
        Me.Button_Browse.Text = "&Browse..."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(416, 16)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "Path where RssReader *.xml or *.opml export file is located (click ""Browse..."")"
        '
        'TextBox_Path
        '
        Me.TextBox_Path.Location = New System.Drawing.Point(8, 64)
        Me.TextBox_Path.Name = "TextBox_Path"
        Me.TextBox_Path.Size = New System.Drawing.Size(488, 20)
        Me.TextBox_Path.TabIndex = 3
        Me.TextBox_Path.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TextBox_Address)
        Me.GroupBox2.Controls.Add(Me.CheckBox_ImportFromWeb)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(504, 104)
        Me.GroupBox2.TabIndex = 97
        Me.GroupBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(412, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(88, 16)
        Me.PictureBox1.TabIndex = 99
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(495, 16)
        Me.Label1.TabIndex = 98
        Me.Label1.Text = "Web page address where RssReader *.xml or *.opml export file is located (start wi" & _
        "th http://)"
        '
        'TextBox_Address
        '
        Me.TextBox_Address.Location = New System.Drawing.Point(8, 64)
        Me.TextBox_Address.Name = "TextBox_Address"
        Me.TextBox_Address.Size = New System.Drawing.Size(488, 20)
        Me.TextBox_Address.TabIndex = 1
        Me.TextBox_Address.Text = "http://"
        '
        'Button_Next
        '
        Me.Button_Next.Location = New System.Drawing.Point(384, 256)
        Me.Button_Next.Name = "Button_Next"
        Me.Button_Next.Size = New System.Drawing.Size(72, 24)
        Me.Button_Next.TabIndex = 5
        Me.Button_Next.Text = "&Next"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(456, 256)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 24)
        Me.Button_Cancel.TabIndex = 6
        Me.Button_Cancel.Text = "&Cancel"
        '
        'Form_ImportEntry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 286)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Next)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_ImportEntry"
        Me.Text = "RssReader - import"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
