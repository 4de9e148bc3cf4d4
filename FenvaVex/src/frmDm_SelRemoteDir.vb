' Browses folders on a remote file store. Each listing is one NFS_Cmd.dir call, and each child
' element of its XML answer becomes a tree node: the name is the node text, the path goes in Tag.
' ShowAndReturn stores the connection details that every later listing reuses, so it must run
' before any browsing. Sub-folders are fetched the first time a node is selected, and the text box
' holds the path that OK returns.
Imports CES_NFS
Namespace FenvaVex
''' <summary>Chooses a folder on a file store server (NFS_Cmd.dir lists a folder's sub-folders); path gets it.</summary>
Friend Class frmDm_SelRemoteDir
    Inherits BaseDialogForm

    Private WithEvents txtPath As New TextBox
    Private WithEvents tv As New TreeView With {.HideSelection = False}
    Private WithEvents cmdOk As New Button With {.Text = "确定"}
    Private WithEvents cmdCancel As New Button With {.Text = "取消"}
    ''' <summary>
    ''' One command object is created per form and reused for every listing.
    ''' </summary>
    Private m_oCmd As NFS_Cmd = New NFS_CmdClass()
    Private m_sIp, m_sUser, m_sPwd As String
    Private m_iPort As Integer

    Public Sub New()
        MyBase.New()
        Me.Text = "选择文件夹"
        Me.ClientSize = New Size(400, 380)
        txtPath.SetBounds(8, 8, 384, 22)
        tv.SetBounds(8, 36, 384, 298)
        cmdOk.SetBounds(232, 344, 75, 26)
        cmdCancel.SetBounds(317, 344, 75, 26)
        Me.Controls.AddRange(New Control() {txtPath, tv, cmdOk, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    ''' <summary>path: the folder to start from (typed into the box, Enter lists it); the chosen one on OK.</summary>
    Public Function ShowAndReturn(ByVal ip As String, ByVal port As Integer, ByVal user As String, ByVal pwd As String, ByRef path As String, ByVal withFiles As Boolean, ByVal folderId As Integer) As DialogResult
        m_sIp = ip : m_iPort = port : m_sUser = user : m_sPwd = pwd
        txtPath.Text = path
        ' With an empty start path the tree stays empty until a path is typed and Enter is
        ' pressed.
        If path <> "" Then AddDirs(tv.Nodes, path)
        Dim res As DialogResult = Me.ShowDialog()
        ' On cancel, path keeps the value the caller passed in.
        If res = DialogResult.OK Then path = txtPath.Text
        Return res
    End Function

    Private Sub AddDirs(ByVal nodes As TreeNodeCollection, ByVal path As String)
        ' Cleared before asking, so an empty answer leaves this level empty rather than stale.
        nodes.Clear()
        Dim xml As String = m_oCmd.dir(m_sIp, m_iPort, m_sUser, m_sPwd, path)
        If xml = "" Then Exit Sub
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(xml)
        For Each e As Xml.XmlElement In doc.DocumentElement.ChildNodes
            ' The node shows the folder name; Tag keeps the full path that later selections list
            ' and display.
            nodes.Add(New TreeNode(e.GetAttribute("name")) With {.Tag = e.GetAttribute("path")})
        Next
    End Sub

    Private Sub txtPath_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPath.KeyDown
        ' Enter replaces the whole tree with the sub-folders of the typed path.
        If e.KeyCode = Keys.Enter Then AddDirs(tv.Nodes, txtPath.Text)
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tv.AfterSelect
        txtPath.Text = CStr(e.Node.Tag)
        ' Only a node with no children is listed, so a folder once filled is never asked again,
        ' but an empty one is asked again on each selection.
        If e.Node.Nodes.Count = 0 Then AddDirs(e.Node.Nodes, CStr(e.Node.Tag))
        e.Node.Expand()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        ' A blank path keeps the dialog open.
        If txtPath.Text.Trim = "" Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
