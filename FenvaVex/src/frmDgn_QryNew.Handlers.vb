' Event handlers for a query design dialog. They keep the delete, move-up and move-down buttons of
' the field grid and the sub-table grid in step with each grid's rows and selection. They also
' reset the tree and join conditions when the table changes, switch the schedule controls on and
' off as a group, and add field, role and user rows. AddRow calls CmdStyle after it grows the grid
' so the button states match the new row count. The role and user handlers first run a selection
' dialog and stop when it returns False.
Namespace FenvaVex
Partial Public Class frmDgn_QryNew
    Inherits BaseDialogForm

    Private WithEvents btnSelFlds As MetroFramework.Controls.MetroButton
    Private WithEvents cmdTabDown As MetroFramework.Controls.MetroButton
    Private WithEvents cmdTabUp As MetroFramework.Controls.MetroButton
    Private WithEvents txtfilter As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdTabAdd As MetroFramework.Controls.MetroButton
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents cmdTabDel As MetroFramework.Controls.MetroButton
    Private WithEvents grdSubTab As Ocx11.MyGrid
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents cbotbName As Ocx11.MyNoEditCbo
    Private WithEvents cmdSelect As MetroFramework.Controls.MetroButton
    Private WithEvents cmdExp As MetroFramework.Controls.MetroButton
    Private WithEvents tv As Ocx11.MyTree
    Private WithEvents Label13 As MetroFramework.Controls.MetroLabel
    Private WithEvents tvRmd As Ocx11.MyTree
    Private WithEvents txtMessage1 As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdMessage1 As MetroFramework.Controls.MetroButton
    Private WithEvents cmdMessage2 As MetroFramework.Controls.MetroButton
    Private WithEvents txtMessage2 As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtTitle2 As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdTitle2 As MetroFramework.Controls.MetroButton
    Private WithEvents lblTitle2 As MetroFramework.Controls.MetroLabel
    Private WithEvents lblMessage2 As MetroFramework.Controls.MetroLabel
    Private WithEvents cmdMessage3 As MetroFramework.Controls.MetroButton
    Private WithEvents txtMessage3 As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdDefault As MetroFramework.Controls.MetroButton
    Private WithEvents btnCpyAuth As MetroFramework.Controls.MetroButton

    ''' <summary>
    ''' Works out the button states for both grids from RowCount and CurrentRowIndex. With fewer
    ''' than two rows there is nothing to swap, so both move buttons are off. With three rows,
    ''' current row 2 (the last) enables Up only, row 0 enables Down only, and row 1 enables both.
    ''' Call it after any change to rows or selection.
    ''' </summary>
    Private Sub CmdStyle()
        ''分页签
        ''改变上移、下移的状态
        Try
            ' Delete is available whenever at least one row exists.
            Me.cmdDel.Enabled = Me.grdFld.RowCount > 0
            If Me.grdFld.RowCount < 2 Then
                cmdUp.Enabled = False
                cmdDown.Enabled = False
            ElseIf Me.grdFld.RowCount = 1 Then
                cmdUp.Enabled = False
                cmdDown.Enabled = True
            Else
                If Me.grdFld.CurrentRowIndex = (grdFld.RowCount - 1) Then
                    cmdUp.Enabled = True
                    cmdDown.Enabled = False
                ElseIf Me.grdFld.CurrentRowIndex = 0 Then
                    cmdUp.Enabled = False
                    cmdDown.Enabled = True
                Else
                    cmdUp.Enabled = True
                    cmdDown.Enabled = True
                End If
            End If
            '分子表
            '改变上移、下移的状态
            cmdTabDel.Enabled = grdSubTab.RowCount > 0
            ' Follows the same rules as the field grid, applied to the sub-table grid and its own
            ' buttons.
            If grdSubTab.RowCount < 2 Then
                cmdTabUp.Enabled = False
                cmdTabDown.Enabled = False
            ElseIf grdSubTab.RowCount = 1 Then
                cmdTabUp.Enabled = False
                cmdTabDown.Enabled = True
            Else
                If Me.grdSubTab.CurrentRowIndex = (grdSubTab.RowCount - 1) Then
                    cmdTabUp.Enabled = True
                    cmdTabDown.Enabled = False
                ElseIf Me.grdSubTab.CurrentRowIndex = 0 Then
                    cmdTabUp.Enabled = False
                    cmdTabDown.Enabled = True
                Else
                    cmdTabUp.Enabled = True
                    cmdTabDown.Enabled = True
                End If
            End If
        Catch ex As Exception
            ' Errors are shown through ErrorControl and not raised further, so a failed update
            ' leaves the buttons as they were.
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
    Private Sub cbotbName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbotbName.SelectedIndexChanged
        Try
            ' Changing the table clears the filter text, then rebuilds the tree, then clears the
            ' sub-table join conditions, in that order.
            Me.txtfilter.Text = "" ''消除过滤文本
            Call InitTree()
            Call ClearSubTabJoinCond()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try

    End Sub
    Private Sub chkSch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSch.CheckedChanged
        Call SetEnabled()
    End Sub

    ''' <summary>
    ''' The schedule checkbox drives the reminder tree, three panels and two buttons together.
    ''' Unchecking it disables the whole group in one step.
    ''' </summary>
    Private Sub SetEnabled()
        Try
            Me.tvRmd.Enabled = Me.chkSch.Checked
            Me.pnl1.Enabled = Me.chkSch.Checked
            Me.pnl2.Enabled = Me.chkSch.Checked
            Me.pnl3.Enabled = Me.chkSch.Checked

            Me.cmdDefault.Enabled = Me.chkSch.Checked
            Me.cmdSch.Enabled = Me.chkSch.Checked
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub chkSchMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSchMail.CheckedChanged
        ' The caption of node "N2" is rebuilt from the resource text each time, with " √" appended
        ' only when checked. Rebuilding from scratch keeps repeated toggles from stacking marks.
        Me.tvRmd.Nodes("N2").Text = ResourceControl.LoadResString(CStr(53949)) & IIf(Me.chkSchMail.Checked, " √", "")
    End Sub

    Private Sub ChkShowClass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowClass.CheckedChanged
        Dim index As Integer
        Try
            '根据是否显示表名，刷新表格宽度。
            index = grdFld.ColumnIndex(1)
            If chkShowClass.Checked Then
                grdFld.Columns(index).Width = 60
                grdFld.Columns(index).Visible = True
            Else
                grdFld.Columns(index).Width = 0
                grdFld.Columns(index).Visible = False
            End If
            ''冻结字段名列
            grdFld.Columns(ResourceControl.LoadResString(CStr(53921), "字段名")).Frozen = True
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdAdd.Click
        Call AddRow()
    End Sub
    ''' <summary>
    ''' New rows start as no search condition, shown, no class column and unsorted, with no data format.
    ''' </summary>
    Private Sub AddRow()
        Try
            ' Appends one row whose index is the old count. For example, a grid of 3 rows gets a
            ' new row at index 2.
            grdFld.RowCount = grdFld.RowCount + 1
            grdFld.Text(grdFld.RowCount - 1, CESEnum_GrdFld.Filter) = False '查找条件
            grdFld.Text(grdFld.RowCount - 1, CESEnum_GrdFld.Hidden) = False '隐藏
            grdFld.Text(grdFld.RowCount - 1, CESEnum_GrdFld.ColClass) = False '分类
            grdFld.Text(grdFld.RowCount - 1, CESEnum_GrdFld.Ord) = 0 ''排序: 无
            ' The row count changed, so the button states are refreshed.
            Call CmdStyle()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub


    Private Sub cmdAddRole_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdAddRole.Click
        ' Any error jumps to ErrLine, where it is reported, and Resume L01 then leaves the Sub.
        On Error GoTo ErrLine
        Dim strRole() As String
        Dim strDept() As String
        ''------------------------------------------------------------------------------------------
        Dim strRoleName As String, strDeptName As String
        Dim i As Integer, k As Integer
        '往授权grid里中插入记录 一个角色对应多个部门

        strRoleName = "" : strDeptName = ""
        ' SelectRole fills both strings by reference as comma-separated lists. A False return or
        ' an empty department list ends the handler with no change.
        If Not SelectRole(strRoleName, strDeptName) Then Exit Sub

        If strDeptName = "" Then Exit Sub

        ' The two lists are paired by position, so role i goes with department i. For example,
        ' "A,B" with "D1,D2" gives the rows (A,D1) and (B,D2).
        strRole = Split(strRoleName, ",")
        strDept = Split(strDeptName, ",")
        ''判断列表中是否已有相同的记录，如果有，提示已有的，并退出Sub.
        For i = 0 To UBound(strRole)
            For k = 0 To Me.grdAuth.RowCount - 1
                If strRole(i) = grdAuth.Text(k, 1) And grdAuth.Text(k, 6) = 0 Then
                    If grdAuth.Text(k, 3) = ResourceControl.LoadResString(52977, "不限") Then
                        ErrorControl.EchoMsg(ResourceControl.LoadResString(52993, "不能在同一部门中添加相同角色"))
                        Exit Sub
                    End If
                End If
            Next
        Next

        ' 在DEPT中循环
        For i = 0 To UBound(strRole)
            ' Each pair becomes a new row, filled with the unrestricted text, True, False, 0, an
            ' empty string and 0 for the remaining columns.
            Me.grdAuth.RowCount = grdAuth.RowCount + 1
            grdAuth.SetRow(grdAuth.RowCount - 1, strRole(i), strDept(i), ResourceControl.LoadResString(52977, "不限"), True, False, 0, "", 0)
        Next

L01:
        Exit Sub
ErrLine:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L01
    End Sub

    ''添加用户
    Private Sub cmdAddUser_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdAddUser.Click
        ' Uses the same error path as the role handler: report, then exit through L01.
        On Error GoTo ErrLine
        Dim vUserId As String
        Dim vUserName As String
        Dim vOrgId As String
        Dim vOrgName As String
        Dim vOrgLevel As String
        vUserId = "" : vUserName = ""
        vOrgId = "" : vOrgName = "" : vOrgLevel = ""
        ' SelectUsers fills all five values by reference. Only the user id and user name are
        ' passed on to AddUserItems.
        If Not SelectUsers(vUserId, vUserName, vOrgId, vOrgName, vOrgLevel) Then Exit Sub
        Call AddUserItems(vUserId, vUserName)

L01:
        Exit Sub
ErrLine:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text)
        Resume L01
    End Sub

End Class
End Namespace
