' Shows the departments under a root, or all of them, as a tree and returns the chosen ones as one
' pipe-separated string. ShowAndReturn loads the list and stores the options in fields before the
' dialog opens. The Load handler builds the nodes from that list and marks the ids passed in. The
' OK handler walks the same list again and fills m_sRet and m_bOuter, which ShowAndReturn copies
' out only when the dialog ends with OK.
Namespace FenvaVex
''' <summary>
''' Chooses departments from the department tree: one, or several with check boxes (relaSub: a
''' check goes down to the departments under it). The result is "ids|names|full names|numbers".
''' </summary>
Friend Class FrmPub_SelectDept
    Inherits BaseDialogForm

    Private WithEvents tv As New Ocx11.MyTree
    Private WithEvents cmdOk As New Button
    Private WithEvents cmdCancel As New Button
    Private m_oDepts As ESDepts
    Private m_bMulti As Boolean
    Private m_bRelaSub As Boolean
    Private m_sIds As String = ""
    Private m_sRet As String = ""
    Private m_bOuter As Boolean

    Public Sub New()
        MyBase.New()
        Me.Text = "选择部门"
        Me.ClientSize = New Size(320, 420)
        tv.SetBounds(8, 8, 304, 366)
        tv.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tv.HideSelection = False
        cmdOk.Text = "确定"
        cmdOk.SetBounds(150, 384, 75, 26)
        cmdCancel.Text = "取消"
        cmdCancel.SetBounds(235, 384, 75, 26)
        cmdOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        cmdCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.AddRange(New Control() {tv, cmdOk, cmdCancel})
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdCancel
    End Sub

    Public Overloads Function ShowAndReturn(ByRef ids As String, ByRef depts As String, Optional ByVal multi As Boolean = True, Optional ByVal rootId As String = "", Optional ByVal allDepts As Boolean = False, Optional ByRef isOuter As Boolean = False, Optional ByVal relaSub As Boolean = False) As DialogResult
        m_bMulti = multi
        m_bRelaSub = relaSub
        ' ids is read as a comma-separated id list. On OK it is replaced by the first pipe field,
        ' the ids of the chosen departments.
        m_sIds = ids
        Dim repo As New ESDeptRepo
        repo.Connect(g_newConnState, "", "")
        ' With allDepts the root is passed as an empty string. A failed load throws before the
        ' window is shown.
        m_oDepts = repo.GetList(-1, If(allDepts, "", rootId))
        If m_oDepts Is Nothing Then Throw New Exception(repo.ErrDescription)
        Dim res As DialogResult = Me.ShowDialog()
        If res = DialogResult.OK Then
            depts = m_sRet
            ids = m_sRet.Split("|"c)(0)
            isOuter = m_bOuter
        End If
        Return res
    End Function

    Private Sub FrmPub_SelectDept_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        tv.CheckBoxes = m_bMulti
        ' Commas on both ends make each id match only as a whole: for ids "3,12" the text is
        ' ",3,12,", which holds ",12," but not ",1," or ",2,".
        Dim sel As String = "," & m_sIds & ","
        For Each d As ESDept In m_oDepts
            Dim n As TreeNode = tv.AddNode(d.No, d.Name, d.SuperNo, "", True, False, False, sel.Contains("," & d.Id & ","))
            n.Tag = d
            ' Without check boxes the matching node is selected instead. If several ids match, the
            ' last one in list order stays selected.
            If Not m_bMulti AndAlso sel.Contains("," & d.Id & ",") Then tv.SelectedNode = n
        Next
        tv.ExpandAll()
    End Sub

    Private Sub tv_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tv.AfterCheck
        ' Checks set from code, as in Load or by the cascade itself, arrive with
        ' TreeViewAction.Unknown. So only a user's click spreads to the child nodes, and the
        ' cascade does not restart for each child it checks.
        If m_bRelaSub AndAlso e.Action <> TreeViewAction.Unknown Then tv.CheckedAllChildNodes(e.Node, e.Node.Checked)
    End Sub

    Private Sub tv_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles tv.DoubleClick
        If Not m_bMulti AndAlso tv.SelectedNode IsNot Nothing Then cmdOk.PerformClick()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        Dim ids As String = "", names As String = "", fulls As String = "", nos As String = ""
        m_bOuter = False
        ' Departments are gathered in list order, not tree order, each through the node found by
        ' its number.
        For Each d As ESDept In m_oDepts
            Dim n As TreeNode = tv.GetNode(d.No)
            If n Is Nothing OrElse Not If(m_bMulti, n.Checked, n Is tv.SelectedNode) Then Continue For
            AppItemToList(CStr(d.Id), ids, ",", True)
            AppItemToList(d.Name, names, ",", True)
            AppItemToList(n.FullPath.Replace(tv.PathSeparator, "/"), fulls, ",", True)
            AppItemToList(d.No, nos, ",", True)
            m_bOuter = m_bOuter Or d.IsOuter
        Next
        ' A single choice with nothing selected leaves the dialog open. With check boxes and
        ' nothing checked, it closes with OK and m_sRet is "|||".
        If Not m_bMulti AndAlso ids = "" Then Exit Sub
        m_sRet = ids & "|" & names & "|" & fulls & "|" & nos
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
