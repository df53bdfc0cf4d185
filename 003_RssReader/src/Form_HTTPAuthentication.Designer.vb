<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_HTTPAuthentication
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    Friend WithEvents Button_Ok As System.Windows.Forms.Button
    Friend WithEvents edtPassword As System.Windows.Forms.TextBox
    Friend WithEvents edtLogin As System.Windows.Forms.TextBox
    Friend WithEvents Password As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.Button_Cancel = New System.Windows.Forms.Button()
        Me.Button_Ok = New System.Windows.Forms.Button()
        Me.edtPassword = New System.Windows.Forms.TextBox()
        Me.edtLogin = New System.Windows.Forms.TextBox()
        Me.Password = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblChannel
        '
        Me.lblChannel.Location = New System.Drawing.Point(72, 8)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(280, 20)
        Me.lblChannel.TabIndex = 14
        Me.lblChannel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(8, 8)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(40, 20)
        Me.label2.TabIndex = 13
        Me.label2.Text = "Feed:"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_Cancel
        '
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Location = New System.Drawing.Point(280, 80)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 20)
        Me.Button_Cancel.TabIndex = 12
        Me.Button_Cancel.Text = "&Cancel"
        '
        'Button_Ok
        '
        Me.Button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Ok.Location = New System.Drawing.Point(208, 80)
        Me.Button_Ok.Name = "Button_Ok"
        Me.Button_Ok.Size = New System.Drawing.Size(72, 20)
        Me.Button_Ok.TabIndex = 11
        Me.Button_Ok.Text = "&OK"
        '
        'edtPassword
        '
        Me.edtPassword.Location = New System.Drawing.Point(72, 56)
        Me.edtPassword.Name = "edtPassword"
        Me.edtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.edtPassword.Size = New System.Drawing.Size(280, 20)
        Me.edtPassword.TabIndex = 9
        Me.edtPassword.Text = ""
        '
        'edtLogin
        '
        Me.edtLogin.Location = New System.Drawing.Point(72, 32)
        Me.edtLogin.Name = "edtLogin"
        Me.edtLogin.Size = New System.Drawing.Size(280, 20)
        Me.edtLogin.TabIndex = 8
        Me.edtLogin.Text = ""
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(8, 56)
        Me.Password.Name = "Password"
        Me.Password.Size = New System.Drawing.Size(60, 20)
        Me.Password.TabIndex = 10
        Me.Password.Text = "Password:"
        Me.Password.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "User name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form_HTTPAuthentication
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(360, 109)
        Me.Controls.Add(Me.lblChannel)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Ok)
        Me.Controls.Add(Me.edtPassword)
        Me.Controls.Add(Me.edtLogin)
        Me.Controls.Add(Me.Password)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_HTTPAuthentication"
        Me.Text = "HTTP Authentication"
        Me.ResumeLayout(False)

    End Sub

End Class
