Partial Class Form_GroupProperties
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

	Friend WithEvents lblEdit As System.Windows.Forms.Label
	Friend WithEvents edtName As System.Windows.Forms.TextBox
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents edtDesc As System.Windows.Forms.TextBox
	Friend WithEvents Button_Ok As System.Windows.Forms.Button
	Friend WithEvents Button_Cancel As System.Windows.Forms.Button
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_GroupProperties))
		Me.lblEdit = New System.Windows.Forms.Label
		Me.edtName = New System.Windows.Forms.TextBox
		Me.Button_Ok = New System.Windows.Forms.Button
		Me.Button_Cancel = New System.Windows.Forms.Button
		Me.TabControl1 = New System.Windows.Forms.TabControl
		Me.TabGeneral = New System.Windows.Forms.TabPage
		Me.edtDesc = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.TabControl1.SuspendLayout()
		Me.TabGeneral.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblEdit
		'
		Me.lblEdit.AutoSize = True
		Me.lblEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.lblEdit.Location = New System.Drawing.Point(4, 4)
		Me.lblEdit.Name = "lblEdit"
		Me.lblEdit.Size = New System.Drawing.Size(107, 16)
		Me.lblEdit.TabIndex = 19
		Me.lblEdit.Text = "Name of feed group:"
		'
		'edtName
		'
		Me.edtName.Location = New System.Drawing.Point(4, 20)
		Me.edtName.Name = "edtName"
		Me.edtName.Size = New System.Drawing.Size(368, 20)
		Me.edtName.TabIndex = 1
		Me.edtName.Text = ""
		'
		'Button_Ok
		'
		Me.Button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button_Ok.Location = New System.Drawing.Point(228, 136)
		Me.Button_Ok.Name = "Button_Ok"
		Me.Button_Ok.Size = New System.Drawing.Size(72, 20)
		Me.Button_Ok.TabIndex = 3
		Me.Button_Ok.Text = "&Ok"
		'
		'Button_Cancel
		'
		Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.Button_Cancel.Location = New System.Drawing.Point(300, 136)
		Me.Button_Cancel.Name = "Button_Cancel"
		Me.Button_Cancel.Size = New System.Drawing.Size(72, 20)
		Me.Button_Cancel.TabIndex = 4
		Me.Button_Cancel.Text = "&Cancel"
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.TabGeneral)
		Me.TabControl1.Location = New System.Drawing.Point(4, 4)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(388, 196)
		Me.TabControl1.TabIndex = 24
		'
		'TabGeneral
		'
		Me.TabGeneral.Controls.Add(Me.edtDesc)
		Me.TabGeneral.Controls.Add(Me.Label1)
		Me.TabGeneral.Controls.Add(Me.Button_Ok)
		Me.TabGeneral.Controls.Add(Me.lblEdit)
		Me.TabGeneral.Controls.Add(Me.Button_Cancel)
		Me.TabGeneral.Controls.Add(Me.edtName)
		Me.TabGeneral.Location = New System.Drawing.Point(4, 22)
		Me.TabGeneral.Name = "TabGeneral"
		Me.TabGeneral.Size = New System.Drawing.Size(380, 170)
		Me.TabGeneral.TabIndex = 0
		Me.TabGeneral.Text = "General"
		'
		'edtDesc
		'
		Me.edtDesc.Location = New System.Drawing.Point(4, 60)
		Me.edtDesc.Multiline = True
		Me.edtDesc.Name = "edtDesc"
		Me.edtDesc.Size = New System.Drawing.Size(368, 64)
		Me.edtDesc.TabIndex = 2
		Me.edtDesc.Text = ""
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label1.Location = New System.Drawing.Point(4, 44)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(114, 16)
		Me.Label1.TabIndex = 25
		Me.Label1.Text = "Description (optional):"
		'
		'Form_GroupProperties
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(398, 206)
		Me.Controls.Add(Me.TabControl1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form_GroupProperties"
		Me.Text = "RssReader - group properties"
		Me.TabControl1.ResumeLayout(False)
		Me.TabGeneral.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
