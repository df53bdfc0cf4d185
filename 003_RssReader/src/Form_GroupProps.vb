''' <summary>
''' Pairs a display text with an integer value, and runs a group-properties dialog that closes with
''' OK only after a non-empty name is entered, or with Cancel.
''' </summary>
Public Class UpdateItem
	Public m_strText As String
	Public m_nValue As Integer
	Public Sub New(ByVal strText As String, ByVal nValue As Integer)
		m_strText = strText
		m_nValue = nValue
	End Sub
	''' <summary>
	''' Controls that show objects through ToString display only the text, while the integer stays
	''' with the item.
	''' </summary>
	Public Overrides Function ToString() As String
		Return m_strText
	End Function
End Class
Public Class Form_GroupProperties

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub Button_Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
		' An empty name keeps the dialog open, so this path never returns OK with a blank group
		' name.
		If edtName.Text.Length > 0 Then
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Close()
		Else
			MsgBox("Please enter name of feed group", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "RssReader - group properties")
		End If
	End Sub
	Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
		' Escape and Enter are routed through the buttons, so keyboard use gets the same
		' validation and result as clicking.
		If keyData = Keys.Escape Then
			Button_Cancel.PerformClick()
		ElseIf keyData = Keys.Enter Then
			Button_Ok.PerformClick()
		End If
	End Function
	Private Sub Button_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Close()
	End Sub

End Class
