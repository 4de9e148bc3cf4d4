' Dialog for editing an ACL of roles and users, each optionally limited to a set of departments,
' and a check box that turns the list on. ShowAndReturn stores the caller's flag and list in
' fields before ShowDialog, so the Load handler can build the grid columns and fill one row per
' entry. The add, delete and department-picker handlers edit only the grid. On OK the grid is
' validated and written back into the list, and ShowAndReturn copies the fields back to the caller
' only when the result is OK.
Namespace FenvaVex
Public Class frmDgn_WfProp
    ''' <summary>
    ''' Check-box state and entry list shared between ShowAndReturn, the Load handler and
    ''' btnOk_Click.
    ''' </summary>
    Private m_bShowSelf As Boolean
    Private m_oWFSelfAcl As cWfSelfAcl
    ''' <summary>
    ''' Grid column indexes, used both through these names and as the literals 3 to 6 in the
    ''' handlers below.
    ''' </summary>
    Private Enum CESEnum_GrdCol
        AuthTypeDesc = 1
        RoleName
        DeptNames
        DeptIds
        AuthBy
        RoleId
    End Enum
    Private m_sByRole As String
    Private m_sByUser As String

    ''' <summary>
    ''' Any error while building or filling the grid is reported through EchoError, and the form
    ''' still opens.
    ''' </summary>
    Private Sub frmDgn_WfProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandle

        m_sByRole = LoadResString(52990)
        m_sByUser = LoadResString(52991)

        InitGrid()
        ShowData()

ExitHere:
        Exit Sub
ErrorHandle:
        EchoError(Err.Number, Err.Description)
        Resume ExitHere
    End Sub
    Private Sub InitGrid()
        With grd
            .ClearCols()
            .AddCol(LoadResString(52989), 70, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(LoadResString(25831), 120, , , DataGridViewContentAlignment.MiddleCenter) '角色
            .AddCol(LoadResString(25832), 230, Ocx11.MyGrid.CESEnum_GridColEditStyle.CES_ButtonEDIT, , DataGridViewContentAlignment.MiddleCenter) ' 部门
            .AddCol("deptIds", 0)
            .AddCol("authBy", 0)
            .AddCol("roleId", 0)
        End With
    End Sub
    Private Sub ShowData()
        ' ChkSelfChanged is also called directly, because setting Checked to its current value
        ' raises no CheckedChanged event, so the buttons would keep their designer state.
        chkSelf.Checked = m_bShowSelf
        ChkSelfChanged()
        If m_bShowSelf Then
            ShowAcl()
        End If
    End Sub
    Private Sub ShowAcl()
        Dim n As Integer = m_oWFSelfAcl.Count
        grd.RowCount = n
        Dim i As Integer
        For i = 0 To n - 1
            SetAciToGrd_(i, m_oWFSelfAcl.Item(i))
        Next
    End Sub
    ''' <summary>
    ''' AuthBy 0 means a role row and any other value a user row; the RoleName and RoleId columns
    ''' hold either the role's or the user's name and id.
    ''' </summary>
    Private Sub SetAciToGrd_(ByVal r As Integer, ByVal aci As CESType_WFSelfAci)
        Dim byrole As String = m_sByRole
        Dim byuser As String = m_sByUser

        ' User rows get a read-only department cell, matching the AuthBy "1" check in grd_popup.
        grd.CellReadonly(r, CESEnum_GrdCol.DeptNames) = (aci.AuthBy = 1)
        With grd
            .SetRow(r, IIf(aci.AuthBy = 0, byrole, byuser), _
                IIf(aci.AuthBy = 0, aci.RoleName, aci.UserName), _
                IIf(aci.DeptNames = "", LoadResString(52977), aci.DeptNames), _
                aci.DeptIds, aci.AuthBy, _
                IIf(aci.AuthBy = 0, aci.RoleId, aci.UserId))
        End With
    End Sub
    ''' <summary>
    ''' The list is shown only when showSelf is True, and both ByRef arguments are overwritten only
    ''' on OK.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef showSelf As Boolean, ByRef acl As cWfSelfAcl) As DialogResult
        m_bShowSelf = showSelf
        m_oWFSelfAcl = acl
        Dim r As DialogResult = Me.ShowDialog()
        If r = Windows.Forms.DialogResult.OK Then
            showSelf = m_bShowSelf
            acl = m_oWFSelfAcl
        End If
        Return r
    End Function

    Private Sub chkSelf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelf.CheckedChanged
        ChkSelfChanged()
    End Sub
    Private Sub ChkSelfChanged()
        Dim b As Boolean = chkSelf.Checked
        btnAddRole.Enabled = b
        btnAddUser.Enabled = b
        btnDelRole.Enabled = b
    End Sub

    ''' <summary>
    ''' Clearing the department cell empties the ids and shows the resource placeholder, which
    ''' btnOk_Click saves as no department scope.
    ''' </summary>
    Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear
        grd.Text(rowIndex, 4) = ""
        grd.Text(rowIndex, 3) = LoadResString(52977)
    End Sub

    Private Sub grd_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grd.popup
        ' Column 5 is AuthBy, so user rows never open the department picker.
        If grd.Text(e.RowIndex, 5) = "1" Then Exit Sub
        Dim sRet As String = ""
        Dim ids, names As String
        Dim ret() As String
        Dim sDeptIDs As String
        sDeptIDs = grd.Text(e.RowIndex, CESEnum_GrdCol.DeptIds)
        Dim bRet As Boolean
        bRet = PubSelectFunc.SelectDept(sDeptIDs, sRet, True, "", False, False, False)
        ' DeptIds is written back from the picker's ByRef argument even when the picker returns
        ' False.
        grd.Text(e.RowIndex, CESEnum_GrdCol.DeptIds) = sDeptIDs
        If bRet Then
            names = LoadResString(52977)
            ids = ""
            ' The picker returns "ids|names", so "3,7|Sales,HR" gives ids "3,7" and names
            ' "Sales,HR"; an empty result resets the cell to the placeholder with no ids.
            If sRet.Length > 0 Then
                ret = Split(sRet, "|")
                ids = ret(0).ToString
                names = ret(1).ToString
            End If
            grd.Text(e.RowIndex, 4) = ids
            grd.Text(e.RowIndex, 3) = names
        End If
    End Sub

    Private Sub btnAddRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRole.Click
        Dim ids As String = ""
        Dim names As String = ""
        ' Holds the RoleId column of every role row, passed so the picker leaves those ids out.
        Dim excids As String = GetRolesInGrd()
        If PubSelectFunc.SelectRole(ids, names, excids) Then
            AddItem(ids, names, 0)
        End If

    End Sub
    ''' <summary>
    ''' ids and names are parallel comma-separated lists, matched by position, and each pair becomes
    ''' one new row at the end of the grid.
    ''' </summary>
    Private Sub AddItem(ByVal ids As String, ByVal names As String, ByVal authType As Integer)


        Dim ar() As String
        Dim an() As String
        Dim i As Integer, r As Integer
        Dim bIntoGrd As Boolean
        Dim aci As CESType_WFSelfAci = Nothing
        ar = Split(ids, ",")
        an = Split(names, ",")
        Dim n As Integer = UBound(ar)
        For i = 0 To n
            bIntoGrd = True
            If authType = 1 Then '按人,检查角色中是否存在本用户
                For r = 0 To grd.RowCount - 1
                    ' Only user rows whose id column already holds the same id are skipped;
                    ' duplicate roles are instead kept out by the exclusion list given to
                    ' SelectRole.
                    If grd.Text(r, CESEnum_GrdCol.AuthBy) = authType.ToString() And grd.Text(r, 6) = ar(i) Then
                        bIntoGrd = False
                        Exit For
                    End If
                Next
            End If

            If bIntoGrd Then
                With grd
                    ' The new row index is the old RowCount, taken before the grid grows by one.
                    r = .RowCount
                    .RowCount += 1
                End With
                aci = New CESType_WFSelfAci
                With aci
                    .AuthBy = authType
                    .RoleId = IIf(authType = 0, ar(i), 0)
                    .RoleName = IIf(authType = 0, an(i), "")
                    .UserId = IIf(authType <> 0, ar(i), 0)
                    .UserName = IIf(authType <> 0, an(i), "")
                End With
                SetAciToGrd_(r, aci)
            End If
        Next

    End Sub
    Private Function GetRolesInGrd() As String
        Dim r As Integer
        If grd.RowCount = 0 Then Return ""
        Dim retID As String = ""
        For r = 0 To grd.RowCount - 1
            ' Only role rows (AuthBy "0") add their id to the comma-separated result.
            If grd.Text(r, CESEnum_GrdCol.AuthBy) = "0" Then AppItemToList(grd.Text(r, CESEnum_GrdCol.RoleId), retID, ",", False)
        Next
        Return retID
    End Function

    Private Sub btnAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUser.Click
        Dim ids As String = ""
        Dim names As String = ""
        Dim depts As String = ""
        Dim deptIDs As String = ""
        Dim excId As String = ""
        If PubSelectFunc.SelectUsers(ids, names, depts, deptIDs, excId, "", 0, "", True) Then
            AddItem(ids, names, 1)
        End If

    End Sub

    Private Sub btnDelRole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelRole.Click
        If grd.CurrentRow Is Nothing Then Exit Sub
        Dim rw As DataGridViewRow
        ' Every selected row is removed, not only the current one.
        For Each rw In grd.SelectedRows
            grd.Rows.Remove(rw)
        Next
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' With the check box on, at least one row is required before the dialog can close.
        If chkSelf.Checked AndAlso grd.RowCount = 0 Then
            EchoMsg(ResourceControl.LoadResString("R34639"), True) '若选择此项则必须选择角色
            btnAddRole.Focus()
            Exit Sub
        End If
        ' The list is rebuilt from the grid on every OK, and when the check box is off it is left
        ' empty.
        m_oWFSelfAcl.Clear()
        m_bShowSelf = chkSelf.Checked
        If m_bShowSelf Then
            With grd
                Dim i As Integer
                Dim aci As CESType_WFSelfAci
                For i = 0 To .RowCount - 1
                    aci = New CESType_WFSelfAci
                    aci.AuthBy = .Text(i, CESEnum_GrdCol.AuthBy)
                    ' Role and user ids share the RoleId column; for example a row with AuthBy "1"
                    ' and id "25" gets UserId 25 and RoleId 0.
                    aci.RoleId = IIf(aci.AuthBy = 0, .Text(i, CESEnum_GrdCol.RoleId), 0)
                    aci.RoleName = IIf(aci.AuthBy = 0, .Text(i, CESEnum_GrdCol.RoleName), "")
                    aci.UserId = IIf(aci.AuthBy <> 0, .Text(i, CESEnum_GrdCol.RoleId), 0)
                    aci.UserName = IIf(aci.AuthBy <> 0, .Text(i, CESEnum_GrdCol.RoleName), "")
                    aci.DeptIds = .Text(i, CESEnum_GrdCol.DeptIds)
                    ' Scope is 1 only when department ids are present; otherwise the names are
                    ' stored empty, so the placeholder text is never saved.
                    aci.DeptScope = IIf(aci.DeptIds <> "", 1, 0)
                    aci.DeptNames = IIf(aci.DeptIds <> "", .Text(i, CESEnum_GrdCol.DeptNames), "")
                    m_oWFSelfAcl.Add(aci)
                Next
            End With
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
