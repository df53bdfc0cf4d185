Partial Public Class Form_AddGroup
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
    Friend WithEvents lblEdit As System.Windows.Forms.Label
    Friend WithEvents edtName As System.Windows.Forms.TextBox
    Friend WithEvents Button_Ok As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_AddGroup))
        Me.lblEdit = New System.Windows.Forms.Label
        Me.edtName = New System.Windows.Forms.TextBox
        Me.Button_Ok = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblEdit
        '
        Me.lblEdit.AutoSize = True
        Me.lblEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdit.Location = New System.Drawing.Point(16, 16)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Size = New System.Drawing.Size(210, 16)
        Me.lblEdit.TabIndex = 19
        Me.lblEdit.Text = "Please enter the name of the feed group:"
        '
        'edtName
        '
        Me.edtName.Location = New System.Drawing.Point(16, 32)
        Me.edtName.Name = "edtName"
        Me.edtName.Size = New System.Drawing.Size(504, 20)
        Me.edtName.TabIndex = 1
        Me.edtName.Text = ""
        '
        'Button_Ok
        '
        Me.Button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Ok.Location = New System.Drawing.Point(376, 56)
        Me.Button_Ok.Name = "Button_Ok"
        Me.Button_Ok.Size = New System.Drawing.Size(72, 20)
        Me.Button_Ok.TabIndex = 2
        Me.Button_Ok.Text = "&Ok"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Cancel.Location = New System.Drawing.Point(448, 56)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.Size = New System.Drawing.Size(72, 20)
        Me.Button_Cancel.TabIndex = 3
        Me.Button_Cancel.Text = "&Cancel"
        '
        'Form_AddGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(534, 88)
        Me.Controls.Add(Me.Button_Cancel)
        Me.Controls.Add(Me.Button_Ok)
        Me.Controls.Add(Me.edtName)
        Me.Controls.Add(Me.lblEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_AddGroup"
        Me.Text = "RssReader - add new feed group"
        Me.ResumeLayout(False)

    End Sub

End Class
