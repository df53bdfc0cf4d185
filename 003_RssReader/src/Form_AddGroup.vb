' Closes with DialogResult OK or Cancel, set by its buttons or by the Enter and Escape keys, so
' the code that opened it can read which one closed it.
Partial Public Class Form_AddGroup

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Button_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape and Enter are routed through the Cancel and Ok buttons' clicks; with no Return, the
    ''' function yields False, reporting each key as unhandled.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            Button_Cancel.PerformClick()
        ElseIf (keyData = Keys.Enter) Then
            Button_Ok.PerformClick()
        End If
    End Function

    Private Sub Button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
