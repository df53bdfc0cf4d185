' Shows the about box with version text and two links, and fades out instead of closing at once.
' Pressing OK, pressing Escape or any close request starts a timer that lowers the opacity a step
' at a time. The Closing handler cancels each close until the opacity has reached zero, so the
' close issued by the timer at the end of the fade is the one that goes through.
Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports RssReader.Form_Main

Public Class Form_About

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Form code"
    Private Sub Form_About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Line1.Width = Me.Width
        Line2.Width = Me.Width
        PictureBox1.Width = Me.Width - 5

        Label1.Text = "Disclaimer: this version of RssReader is FREEWARE, which means that you can " & _
            "freely copy the original installation package without any modifications and " & _
            "give it away to all of your friends. We don't take any responsibility for any " & _
            "damage to your computer caused by installing or inappropriate use of this program."
        LBLVersion.Text = "Version " + Application.ProductVersion

        ' Shows major.minor of the running runtime, then its full version string.
        Label4.Text = "Microsoft .NET Framework " + CStr(System.Environment.Version.Major) & "." & CStr(System.Environment.Version.Minor) & _
                      "   Version " & System.Environment.Version.ToString()

    End Sub

    Private Sub Button_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
        ' Starts the fade rather than closing; Timer1_Tick closes once the opacity reaches zero.
        Timer1.Enabled = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        S_System_OpenInBrowser("http://www.productsite.example")
    End Sub

#Region "Fade"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Me.Opacity > 0 Then
            ' At 0.025 per tick, full opacity of 1 takes 40 ticks to reach zero.
            Me.Opacity = Me.Opacity - 0.025
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Form_About_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancels first and restarts the fade; the close is allowed only when the opacity has
        ' already reached zero.
        e.Cancel = True
        Timer1.Enabled = True
        If Me.Opacity <= 0 Then e.Cancel = False
    End Sub
#End Region
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Escape Then
            ' Escape goes through the OK button so it fades the same way; returning False lets the
            ' key continue through normal processing.
            Button_Ok.PerformClick()
        End If
        Return False
    End Function

    Private Sub lblGartelor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblGartelor.LinkClicked
        S_System_OpenInBrowser("http://www.vendorsite.example")
    End Sub

#End Region

End Class
