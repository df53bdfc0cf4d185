Partial Public Class Form_AddFeedFailed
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
    Friend WithEvents Button_Ok As System.Windows.Forms.Button
    Friend WithEvents Button_ValidateFeed As System.Windows.Forms.Button
    Friend WithEvents Label_Error As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_AddFeedFailed))
        Me.Label_Error = New System.Windows.Forms.Label
        Me.Button_Ok = New System.Windows.Forms.Button
        Me.Button_ValidateFeed = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label_Error
        '
        Me.Label_Error.Location = New System.Drawing.Point(8, 8)
        Me.Label_Error.Name = "Label_Error"
        Me.Label_Error.Size = New System.Drawing.Size(344, 60)
        Me.Label_Error.TabIndex = 0
        Me.Label_Error.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_Ok
        '
        Me.Button_Ok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_Ok.Location = New System.Drawing.Point(280, 72)
        Me.Button_Ok.Name = "Button_Ok"
        Me.Button_Ok.Size = New System.Drawing.Size(72, 20)
        Me.Button_Ok.TabIndex = 1
        Me.Button_Ok.Text = "&OK"
        '
        'Button_ValidateFeed
        '
        Me.Button_ValidateFeed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_ValidateFeed.Location = New System.Drawing.Point(184, 72)
        Me.Button_ValidateFeed.Name = "Button_ValidateFeed"
        Me.Button_ValidateFeed.Size = New System.Drawing.Size(96, 20)
        Me.Button_ValidateFeed.TabIndex = 2
        Me.Button_ValidateFeed.Text = "&Validate feed"
        '
        'Form_AddFeedFailed
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(358, 96)
        Me.Controls.Add(Me.Button_ValidateFeed)
        Me.Controls.Add(Me.Button_Ok)
        Me.Controls.Add(Me.Label_Error)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_AddFeedFailed"
        Me.Text = "RssReader - add a new feed failed"
        Me.ResumeLayout(False)

    End Sub

End Class
