Partial Public Class Form_AddNewGroupWarning

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Button_Yes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Yes.Click
        ' The checkbox ("Do not show this warning again") is saved, as Not Checked, only when Yes
        ' is pressed; Cancel leaves the stored GroupWarning setting unchanged.
        Common.C_RegistryEdit1.S_AddKeyValue("GroupWarning", Not chckGroupWarning.Checked)
        Common.C_RegistryEdit1.S_SaveKeys()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
