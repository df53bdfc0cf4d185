Public Class Form_Browser

    ''' <summary>
    ''' The preview's NewWindow2 hands this form's browser to the page that opens a new window, and
    ''' never shows the form itself, so it shows itself as it is made.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.Show()
    End Sub

End Class
