' Handles the style-sheet and sound settings of the options form. The links-colour preview button
' sets the shared intType field, then passes the preview box's font and colour to S_SelectFonts.
' The custom style sheet checkbox switches between the stock style sheet list and a file picked
' through the browse dialog. The three sound checkboxes act as one choice, so checking any of them
' clears the other two.
#Region " Imports "

Imports System
Imports System.Drawing
Imports System.Configuration.ConfigurationSettings
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Security.Principal

#End Region

Partial Public Class Form_Options
    Inherits System.Windows.Forms.Form

    Private Sub Button_PreviewLinksColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PreviewLinksColor.Click
        ' intType is assigned before S_SelectFonts runs, so the field already holds this value
        ' when that call reads it.
        intType = 29
        S_SelectFonts(TextBox_PreviewLinks.Font, TextBox_PreviewLinks.ForeColor, True, False)
    End Sub

    Private Sub CheckBox_UseCustomStyleSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_UseCustomStyleSheet.CheckedChanged
        ' Each change inverts Enabled rather than reading Checked, so these three controls must
        ' start in the state that matches the checkbox's initial value.
        ComboBox_StyleSheet.Enabled = Not ComboBox_StyleSheet.Enabled
        TextBox_CustomStyleSheetFile.Enabled = Not TextBox_CustomStyleSheetFile.Enabled
        Button_Browse.Enabled = Not Button_Browse.Enabled
    End Sub

    ''' <summary>
    ''' The text box takes the chosen file only when the dialog ends with OK; a cancelled dialog
    ''' keeps the path set before.
    ''' </summary>
    Private Sub Button_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Browse.Click
        OpenFileDialog_CustomStyleSheetFile.Filter = "Cascading style sheets (*.css) | *.css"
        OpenFileDialog_CustomStyleSheetFile.InitialDirectory = Application.StartupPath & "\HTML\"
        If OpenFileDialog_CustomStyleSheetFile.ShowDialog() = DialogResult.OK Then
            TextBox_CustomStyleSheetFile.Text = OpenFileDialog_CustomStyleSheetFile.FileName
        End If
    End Sub

    Private Sub CheckBox_WAVFile_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_WAVFile.CheckStateChanged
        ' Clearing the other boxes raises their CheckStateChanged handlers, but those act only
        ' when their box is checked, so nothing cascades. Unchecking a box clears nothing, so all
        ' three may end up unchecked.
        If CheckBox_WAVFile.Checked = True Then
            CheckBox_PCBeep.Checked = False
            CheckBox_NoSound.Checked = False
        End If
    End Sub

    Private Sub CheckBox_PCBeep_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_PCBeep.CheckStateChanged
        If CheckBox_PCBeep.Checked = True Then
            CheckBox_WAVFile.Checked = False
            CheckBox_NoSound.Checked = False
        End If
    End Sub

    Private Sub CheckBox_NoSound_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_NoSound.CheckStateChanged
        If CheckBox_NoSound.Checked = True Then
            CheckBox_WAVFile.Checked = False
            CheckBox_PCBeep.Checked = False
        End If
    End Sub
End Class
