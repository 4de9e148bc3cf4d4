' Lets the caller pick users department by department and returns their ids, names, logins,
' department ids and department names as five comma lists. m_oSel, keyed by user id, holds the
' selection: ShowAndReturn fills it with the users found for the ids passed in, grid check boxes
' add and remove entries, and the OK result is built from it alone. Selecting a tree node reloads
' m_oUsers and the grid so that row i stands for m_oUsers(i). The check handler and the OK handler
' rely on that pairing.
Namespace FenvaVex
''' <summary>
''' Chooses users: the department tree on the left, the users of the chosen department (and those
''' under it) on the right; with multiSelect they are checked, and the checks stay while another
''' department is shown. exceptUsers (ids) are not offered.
''' </summary>
Friend Class FrmPub_SelectUser
    Inherits BaseDialogForm

    Private WithEvents tv As New Ocx11.MyTree
    Private WithEvents grd As New Ocx11.MyGrid
    Private WithEvents cmdOk As New Button
    Private WithEvents cmdCancel As New Button
    Private m_oRepo As New ESUserRepo
    Private m_oDepts As ESDepts
    Private m_oUsers As ESUsers
    Private ReadOnly m_oSel As New Dictionary(Of Integer, ESUser)
    Private m_bMulti As Boolean
    Private m_sExcept As String = ""
    Private m_bLoading As Boolean

    Public Sub New()
        MyBase.New()
        Me.Text = "选择人员"
        Me.ClientSize = New Size(560, 420)
        tv.SetBounds(8, 8, 200, 366)
        tv.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        tv.HideSelection = False
        grd.SetBounds(216, 8, 336, 366)
        grd.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        cmdOk.Text = "确定"
        cmdOk.SetBounds(392, 384, 75, 26)
        cmdCancel.Text = "取消"
        cmdCancel.SetBounds(477, 384, 75, 26)
        cmdOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        cmdCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.Controls.AddRange(New Control() {tv, grd, cmdOk, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    Public Overloads Function ShowAndReturn(ByRef ids As String, ByRef names As String, ByRef logins As String, ByRef deptIds As String, ByRef deptNames As String, ByVal rootDeptId As String, ByVal sameRoleUid As Integer, ByVal exceptUsers As String, ByVal multiSelect As Boolean) As DialogResult
        m_bMulti = multiSelect
        m_sExcept = exceptUsers
        m_oRepo.Connect(g_newConnState, "", "")
        Dim deptRepo As New ESDeptRepo
        deptRepo.Connect(g_newConnState, "", "")
        m_oDepts = deptRepo.GetList(-1, rootDeptId)
        If m_oDepts Is Nothing Then Throw New Exception(deptRepo.ErrDescription)
        If ids <> "" Then
            ' The preset ids are looked up once, so they count as chosen even in departments that
            ' are never opened. If the lookup returns Nothing, the selection starts empty.
            Dim pre As ESUsers = m_oRepo.GetList("", 0, -1, "", False, ids, False, 0, False)
            If pre IsNot Nothing Then pre.ForEach(Sub(u) m_oSel(u.Id) = u)
        End If
        Dim res As DialogResult = Me.ShowDialog()
        If res = DialogResult.OK Then
            ' All five outputs are cleared and rebuilt from m_oSel, so a user unchecked during the
            ' dialog drops out of them. On Cancel they keep what the caller passed.
            ids = "" : names = "" : logins = "" : deptIds = "" : deptNames = ""
            For Each u As ESUser In m_oSel.Values
                AppItemToList(CStr(u.Id), ids, ",", True)
                AppItemToList(u.Name, names, ",", True)
                AppItemToList(u.Login, logins, ",", True)
                AppItemToList(CStr(u.DeptId), deptIds, ",", True)
                AppItemToList(u.DeptName, deptNames, ",", True)
            Next
        End If
        Return res
    End Function

    Private Sub FrmPub_SelectUser_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With grd
            .ClearCols()
            .ChkMultiSelect = m_bMulti
            .AddCol("id", 0)
            .AddCol("姓名", 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.None)
            .AddCol("登录名", 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.None)
            .AddCol("部门", 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.None)
            .MultiSelect = False
        End With
        For Each d As ESDept In m_oDepts
            tv.AddNode(d.No, d.Name, d.SuperNo, "", True).Tag = d
        Next
        tv.ExpandAll()
        ' Selecting the first node raises AfterSelect, which fills the grid for that department.
        If tv.Nodes.Count > 0 Then tv.SelectedNode = tv.Nodes(0)
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tv.AfterSelect
        Dim d As ESDept = CType(e.Node.Tag, ESDept)
        m_oUsers = m_oRepo.GetList("", 0, -1, CStr(d.Id), True, "", False, 0, False)
        If m_oUsers Is Nothing Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
            Exit Sub
        End If
        ' Excluded ids are matched whole by wrapping both sides in commas: with "5,17", user 7 is
        ' still offered.
        m_oUsers.RemoveAll(Function(u) ("," & m_sExcept & ",").Contains("," & u.Id & ","))
        ' While the rows are refilled and their checks restored from m_oSel, CellValueChanged must
        ' not write back into m_oSel.
        m_bLoading = True
        grd.RowCount = 0
        For i As Integer = 0 To m_oUsers.Count - 1
            With m_oUsers(i)
                grd.SetRow(i, .Id, .Name, .Login, .DeptName)
                If m_bMulti Then grd.Checked(i) = m_oSel.ContainsKey(.Id)
            End With
        Next
        m_bLoading = False
    End Sub

    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd.CellValueChanged
        ' Only changes on a data row, in multi mode and outside a refill, touch the selection.
        If m_bLoading OrElse Not m_bMulti OrElse e.RowIndex < 0 OrElse e.RowIndex >= m_oUsers.Count Then Exit Sub
        Dim u As ESUser = m_oUsers(e.RowIndex)
        If grd.Checked(e.RowIndex) Then m_oSel(u.Id) = u Else m_oSel.Remove(u.Id)
    End Sub

    Private Sub grd_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grd.CurrentCellDirtyStateChanged
        ' A check box change is otherwise held until the cell loses focus. Committing it at once
        ' raises CellValueChanged on the click itself, which keeps m_oSel in step with what is
        ' shown.
        If grd.IsCurrentCellDirty Then grd.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        If Not m_bMulti AndAlso e.RowIndex >= 0 Then cmdOk.PerformClick()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        If Not m_bMulti Then
            ' In single mode the preset users are dropped and only the current grid row counts.
            ' With no current row the dialog stays open.
            m_oSel.Clear()
            If grd.CurrentRow Is Nothing OrElse m_oUsers Is Nothing OrElse grd.CurrentRow.Index >= m_oUsers.Count Then Exit Sub
            Dim u As ESUser = m_oUsers(grd.CurrentRow.Index)
            m_oSel(u.Id) = u
        End If
        ' In multi mode OK is accepted even when m_oSel is empty, and the outputs then come back
        ' as empty strings.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
