Partial Public Class Form_MarkAsReadUnreadWarning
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

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_Yes As System.Windows.Forms.Button
    Friend WithEvents Button_No As System.Windows.Forms.Button
    Friend WithEvents CheckBox_Warning As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_MarkAsReadUnreadWarning))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button_Yes = New System.Windows.Forms.Button
        Me.Button_No = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox_Warning = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(35, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Button_Yes
        '
        Me.Button_Yes.Location = New System.Drawing.Point(208, 56)
        Me.Button_Yes.Name = "Button_Yes"
        Me.Button_Yes.Size = New System.Drawing.Size(72, 20)
        Me.Button_Yes.TabIndex = 2
        Me.Button_Yes.Text = "Yes"
        '
        'Button_No
        '
        Me.Button_No.Location = New System.Drawing.Point(280, 56)
        Me.Button_No.Name = "Button_No"
        Me.Button_No.Size = New System.Drawing.Size(72, 20)
        Me.Button_No.TabIndex = 3
        Me.Button_No.Text = "No"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(80, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Do you realy want to mark all headlines as read?"
        '
        'CheckBox_Warning
        '
        Me.CheckBox_Warning.Location = New System.Drawing.Point(8, 56)
        Me.CheckBox_Warning.Name = "CheckBox_Warning"
        Me.CheckBox_Warning.Size = New System.Drawing.Size(184, 24)
        Me.CheckBox_Warning.TabIndex = 5
        Me.CheckBox_Warning.Text = "Do not show this warning again"
        '
        'Form_MarkAsReadUnreadWarning
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(360, 86)
        Me.Controls.Add(Me.CheckBox_Warning)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button_No)
        Me.Controls.Add(Me.Button_Yes)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_MarkAsReadUnreadWarning"
        Me.Text = "RssReader - mark as read/unread"
        Me.ResumeLayout(False)

    End Sub

End Class
