Public Class Form_CheckForUpdates

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Yes tells S_System_CheckForUpgrade to download and install the new release.
    ''' </summary>
    Private Sub Button_Yes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Yes.Click
        DialogResult = Windows.Forms.DialogResult.Yes
        Close()
    End Sub

    Private Sub Button_No_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_No.Click
        DialogResult = Windows.Forms.DialogResult.No
        Close()
    End Sub
End Class
