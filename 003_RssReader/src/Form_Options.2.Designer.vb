Partial Class Form_Options
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button_PreviewDescription As System.Windows.Forms.Button
    Friend WithEvents TextBox_PreviewDescription As System.Windows.Forms.TextBox
End Class
