Partial Public Class Form_CheckForUpdates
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCurRelease As System.Windows.Forms.Label
    Friend WithEvents lblNextRelease As System.Windows.Forms.Label
    Friend WithEvents Button_Yes As System.Windows.Forms.Button
    Friend WithEvents Button_No As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblCurRelease = New System.Windows.Forms.Label
        Me.lblNextRelease = New System.Windows.Forms.Label
        Me.Button_Yes = New System.Windows.Forms.Button
        Me.Button_No = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "A new release of RssReader is available."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Current release:"
        '
        'lblCurRelease
        '
        Me.lblCurRelease.Location = New System.Drawing.Point(120, 40)
        Me.lblCurRelease.Name = "lblCurRelease"
        Me.lblCurRelease.Size = New System.Drawing.Size(232, 16)
        Me.lblCurRelease.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "New release:"
        '
        'lblNextRelease
        '
        Me.lblNextRelease.Location = New System.Drawing.Point(120, 60)
        Me.lblNextRelease.Name = "lblNextRelease"
        Me.lblNextRelease.Size = New System.Drawing.Size(232, 16)
        Me.lblNextRelease.TabIndex = 4
        '
        'Button_Yes
        '
        Me.Button_Yes.Location = New System.Drawing.Point(208, 88)
        Me.Button_Yes.Name = "Button_Yes"
        Me.Button_Yes.Size = New System.Drawing.Size(72, 20)
        Me.Button_Yes.TabIndex = 5
        Me.Button_Yes.Text = "Update"
        '
        'Button_No
        '
        Me.Button_No.Location = New System.Drawing.Point(280, 88)
        Me.Button_No.Name = "Button_No"
        Me.Button_No.Size = New System.Drawing.Size(72, 20)
        Me.Button_No.TabIndex = 6
        Me.Button_No.Text = "Not now"
        '
        'Form_CheckForUpdates
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(360, 118)
        Me.Controls.Add(Me.Button_No)
        Me.Controls.Add(Me.Button_Yes)
        Me.Controls.Add(Me.lblNextRelease)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCurRelease)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_CheckForUpdates"
        Me.Text = "RssReader - upgrade"
        Me.ResumeLayout(False)

    End Sub

End Class
