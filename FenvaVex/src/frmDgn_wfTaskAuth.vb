' A dialog that edits the roles assigned to a workflow node and, for each role, the department
' scope and any chosen departments. ShowAndReturn stores the caller's cWftRoles in m_oWftRoles
' before ShowDialog, because the Load handler fills the grid from it. While the dialog is open,
' the user adds roles through the role picker, removes checked rows and picks departments through
' the cell button. OK validates the rows, then rebuilds m_oWftRoles and a comma-joined job name,
' and the caller's variables receive these only when the result is OK.
#Region "Imports..."
Imports MetroFramework
#End Region

'*************************************************************************************************
'**
'** 指定节点适用的角色和部门范围
'*************************************************************************************************
Namespace FenvaVex
Partial Friend Class frmDgn_wfTaskAuth
	Inherits BaseDialogForm

#Region "控件事件及功能函数..."

    '' 用于表示网格的列索引
    Private Enum CESEnum_GrdCol
        ''' <summary>
        ''' Enum values match the order of the AddCol calls in Load; the RoleId and DeptIds columns
        ''' are added with zero width.
        ''' </summary>
        RoleName = 1
        RoleId = 2      '' 角色id
        DeptScope = 3   '' 部门范围选择符，如果无指定部门，则弹出选择部门框
        DeptNames = 4   '' 部门名称清单
        DeptIds = 5     '' 部门标识清单
    End Enum

    ''' <summary>
    ''' Both arguments are ByRef and are reassigned only when the dialog returns OK; on Cancel they
    ''' keep what the caller passed in.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef roles As cWftRoles, ByRef jobName As String) As System.Windows.Forms.DialogResult
        m_oWftRoles = roles

        ' The Load handler runs inside ShowDialog and reads m_oWftRoles, so it must be assigned
        ' before this call.
        Dim result = Me.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then
            roles = m_oWftRoles
            jobName = m_sJobName
        End If
        ' The field is cleared on every exit, so the form holds no reference to the roles after it
        ' returns.
        m_oWftRoles = Nothing
        Return result
    End Function

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim iRow, iRoleCount As Integer
        Dim bEnterDept As CESType_wftRole
        Dim sDeptNames, sDeptIds As String
        ' With Resume Next, a failing statement such as CInt on a non-numeric cell is skipped and
        ' the loop continues.
        On Error Resume Next

        If grd.RowCount >= 0 Then
            ' This first pass only validates, so a rejected row leaves m_oWftRoles untouched and
            ' the dialog open.
            For iRow = 0 To grd.RowCount - 1
                '' 用户选择了方案，但是没有选择部门
                If grd.Text(iRow, CESEnum_GrdCol.DeptScope) = "1" Then
                    If grd.Text(iRow, CESEnum_GrdCol.DeptNames) = "" Then
                        EchoMsg(LoadResString("R35213"), True, LoadResString("R14"))
                        grd.Focus()
                        Exit Sub
                    End If
                End If
            Next
            ' The second pass rebuilds the collection from scratch; rows with an empty role name
            ' are dropped and add nothing to the job name.
            iRoleCount = 0
            m_oWftRoles.Clear()
            m_sJobName = ""
            For iRow = 0 To grd.RowCount - 1
                If grd.Text(iRow, CESEnum_GrdCol.RoleName) <> "" Then
                    iRoleCount = iRoleCount + 1
                    sDeptNames = ""
                    sDeptIds = ""

                    ' Roles "A" and "B" in that order give the job name "A,B".
                    If iRoleCount = 1 Then
                        m_sJobName = grd.Text(iRow, CESEnum_GrdCol.RoleName)
                    Else
                        m_sJobName = m_sJobName & "," & grd.Text(iRow, CESEnum_GrdCol.RoleName)
                    End If

                    bEnterDept = New CESType_wftRole
                    With bEnterDept
                        .RoleId = CInt(grd.Text(iRow, CESEnum_GrdCol.RoleId))
                        .DeptScope = CInt(grd.Text(iRow, CESEnum_GrdCol.DeptScope))
                        '' 部门范围选择符为指定部门时，才有合法的部门番号
                        If .DeptScope = CESEnum_wfDeptScope.CESEnum_wfDeptScope_Sign Then
                            sDeptNames = grd.Text(iRow, CESEnum_GrdCol.DeptNames)
                            sDeptIds = grd.Text(iRow, CESEnum_GrdCol.DeptIds)
                        End If
                        .DeptNames = sDeptNames
                        .DeptIds = sDeptIds
                    End With
                    m_oWftRoles.Add(bEnterDept)
                End If
            Next
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' SelectRole returns matching comma lists of ids and names, which are read as parallel arrays
    ''' by index.
    ''' </summary>
    Private Sub cmdAddRoles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddRoles.Click
        Dim aRoleItems(), aRoleNames() As String
        Dim sRoleIds, sRoleNames As String
        Dim lRow, lRoleIndex, lItemCount As Integer
        On Error Resume Next

        sRoleIds = ""
        sRoleNames = ""
        If PubSelectFunc.SelectRole(sRoleIds, sRoleNames, "") Then
            If sRoleNames = "" Then
                Exit Sub
            Else
                aRoleItems = Split(sRoleIds, ",")
                aRoleNames = Split(sRoleNames, ",")

                lItemCount = UBound(aRoleItems)
                If lItemCount >= 0 Then
                    For lRow = 0 To lItemCount
                        lRoleIndex = 0
                        ' Duplicates are detected by role name, not id. For ids "3,7" and names
                        ' "A,B" where "A" is already listed, only "B" is appended, with id 7.
                        lRoleIndex = grd.FindRow(CESEnum_GrdCol.RoleName, aRoleNames(lRow))
                        If lRoleIndex < 0 Then

                            grd.RowCount = grd.RowCount + 1
                            ' A new row starts with scope 0 and empty department names and ids.
                            grd.SetRow(grd.RowCount - 1, , aRoleNames(lRow), CInt(aRoleItems(lRow)), 0, "", "")
                        End If
                    Next lRow
                End If
            End If

        End If
    End Sub

    ''******************************************************************************************************
    '' 删除选中角色
    ''******************************************************************************************************
    Private Sub cmdDeleteRoles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteRoles.Click
        Dim lRow, lRowCount, lItemCount As Integer
        On Error Resume Next

        If grd.RowCount > 0 Then
            lRowCount = grd.RowCount
            lItemCount = 0
            ' Rows are removed from last to first, so RemoveAt does not shift the indexes of rows
            ' still to be visited.
            For lRow = lRowCount - 1 To 0 Step -1
                If grd.Checked(lRow) = True Then
                    lItemCount = lItemCount + 1
                    grd.Rows.RemoveAt(lRow)
                End If
            Next

            ' When no row was checked, the user is told instead of nothing happening.
            If lItemCount = 0 Then
                EchoMsg(LoadResString("R35212"), True, LoadResString("R14"))
                grd.Focus()
            Else
            End If
        End If
    End Sub

    Private Sub frmDgn_wfTaskAuth_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim oItems As System.Collections.ArrayList
        Dim lRow, lRoleIndex, lRoleNum As Integer
        Dim sDeptNames, sRoleName As String
        Dim lRoleId As Integer
        Dim bEnterDept As CESType_wftRole
        Dim lIndex As Integer

        On Error GoTo ErrHandle

        With grd
            .ClearCols()
            ' Columns are added in the same order as CESEnum_GrdCol, which every Text and SetRow
            ' call relies on.
            .AddCol(LoadResString("R35203", "角色名称"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_EditText, _
                Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_Col_String, DataGridViewContentAlignment.MiddleCenter)
            .AddCol("", 0)
            .AddCol(LoadResString("R35204"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_EditCombo, _
                Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_Col_String, DataGridViewContentAlignment.MiddleCenter)
            .AddCol(LoadResString("R35206"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEnum_EditBtn, _
                Ocx11.MyGrid.CESEnum_GridColDataType.CESEnum_Col_String, DataGridViewContentAlignment.MiddleCenter)
            .AddCol("", 0)
            .RowCount = 0
            .ChkMultiSelect = True
        End With

        oItems = New System.Collections.ArrayList
        ' Scope items 0 to 6 take their text from consecutive resources; for example lIndex 3
        ' reads "R35208". Item 7 is added separately below.
        For lIndex = 0 To 6
            oItems.Add(New Ocx11.CboItem(LoadResString("R" & (35205 + lIndex)), lIndex)) '' 依次增加等部门
        Next
        oItems.Add(New Ocx11.CboItem(LoadResString("R35215", "与发起人同机构"), 7)) '' 依次增加等部门

        grd.SetDropDown(CESEnum_GrdCol.DeptScope, oItems)

        m_oRoles = SimpleQry.GetRoles(False, "", False)

        sDeptNames = ""
        sRoleName = ""

        lRoleNum = m_oWftRoles.Count
        grd.RowCount = lRoleNum
        If lRoleNum > 0 Then
            For lRow = 0 To lRoleNum - 1
                bEnterDept = m_oWftRoles.Item(lRow)
                sRoleName = ""
                ' The role name is found by a linear search over all roles. When no id matches,
                ' the name stays empty and OK will drop that row.
                For lRoleIndex = 0 To m_oRoles.Count - 1
                    If m_oRoles.Item(lRoleIndex).Id = bEnterDept.RoleId Then
                        sRoleName = m_oRoles.Item(lRoleIndex).Name
                        Exit For
                    End If
                Next
                grd.SetRow(lRow, , sRoleName, bEnterDept.RoleId, CInt(bEnterDept.DeptScope), bEnterDept.DeptNames, bEnterDept.DeptIds)
            Next
        End If

        Exit Sub
' Any error during setup is reported through EchoError, and the rest of the grid fill is skipped.
ErrHandle:
        EchoError(Err.Number, Err.Description, Me.Text, True)

    End Sub

#End Region

#Region "私有变量及函数..."

    ''' <summary>
    ''' Holds the caller's collection only for the duration of ShowAndReturn; cmdOk_Click clears and
    ''' refills it.
    ''' </summary>
    Private m_oWftRoles As cWftRoles
    ''' <summary>
    ''' Built only by cmdOk_Click and copied out by ShowAndReturn on OK.
    ''' </summary>
    Private m_sJobName As String
    ''' <summary>
    ''' Loaded in the Load handler and used to turn stored role ids into display names.
    ''' </summary>
    Private m_oRoles As New ESRoles
    Private Sub Form_Terminate_Renamed() ' As Form.Terminate
        m_oRoles = Nothing
    End Sub

    ''' <summary>
    ''' The clear button empties the names cell and the cell after it, which holds the ids.
    ''' </summary>
    Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear
        grd.Text(rowIndex, columnIndex + 1) = ""
        grd.Text(rowIndex, columnIndex) = ""
        '' 按下清除按钮，部门范围选择符取位“部门”
        If grd.Rows(rowIndex).Cells(grd.ColumnIndex(CESEnum_GrdCol.DeptScope)).Value = 1 Then
            grd.Rows(rowIndex).Cells(grd.ColumnIndex(CESEnum_GrdCol.DeptScope)).Value = 0
        End If
    End Sub

    Private Sub grd_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grd.popup
        Dim sDeptIds As String
        Dim aData() As String
        On Error Resume Next

        ' The cell after the button column is read before the picker opens and passed to it as the
        ' current selection.
        Dim sDeptNames As String = grd.Text(e.RowIndex, e.ColumnIndex + 1)
        sDeptIds = ""
        If PubSelectFunc.SelectDept(sDeptNames, sDeptIds, True, "", False, False, True) Then
            If sDeptIds = "" Then
                Exit Sub
            Else
                ' The picker's result is split on "|": the first field goes to the column after
                ' the button, and the third goes to the button column itself.
                aData = Split(sDeptIds, "|")
                grd.Text(e.RowIndex, e.ColumnIndex + 1) = aData(0)
                grd.Text(e.RowIndex, e.ColumnIndex) = aData(2)
                '' 选择后，部门范围选择符取位“部门”
                grd.Rows(e.RowIndex).Cells(grd.ColumnIndex(CESEnum_GrdCol.DeptScope)).Value = 1
                If IsArray(aData) Then
                    Erase aData
                End If
            End If
        End If
    End Sub

    '' ********************************************************************************
    '' 网格中的下拉列表发生改变，参数列为选择符：当不为“指定部门”时，清除选择的部门
    '' ********************************************************************************
    Private Sub DeptScope_Changed(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grd.SelectedIndexChanged
        ' Only scope-column changes matter here. Any item other than 1 empties the department
        ' names and ids, matching what OK would discard anyway.
        If columnIndex = CESEnum_GrdCol.DeptScope Then
            If itemData <> 1 Then
                grd.Text(rowIndex, CESEnum_GrdCol.DeptNames) = ""
                grd.Text(rowIndex, CESEnum_GrdCol.DeptIds) = ""
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
