' Lets the user pick a set of templates and one row of permission settings to apply to a role in
' batch. btnAddTmp_Click gathers templates through a selection dialog and AddData syncs them into
' grdObj; the first addition builds grdAuth and fills its single row with defaults through
' InitAuthGrd, InitAuth and SetAciToGrd_. On OK, GetAciFromGrd_ turns that row back into a cBOAci
' and the template ids and names are collected as comma lists. For a positive role id, templates
' whose stored ACL already holds an overlapping department entry for that role are dropped from
' the lists. ShowAndReturn hands the permission object and both lists back to the caller.
Imports FenvaVex

Namespace FenvaVex
Public Class frmDgn_RoleAuthBatch
    ''' <summary>
    ''' Set by ShowAndReturn. When it is 0 or less, btnOk_Click skips the check against each
    ''' template's existing ACL.
    ''' </summary>
    Dim m_iRoleId As Integer

    Dim m_oAci As cBOAci '返回
    Dim m_sRtIds As String '返回
    Dim m_sRtNames As String '返回
#Region "Columns Of the Grid List"
	''' <summary>
	''' Column indices passed to grdAuth.Text. Their order matches the AddCol order in InitAuthGrd,
	''' so adding or moving a column there means renumbering these values.
	''' </summary>
	Private Enum CESEnum_GrdCol
		DeptScope = 1
		DeptIds = 2
		DeptNames = 3
		Fill = 4
		C = 5
		U = 6
		D = 7
		Read = 8
		Prt = 9
		CanLock = 10
		CanUnlock = 11
		SaveLocal = 12
		Export = 13
		InitData = 14
		DeleteDetails = 15
	End Enum
	' Columns Of the Grid List "列表类型"
	Private Enum CESEnum_GrdCol_Obj
		''' <summary>
		''' Indices of the two columns built by InitObjGrid: the zero-width id column and the
		''' visible name column.
		''' </summary>
		RtId = 1
		Name = 2
	End Enum
#End Region

    Public Overloads Function ShowAndReturn(ByVal roleId As Integer, ByRef aci As cBOAci, ByRef rtIds As String, ByRef rtNames As String) As DialogResult
        m_iRoleId = roleId
        ' The outputs are copied only after the base call returns, so they hold whatever
        ' btnOk_Click left in the fields.
        MyBase.ShowAndReturn()
        aci = m_oAci
        rtIds = m_sRtIds
        rtNames = m_sRtNames

        Return Me.DialogResult
    End Function

    Private Sub Init()
        InitObjGrid()
    End Sub

    Private Sub InitObjGrid()
        With grdObj
            .Rows.Clear()
            .ClearCols()

            ' The width of 0 hides the id column; AddData and btnOk_Click still read it as column
            ' 1.
            .AddCol("RtId", 0)
            .AddCol(LoadResString("R25831", "名称"), 120)
            .RowCount = 0
        End With

    End Sub

    Private Sub InitAuthGrd()
        With grdAuth
            .Rows.Clear()
            .ClearCols()

            ' The zero-width columns hold values the user does not edit directly; GetAciFromGrd_
            ' still reads them, and GrdAuth_CellContentClick keeps c, u, d, saveLocal and export
            ' in step with the visible boxes.
            .AddCol("deptScope", 0)
            .AddCol("deptIds", 0)
            .AddCol(LoadResString("52973"), 110, Ocx11.MyGrid.CESEnum_GridColEditStyle.Popup)
            .AddCol(LoadResString("52974"), 50, Ocx11.MyGrid.CESEnum_GridColEditStyle.Check)
            .AddCol("c", 0)
            .AddCol("u", 0)
            .AddCol("d", 0)
            .AddCol(LoadResString("52975"), 50, Ocx11.MyGrid.CESEnum_GridColEditStyle.Check)
            .AddCol(LoadResString("52976"), 50, Ocx11.MyGrid.CESEnum_GridColEditStyle.Check)
            .AddCol(LoadResString("25846"), 50, Ocx11.MyGrid.CESEnum_GridColEditStyle.Check)
            .AddCol(LoadResString("25847"), 50, Ocx11.MyGrid.CESEnum_GridColEditStyle.Check)
            .AddCol("saveLocal", 0)
            .AddCol("export", 0)
            .AddCol(LoadResString("25848"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.Check)
            .AddCol(LoadResString("25849"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.Check)
        End With
    End Sub

    Private Sub InitAuth()
        Dim aci As New cBOAci

        With aci
            .RoleId = 0
            .RoleName = ""

            .C = True
            .U = True
            .D = True
            .R = True

            .DeleteDetails = True

            .CanWatchWfProc = True

            ' Only the fields set here take fixed defaults; department fields such as DeptScope
            ' and DeptIds keep whatever a new cBOAci starts with.
            .AdvRead.ReadScope = CESEnum_TmpReadScope.All
            .Prt = False

            .Export = False

            .SaveLocal = False

            .AuthBy = CESEnum_DgnScope.Obj '0
        End With

        SetAciToGrd_(aci)
        grdAuth.AutoResizeColumns()
    End Sub

    Private Sub SetAciToGrd_(ByVal aci As cBOAci)
        Try
            With grdAuth.Rows
				' Values are passed in column order. The visible Fill box shows C Or U Or D, so it
				' is ticked when any of the three hidden rights is on, and the names column starts
				' with the all-departments label.
				.Add(aci.DeptScope, aci.DeptIds, LoadResString("52977"), aci.C Or aci.U Or aci.D, aci.C, aci.U, aci.D, aci.R, aci.Prt, aci.CanLock, aci.CanUnlock, aci.SaveLocal, aci.Export, aci.InitData, aci.DeleteDetails)
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim rtId As String
        Dim rtName As String
        Dim i As Integer
        Dim tmp As cTmp
        Dim tmpRepo As cTmpRepo

        ' The permission row only exists once a template has been added, so this check also keeps
        ' GetAciFromGrd_(0) from reading an empty grid.
        If grdObj.RowCount = 0 Then
            EchoMsg(LoadResString("R45535")) '请指定模板！
            Return
        End If

        m_oAci = GetAciFromGrd_(0)

        tmpRepo = New cTmpRepo
        ' One repository connection is reused for every template's ACL lookup in the loop.
        tmpRepo.Connect(g_newConnState, "", "")

        tmp = New cTmp

        For i = 0 To grdObj.RowCount - 1
            rtId = grdObj.Text(i, 1)
            rtName = grdObj.Text(i, 2)
            ' Each template is added to the return lists first and removed again below if its
            ' existing ACL wins.
            AppItemToList(rtId, m_sRtIds, ",", False) '返回
            AppItemToList(rtName, m_sRtNames, ",", False) '返回

            If m_iRoleId > 0 Then
                ' A failed lookup reports the error and leaves DialogResult unset, so the dialog
                ' stays open.
                If Not tmpRepo.GetAcl(tmp, rtName) Then
                    EchoError(tmpRepo.ErrNumber, tmpRepo.ErrDescription, "", True, 0)
                    Return
                End If
                For Each onAci As cBOAci In tmp.Acl
                    If onAci.AuthBy = CESEnum_DgnScope.Obj AndAlso onAci.RoleId = m_iRoleId Then
                        ' Not IsSame is true when the department lists are equal or share a
                        ' department. For example, an existing entry for A,B and new settings for
                        ' B,C share B, so that template is taken back out of the lists; an
                        ' existing A against a new C leaves it in.
                        If (onAci.DeptScope = CESEnum_BOAciDeptScope.All AndAlso m_oAci.DeptScope = CESEnum_BOAciDeptScope.All) _
                        OrElse (onAci.DeptScope = CESEnum_BOAciDeptScope.SpecifiedDept AndAlso Not IsSame(onAci.DeptNames, m_oAci.DeptNames)) Then
                            '跳过，保留原权限记录
                            RemoveItemFromList(rtId, m_sRtIds, ",")
                            RemoveItemFromList(rtName, m_sRtNames, ",")
                            Exit For
                        End If
                    End If
                Next
            End If
        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Returns True only when the two lists differ and have no department in common. The
    ''' all-departments label counts as an empty list before comparing, so it equals an empty string
    ''' but never overlaps a named department.
    ''' </summary>
    Private Function IsSame(ByVal sDept1 As String, ByVal sDept2 As String) As Boolean
        Dim d1() As String
        Dim d2() As String
        Dim i As Integer
        Dim j As Integer

        If sDept1 = LoadResString("52977") Then '全部部门
            sDept1 = ""
        End If
        If sDept2 = LoadResString("52977") Then '全部部门
            sDept2 = ""
        End If

        '相等即一样
        If sDept1 = sDept2 Then Return False

        ' Lists are split on commas and compared item by item, so entries must match exactly.
        d1 = Split(sDept1, ",")
        d2 = Split(sDept2, ",")

        For i = 0 To UBound(d1)
            For j = 0 To UBound(d2)
                If d1(i) = d2(j) Then '只要不相交就是不一样
                    Return False
                End If
            Next
        Next

        Return True
    End Function

    Private Function GetAciFromGrd_(ByVal r As Integer) As cBOAci
        Dim grd As Ocx11.MyGrid
        Dim aci As New cBOAci

        grd = grdAuth

        aci.AuthBy = CESEnum_DgnScope.Obj
        aci.DeptIds = grd.Text(r, 2)
        aci.DeptNames = grd.Text(r, 3)

        ' Derived from the ids column: an empty string gives All, and any ids, such as 3,7, give
        ' SpecifiedDept.
        aci.DeptScope = IIf(aci.DeptIds <> "", CESEnum_BOAciDeptScope.SpecifiedDept, CESEnum_BOAciDeptScope.All)

        ' Checkbox cells are read back as text, so a box counts as ticked only when its text is
        ' exactly True.
        aci.C = IIf(grd.Text(r, 5) = "True", True, False)
        aci.U = IIf(grd.Text(r, 6) = "True", True, False)
        aci.D = IIf(grd.Text(r, 7) = "True", True, False)
        aci.R = IIf(grd.Text(r, 8) = "True", True, False)

        aci.Prt = IIf(grd.Text(r, 9) = "True", True, False)

        aci.CanLock = IIf(grd.Text(r, 10) = "True", True, False)
        aci.CanUnlock = IIf(grd.Text(r, 11) = "True", True, False)

        aci.SaveLocal = IIf(grd.Text(r, 12) = "True", True, False)
        aci.Export = IIf(grd.Text(r, 13) = "True", True, False)

		aci.InitData = IIf(grd.Text(r, 14) = "True", True, False)
		aci.DeleteDetails = IIf(grd.Text(r, 15) = "True", True, False)

		' Always granted here, matching the default set in InitAuth.
		aci.CanWatchWfProc = True

		grd = Nothing

		Return aci
    End Function

    Private Sub frmDgn_TmpAuth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init()
    End Sub

    Private Sub grdAuth_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdAuth.popClear
        ' Clearing the popup cell resets the row to all departments, so GetAciFromGrd_ will derive
        ' the All scope.
        grdAuth.Text(rowIndex, 2) = "" '部门ID
        grdAuth.Text(rowIndex, 3) = LoadResString(52977)
    End Sub
    '弹出窗体的事件
    Private Sub grdAuth_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdAuth.popup

        Dim sSelected As String = ""
        Dim DeptIds As String
        Dim DeptNames As String
        Dim DeptName() As String
        ' The current ids are passed in so the department tree opens with them preselected; the
        ' result comes back in sSelected as ids and names separated by a bar.
        Dim bModify As Boolean = PubSelectFunc.SelectDept(grdAuth.Text(e.RowIndex, CESEnum_GrdCol.DeptIds), sSelected, True, "", False, False, False) '可以进行多选的部门树形列表

        If (bModify) Then
            DeptNames = LoadResString(52977)
            DeptIds = ""
            ' An empty selection that is still confirmed falls back to all departments with no
            ' ids.
            If sSelected.Length > 0 Then
                DeptName = Split(sSelected, "|")
                DeptIds = DeptName(0).ToString
                DeptNames = DeptName(1).ToString
            End If

            grdAuth.Text(e.RowIndex, 2) = DeptIds '部门ID
            grdAuth.Text(e.RowIndex, 3) = DeptNames
        End If
    End Sub

    Private Sub GrdAuth_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAuth.CellContentClick

        ' Ticking Fill copies its edited value into the hidden C, U, D and SaveLocal columns, so
        ' one box controls all four rights.
        If grdAuth.RealColumnIndex(e.ColumnIndex) = CESEnum_GrdCol.Fill Then
            grdAuth.Text(e.RowIndex, CESEnum_GrdCol.C) = grdAuth.EditedFormattedValue(e.RowIndex, CESEnum_GrdCol.Fill)
            grdAuth.Text(e.RowIndex, CESEnum_GrdCol.U) = grdAuth.EditedFormattedValue(e.RowIndex, CESEnum_GrdCol.Fill)
            grdAuth.Text(e.RowIndex, CESEnum_GrdCol.D) = grdAuth.EditedFormattedValue(e.RowIndex, CESEnum_GrdCol.Fill)
            grdAuth.Text(e.RowIndex, CESEnum_GrdCol.SaveLocal) = grdAuth.EditedFormattedValue(e.RowIndex, CESEnum_GrdCol.Fill)
        End If

        ' In the same way, the Read box drives the hidden Export column.
        If grdAuth.RealColumnIndex(e.ColumnIndex) = CESEnum_GrdCol.Read Then
            grdAuth.Text(e.RowIndex, CESEnum_GrdCol.Export) = grdAuth.EditedFormattedValue(e.RowIndex, CESEnum_GrdCol.Read)
        End If

    End Sub

    Private Sub btnAddTmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTmp.Click
        Dim rtIds As String = ""
        Dim rtNames As String = ""
        Dim showHide As Boolean = True
        Dim sSoundBarcode As String
        Dim tmps As cTmps

        ' Returns the templates visible to the logged-in user; an empty result ends the handler
        ' before the dialog opens.
        tmps = SimpleQry.GetTmps(g_newConnState.loginInfo.userId, True, False, False, False, True, False)
        If tmps.Count = 0 Then
            EchoMsg(LoadResString(25650)) '您尚未定义任何模板！
            Return
        End If

        sSoundBarcode = g_oEMnew.GetURecent(g_newConnState.loginInfo.userId, Enum_URecType.CMSoundBarCode)

        ' The ids already in the grid are passed to the dialog, which returns the full new
        ' selection in rtIds and rtNames.
        For i As Integer = 0 To grdObj.RowCount - 1
            AppItemToList(grdObj.Text(i, 1), rtIds, ",", False)
        Next

        If Not ShowForm_SelectTmpToFill(tmps, sSoundBarcode, rtIds, rtNames, showHide) Then
            Return
        End If

        ' The permission grid is built and given defaults only once, so settings the user already
        ' changed survive later additions.
        If grdAuth.RowCount = 0 Then
            InitAuthGrd() '初始化权限表格
            InitAuth() '初始化默认的权限设置
        End If

        AddData(rtIds, rtNames)

    End Sub

    Private Sub AddData(ByVal rtIds As String, ByVal rtNames As String)
        Dim i As Integer
        Dim ids() As String
        Dim names() As String
        Dim row As Integer
        Dim firstRow As Integer

        ' Walking backwards keeps the indices of rows not yet checked valid while rows are
        ' removed.
        For i = grdObj.RowCount - 1 To 0 Step -1
            ' Wrapping both sides in commas makes the match whole-item, so id 12 is not found
            ' inside 123.
            If InStr(1, "," & rtIds & ",", "," & grdObj.Text(i, CESEnum_GrdCol_Obj.RtId) & ",") <= 0 Then
                grdObj.Rows.RemoveAt(i)
            End If
        Next

        ids = Split(rtIds, ",")
        ' Names are matched to ids by position, so both lists must be in the same order.
        names = Split(rtNames, ",")

        firstRow = -1

        For i = 0 To UBound(ids)
            ' Ids already in the grid are left in place; only new ones are appended.
            row = grdObj.FindRow(1, ids(i))
            If row = -1 Then
                With grdObj
                    .RowCount = .RowCount + 1
                    row = .RowCount - 1
                    .SetRow(row, ids(i), names(i))
                    If firstRow = -1 Then
                        firstRow = row
                    End If
                End With
            End If
        Next

        ' 定位行
        If firstRow > -1 Then
            ' Selects the first row added in this call; nothing is selected when every id was
            ' already present.
            grdObj.SelectedRow(firstRow)
        End If
    End Sub

End Class
End Namespace
