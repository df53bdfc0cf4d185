Partial Class Form_Export
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label_FeedsFound As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button_Export As System.Windows.Forms.Button
    Friend WithEvents ListView_Feeds As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader_Status As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Language As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Group As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_URL As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button_UnselectAll As System.Windows.Forms.Button
    Friend WithEvents Button_SelectAll As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Export))
        Me.Label_FeedsFound = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ListView_Feeds = New System.Windows.Forms.ListView
        Me.ColumnHeader_Status = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Language = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Group = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Name = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_URL = New System.Windows.Forms.ColumnHeader
        Me.Button_UnselectAll = New System.Windows.Forms.Button
        Me.Button_SelectAll = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button_Export = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'Label_FeedsFound
        '
        Me.Label_FeedsFound.Location = New System.Drawing.Point(512, 8)
        Me.Label_FeedsFound.Name = "Label_FeedsFound"
        Me.Label_FeedsFound.Size = New System.Drawing.Size(40, 16)
        Me.Label_FeedsFound.TabIndex = 17
        Me.Label_FeedsFound.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(552, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "feeds found"
        '
        'ListView_Feeds
        '
        Me.ListView_Feeds.CheckBoxes = True
        Me.ListView_Feeds.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Status, Me.ColumnHeader_Language, Me.ColumnHeader_Group, Me.ColumnHeader_Name, Me.ColumnHeader_URL})
        Me.ListView_Feeds.FullRowSelect = True
        Me.ListView_Feeds.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView_Feeds.Location = New System.Drawing.Point(8, 32)
        Me.ListView_Feeds.MultiSelect = False
        Me.ListView_Feeds.Name = "ListView_Feeds"
        Me.ListView_Feeds.Size = New System.Drawing.Size(608, 336)
        Me.ListView_Feeds.TabIndex = 15
        Me.ListView_Feeds.TabStop = False
        Me.ListView_Feeds.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_Status
        '
        Me.ColumnHeader_Status.Text = "Status"
        '
        'ColumnHeader_Language
        '
        Me.ColumnHeader_Language.Text = "Langauge"
        Me.ColumnHeader_Language.Width = 80
        '
        'ColumnHeader_Group
        '
        Me.ColumnHeader_Group.Text = "Group"
        Me.ColumnHeader_Group.Width = 120
        '
        'ColumnHeader_Name
        '
        Me.ColumnHeader_Name.Text = "Name"
        Me.ColumnHeader_Name.Width = 200
        '
        'ColumnHeader_URL
        '
        Me.ColumnHeader_URL.Text = "URL"
        Me.ColumnHeader_URL.Width = 400
        '
        'Button_UnselectAll
        '
        Me.Button_UnselectAll.Location = New System.Drawing.Point(80, 376)
        Me.Button_UnselectAll.Name = "Button_UnselectAll"
        Me.Button_UnselectAll.Size = New System.Drawing.Size(72, 24)
        Me.Button_UnselectAll.TabIndex = 14
        Me.Button_UnselectAll.Text = "Unselect all"
        '
        'Button_SelectAll
        '
        Me.Button_SelectAll.Location = New System.Drawing.Point(8, 376)
        Me.Button_SelectAll.Name = "Button_SelectAll"
        Me.Button_SelectAll.Size = New System.Drawing.Size(72, 24)
        Me.Button_SelectAll.TabIndex = 13
        Me.Button_SelectAll.Text = "Select all"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Select the feeds you want to export"
        '
        'Button_Export
        '
        Me.Button_Export.Location = New System.Drawing.Point(472, 376)
        Me.Button_Export.Name = "Button_Export"
        Me.Button_Export.Size = New System.Drawing.Size(72, 24)
        Me.Button_Export.TabIndex = 11
        Me.Button_Export.Text = "Export"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Location = New System.Drawing.Point(544, 376)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 24)
        Me.Button_Cancel.TabIndex = 10
        Me.Button_Cancel.Text = "Cancel"
        '
        'Form_Export
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(622, 430)
        Me.Controls.Add(Me.Label_FeedsFound)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListView_Feeds)
        Me.Controls.Add(Me.Button_UnselectAll)
        Me.Controls.Add(Me.Button_SelectAll)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_Export)
        Me.Controls.Add(Me.Button_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Export"
        Me.Text = "RssReader - export feeds"
        Me.ResumeLayout(False)

    End Sub

End Class
