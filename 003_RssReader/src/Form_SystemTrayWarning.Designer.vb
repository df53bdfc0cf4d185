Partial Class Form_SystemTrayWarning
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Timer_CloseSystemTrayWarning As System.Windows.Forms.Timer
    Friend WithEvents Label_SystemTrayWarning As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form_SystemTrayWarning))
        Me.Timer_CloseSystemTrayWarning = New System.Windows.Forms.Timer(Me.components)
        Me.Label_SystemTrayWarning = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Timer_CloseSystemTrayWarning
        '
        Me.Timer_CloseSystemTrayWarning.Enabled = True
        Me.Timer_CloseSystemTrayWarning.Interval = 3000
        '
        'Label_SystemTrayWarning
        '
        Me.Label_SystemTrayWarning.AutoSize = True
        Me.Label_SystemTrayWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_SystemTrayWarning.ForeColor = System.Drawing.Color.Red
        Me.Label_SystemTrayWarning.Location = New System.Drawing.Point(4, 1)
        Me.Label_SystemTrayWarning.Name = "Label_SystemTrayWarning"
        Me.Label_SystemTrayWarning.Size = New System.Drawing.Size(224, 16)
        Me.Label_SystemTrayWarning.TabIndex = 0
        Me.Label_SystemTrayWarning.Text = "RssReader is still running in the system tray"
        '
        'Form_SystemTrayWarning
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(230, 14)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_SystemTrayWarning)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_SystemTrayWarning"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
