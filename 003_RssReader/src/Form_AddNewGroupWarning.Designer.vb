Partial Public Class Form_AddNewGroupWarning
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chckGroupWarning As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Yes As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_AddNewGroupWarning))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button_Yes = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.chckGroupWarning = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(84, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "You can't make a group in a group, only one layer deep is allowed"
        '
        'Button_Yes
        '
        Me.Button_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Yes.Location = New System.Drawing.Point(276, 76)
        Me.Button_Yes.Name = "Button_Yes"
        Me.Button_Yes.Size = New System.Drawing.Size(72, 20)
        Me.Button_Yes.TabIndex = 1
        Me.Button_Yes.Text = "&Yes"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Location = New System.Drawing.Point(348, 76)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 20)
        Me.Button_Cancel.TabIndex = 2
        Me.Button_Cancel.Text = "&Cancel"
        '
        'chckGroupWarning
        '
        Me.chckGroupWarning.Location = New System.Drawing.Point(8, 72)
        Me.chckGroupWarning.Name = "chckGroupWarning"
        Me.chckGroupWarning.Size = New System.Drawing.Size(180, 32)
        Me.chckGroupWarning.TabIndex = 3
        Me.chckGroupWarning.Text = "Do not show this warning again"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(84, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Add group to the root feeds?"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(35, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Form_AddNewGroupWarning
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(430, 104)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chckGroupWarning)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Yes)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_AddNewGroupWarning"
        Me.Text = "RssReader - add new group warning"
        Me.ResumeLayout(False)

    End Sub

End Class
