' Lets the user choose a feed group from a tree with one root, "My feeds", and a child node per
' group whose Tag holds the group's URL. m_CurChannel is both input and output: on load it picks
' the node to preselect, and OK writes the chosen node's Tag back into it. The New button can add
' a group through the main form, so FormMain must be set before it is clicked. Enter and Escape
' act as OK and Cancel.
Imports Microsoft.Win32

Partial Public Class Form_SelectGroup

    ''' <summary>
    ''' Holds the URL to preselect on load and, after OK, the Tag of the chosen node, which is
    ''' Nothing when the root is chosen.
    ''' </summary>
    Public m_CurChannel As String

    Public FormMain As Form_Main

'  /*===========================================================================
'    Constructor
'  ===========================================================================*/

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' The image list's stream can't be read here: blank images fill it to its three indexes.
        Do While ImageList1.Images.Count < 3
            ImageList1.Images.Add(New Bitmap(16, 16))
        Loop
    End Sub

'  /*===========================================================================
'    Load the form
'  ===========================================================================*/

    Private Sub Form_SelectGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Treated as empty when unset, so the Equals calls below never run on Nothing.
        If m_CurChannel Is Nothing Then
            m_CurChannel = ""
        End If

        ' Index 0 is the default image, used by the root; group nodes set their own indexes in
        ' F_AddFeed.
        treeChannels.ImageIndex = 0
        treeChannels.SelectedImageIndex = 0


        treeChannels.Nodes.Add(New TreeNode("My feeds"))

        Dim iEnum As IDictionaryEnumerator = C_FeedEdit1.GetEnumerator()
        While iEnum.MoveNext()
            Dim feed As C_GetFeedData = CType(iEnum.Value, C_GetFeedData)

            ' Only group entries are listed; ordinary feeds in the same collection are skipped.
            If TypeOf feed Is C_GetFeedGroupData Then
                Dim pNode As TreeNode = F_AddFeed(feed.m_strTitle, feed.F_GetFeedURL())
                If m_CurChannel.Equals(feed.F_GetFeedURL()) Then
                    treeChannels.SelectedNode = pNode
                End If
            End If
        End While

        treeChannels.Font = FontGroupsAndFeeds
        treeChannels.ForeColor = FontColorGroupsRead

        treeChannels.Nodes(0).Expand()

        ' When no group matches m_CurChannel, the root is selected, so SelectedNode is set before
        ' the calls below use it.
        If treeChannels.SelectedNode Is Nothing Then
            treeChannels.SelectedNode = treeChannels.Nodes(0)
        End If

        treeChannels.SelectedNode.EnsureVisible()
        treeChannels.Select()
    End Sub

    Private Sub Button_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ok.Click
        If Not treeChannels.SelectedNode Is Nothing Then
            ' The root has no Tag, and CStr of Nothing gives Nothing.
            m_CurChannel = CStr(treeChannels.SelectedNode.Tag)

            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_New.Click
        ' Starts as OK so that, when no warning is shown, the add dialog opens straight away. A
        ' warning closed any other way skips the add dialog.
        Dim nRet As DialogResult = DialogResult.OK

        ' The warning is only considered when a group node (one with a Tag) is selected. The
        ' GroupWarning option defaults to True when unset.
        If Not treeChannels.SelectedNode Is Nothing AndAlso Not treeChannels.SelectedNode.Tag Is Nothing Then
            ''
            '' Show warning (if user wants to ...)
            ''
            If C_RegistryEdit1.getBooleanOption("GroupWarning", True) Then

                Dim warning As Form_AddNewGroupWarning = New Form_AddNewGroupWarning()

                nRet = warning.ShowDialog()

                ' Show top node (all feeds) in the tree
                If nRet = DialogResult.OK Then
                    ' Accepting the warning moves both trees to their root nodes before the new
                    ' group is added.
                    FormMain.TreeView_Feeds.SelectedNode = FormMain.TreeView_Feeds.Nodes(0)
                    treeChannels.SelectedNode = treeChannels.Nodes(0)
                End If
            End If
        End If

        treeChannels.Focus()
        treeChannels.SelectedNode.EnsureVisible()
        treeChannels.Select()

        If DialogResult.OK = nRet Then
            Dim dialog As Form_AddGroup = New Form_AddGroup()
            dialog.ShowDialog()

            If dialog.DialogResult = DialogResult.OK Then
                If dialog.edtName.Text.Length > 0 Then
                    ' The name doubles as the lookup key, so a group is added only when no feed is
                    ' already stored under that text. An empty or duplicate name adds nothing.
                    If C_FeedEdit1.F_GetFeedWithURL(dialog.edtName.Text) Is Nothing Then
                        FormMain.S_Feeds_AddGroup(dialog.edtName.Text)

                        ''
                        '' Create group for view
                        ''
                        Dim pData As C_GetFeedGroupData = New C_GetFeedGroupData(dialog.edtName.Text, "")

                        treeChannels.Font = FontGroupsAndFeeds
                        treeChannels.ForeColor = FontColorGroupsRead

                        ' pData is only a local object, used to get the URL the new node's Tag
                        ' should carry.
                        treeChannels.SelectedNode = F_AddFeed(pData.m_strTitle, pData.F_GetFeedURL())

                        treeChannels.SelectedNode.EnsureVisible()
                        treeChannels.Select()
                    End If
                End If
            End If
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            Button_Cancel.PerformClick()
        ElseIf keyData = Keys.Enter Then
            Button_Ok.PerformClick()
        End If

        ' Returns False in every case, so the key is not reported as handled even after it fired a
        ' button.
        Return False
    End Function


#Region "private functions"

'  /*===========================================================================
'    Add a new group
'  ===========================================================================*/

    Private Function F_AddFeed(ByVal strName As String, ByVal strURL As String) As TreeNode
        ' Group nodes always hang under the root; image 1 shows when unselected and image 2 when
        ' selected.
        Dim node As TreeNode = New TreeNode(strName)

        node.Tag = strURL
        node.ImageIndex = 1
        node.SelectedImageIndex = 2

        treeChannels.Nodes(0).Nodes.Add(node)

        Return node
    End Function

#End Region

End Class
