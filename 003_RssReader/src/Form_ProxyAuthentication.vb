''' <summary>
''' Dialog that collects proxy credentials and stores them under the same registry options
''' F_GetProxy reads. On load it prefills the stored user and the decrypted password, ticking the
''' save box if a password exists. OK always saves the user and saves the encrypted password only
''' when the box is ticked.
''' </summary>
Public Class Form_ProxyAuthentication

    Private Sub Button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
        Common.C_RegistryEdit1.S_AddKeyValue("ProxyUser", edtLogin.Text)
        If chck_SavePassword.Checked Then
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyPassword", Common.C_Crypto1.F_Encrypt(edtPassword.Text))
        Else
            ' An unticked box blanks the stored password, so the next load shows the box unticked.
            Common.C_RegistryEdit1.S_AddKeyValue("ProxyPassword", "")
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Form_ProxyAuthentication_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        edtLogin.Text = Common.C_RegistryEdit1.getStringOption("ProxyUser", "")
        edtPassword.Text = Common.C_Crypto1.F_Decrypt(Common.C_RegistryEdit1.getStringOption("ProxyPassword", ""))
        chck_SavePassword.Checked = edtPassword.Text.Length > 0
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
