' Places the warning window in the lower-right corner of the primary screen's working area on
' load, and closes it on the first timer tick.
Imports System
Imports System.Windows.Forms

Partial Public Class Form_SystemTrayWarning

    Private Sub Form_SystemTrayWarning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' For a working area 1920 wide and a form 300 wide, Left becomes 1620.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
    End Sub

    Private Sub Timer_CloseSystemTrayWarning_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_CloseSystemTrayWarning.Tick
        Me.Close()
    End Sub
End Class
