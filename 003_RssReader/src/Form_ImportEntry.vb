Option Strict On

Partial Public Class Form_ImportEntry

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Form_ImportEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iData As System.Windows.Forms.IDataObject = Clipboard.GetDataObject()
        If Not iData Is Nothing AndAlso iData.GetDataPresent(DataFormats.Text) Then
            Dim s As String = CType(iData.GetData(DataFormats.Text), String)
            If s.ToLower.StartsWith("http://") Then TextBox_Address.Text = s
        Else
            ' Selection happens only when the clipboard holds no text.
            TextBox_Address.SelectAll()
        End If
    End Sub

    Private Sub Button_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Browse.Click
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "xml files (*.xml)|*.xml|opml files (*.opml)|*.opml|All files (*.*)|*.*"
        ' Filter indexes start at 1, so the "*.xml" entry is preselected.
        OpenFileDialog1.FilterIndex = 1
        ' Puts the process's current directory back after the dialog closes.
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then 'OK so return file path
            TextBox_Path.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Only one of strImportAddress or strImportPath is set here. Common.boolWebImport, set here
    ''' from the web check box, tells which one applies.
    ''' </summary>
    Private Sub Button_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Next.Click
        Common.boolWebImport = CheckBox_ImportFromWeb.Checked
        If CheckBox_ImportFromWeb.Checked = True Then 'User selected to import data from web
            ' Accepts any text of 5 or more characters. For example "a.xml" (5) passes and "a.b"
            ' (3) is refused; the format is not checked.
            If TextBox_Address.Text.Length > 4 Then 'Test that address is not empty
                Common.strImportAddress = TextBox_Address.Text 'Web address of the file to import
                DialogResult = DialogResult.OK
                Me.Close()
            Else
                MsgBox("Web address is wrong", MsgBoxStyle.Critical)
            End If
        Else 'User selected to import data from a file
            If TextBox_Path.Text.Length > 4 Then
                Common.strImportPath = TextBox_Path.Text 'Path of the xml/opml file to import
                DialogResult = DialogResult.OK
                Me.Close()
            Else
                MsgBox("File path is wrong", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CheckBox_ImportFromWeb_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_ImportFromWeb.CheckStateChanged
        ' Acts only on becoming checked. Unchecking the other box fires its handler, which then
        ' does nothing, so the two handlers never loop.
        If CheckBox_ImportFromWeb.Checked = True Then
            CheckBox_ImportFromFile.Checked = False
            TextBox_Address.Enabled = True
            TextBox_Path.Enabled = False
            Button_Browse.Enabled = False
            Common.boolWebImport = True
        End If
    End Sub

    Private Sub CheckBox_ImportFromFile_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_ImportFromFile.CheckStateChanged
        If CheckBox_ImportFromFile.Checked = True Then
            CheckBox_ImportFromWeb.Checked = False
            TextBox_Address.Enabled = False
            TextBox_Path.Enabled = True
            Button_Browse.Enabled = True
            Common.boolWebImport = False
        End If
    End Sub

    Private Sub TextBox_Address_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Address.DoubleClick
        TextBox_Address.SelectAll()
    End Sub

    Private Sub TextBox_Path_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Path.DoubleClick
        TextBox_Path.SelectAll()
    End Sub

End Class
