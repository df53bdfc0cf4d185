Partial Public Class Form_Popup
    Inherits System.Windows.Forms.Form

    Friend WithEvents Balloon As System.Windows.Forms.PictureBox
    Friend WithEvents Timer_PopupTime As System.Windows.Forms.Timer
    Friend WithEvents PictureBox_Pinn As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox_NewHeadlines As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox_Close As System.Windows.Forms.PictureBox
    Friend WithEvents Timer_FadeAway As System.Windows.Forms.Timer

    Dim components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Required for designer support - do not modify
    ' the following method contents using the code editor

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_Popup))
        Me.PictureBox_Pinn = New System.Windows.Forms.PictureBox
        Me.ListBox_NewHeadlines = New System.Windows.Forms.ListBox
        Me.Timer_PopupTime = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox_Close = New System.Windows.Forms.PictureBox
        Me.Timer_FadeAway = New System.Windows.Forms.Timer(Me.components)
        Me.Balloon = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'PictureBox_Pinn
        '
        Me.PictureBox_Pinn.Image = CType(resources.GetObject("PictureBox_Pinn.Image"), System.Drawing.Image)
        Me.PictureBox_Pinn.Location = New System.Drawing.Point(264, 4)
        Me.PictureBox_Pinn.Name = "PictureBox_Pinn"
        Me.PictureBox_Pinn.Size = New System.Drawing.Size(14, 10)
        Me.PictureBox_Pinn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Pinn.TabIndex = 1
        Me.PictureBox_Pinn.TabStop = False
        '
        'ListBox_NewHeadlines
        '
        Me.ListBox_NewHeadlines.BackColor = System.Drawing.Color.White
        Me.ListBox_NewHeadlines.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListBox_NewHeadlines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_NewHeadlines.Location = New System.Drawing.Point(8, 24)
        Me.ListBox_NewHeadlines.Name = "ListBox_NewHeadlines"
        Me.ListBox_NewHeadlines.Size = New System.Drawing.Size(288, 130)
        Me.ListBox_NewHeadlines.TabIndex = 2
        '
        'Timer_PopupTime
        '
        Me.Timer_PopupTime.Enabled = True
        Me.Timer_PopupTime.Interval = 1000
        '
        'PictureBox_Close
        '
        Me.PictureBox_Close.Image = CType(resources.GetObject("PictureBox_Close.Image"), System.Drawing.Image)
        Me.PictureBox_Close.Location = New System.Drawing.Point(288, 4)
        Me.PictureBox_Close.Name = "PictureBox_Close"
        Me.PictureBox_Close.Size = New System.Drawing.Size(11, 11)
        Me.PictureBox_Close.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Close.TabIndex = 5
        Me.PictureBox_Close.TabStop = False
        '
        'Timer_FadeAway
        '
        Me.Timer_FadeAway.Interval = 10
        '
        'Balloon
        '
        Me.Balloon.BackColor = System.Drawing.Color.White
        Me.Balloon.Location = New System.Drawing.Point(0, 0)
        Me.Balloon.Name = "Balloon"
        Me.Balloon.Size = New System.Drawing.Size(256, 176)
        Me.Balloon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Balloon.TabIndex = 0
        Me.Balloon.TabStop = False
        '
        'Form_Popup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(302, 158)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox_Close)
        Me.Controls.Add(Me.ListBox_NewHeadlines)
        Me.Controls.Add(Me.PictureBox_Pinn)
        Me.Controls.Add(Me.Balloon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Popup"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
