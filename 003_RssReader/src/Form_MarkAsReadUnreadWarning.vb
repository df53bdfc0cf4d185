Public Class Form_MarkAsReadUnreadWarning

    ' The option that "Do not show this warning again" turns off.
    Protected m_strOption As String = "MarkAllAsReadUnreadWarning"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Saves Not Checked, so a ticked box stores False and turns the warning off; No saves it too.
    ''' </summary>
    Private Sub Button_Yes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Yes.Click
        'button 'yes' click

        C_RegistryEdit1.S_AddKeyValue(m_strOption, Not CheckBox_Warning.Checked)
        C_RegistryEdit1.S_SaveKeys()

        ' Set before Close so the caller gets Yes, not Cancel.
        DialogResult = Windows.Forms.DialogResult.Yes
        Close()

    End Sub

    Private Sub Button_No_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_No.Click
        'button 'no' click

        C_RegistryEdit1.S_AddKeyValue(m_strOption, Not CheckBox_Warning.Checked)
        C_RegistryEdit1.S_SaveKeys()

        DialogResult = Windows.Forms.DialogResult.No
        Close()

    End Sub
End Class
